' Filters the orders or invoices detail grid from the form's controls, shows totals for the
' filtered rows, and prints those rows page by page. Every filter control's change handler calls
' FilterChanged, which rebuilds the whole RowFilter string from the current state of all controls
' and applies it to the DataView chosen by TipoDocumento. The client combo and the per-client
' check also call SetDGDetailSort, which sets the sort order. Printing starts with BeginPrint,
' which resets the shared counters (CurrRowDetail, CurrPage, CompCliente, CompOrdine) and points
' DataViewStampa at the same filtered view. PrintPage then runs once per page and resumes from
' CurrRowDetail, so the printout follows the filter and sort shown on screen.
Imports System.Drawing.Printing
Imports Stat.Filters

Partial Public Class StatDocForm
    Inherits Form


#Region " Filtro "

    ''' <summary>
    ''' Rebuilds the filter from scratch on every call, joining each active condition with AND, so
    ''' the result depends only on the current control state and not on which control changed. For
    ''' example, client 12 plus ModID "AB" gives "CliID = 12 AND ModID LIKE 'AB%'". With no
    ''' conditions the RowFilter is empty and every row shows.
    ''' </summary>
    Private Sub FilterChanged()
        ' The change handlers also fire while the controls are being filled, so filtering is
        ' skipped until loading ends. IsAgente keeps its old value in that case.
        If IsLoading Then
            Exit Sub
        End If

        ' IsAgente becomes True only when a specific agent is added to the filter. PrintPage reads
        ' it to hide column 9 for sportswear.
        IsAgente = False
        Dim Filter As String = ""
        Dim ClienteID = ComboCliente.SelectedValue
        If Not ComboCliente.SelectedValue Is Nothing Then
            ' Client value 0 stands for all clients. Only the Ordini and Fatture types add a
            ' client clause.
            If CInt(ComboCliente.SelectedValue) <> 0 Then
                Select Case TipoDocumento
                    Case "Ordini"
                        ' The client clause is always the first one added, so it needs no AND
                        ' prefix.
                        Filter &= "CliID = " & CStr(ComboCliente.SelectedValue)
                    Case "Fatture"
                        Filter &= "CliID = " & CStr(ComboCliente.SelectedValue)
                End Select
            End If
        End If

        If Not ComboFornitore.SelectedValue Is Nothing Then
            ' For suppliers the no-filter value is -1, not 0 as for clients.
            If CInt(ComboFornitore.SelectedValue) <> -1 Then
                If Filter <> "" Then
                    Filter &= " AND "
                End If
                Filter &= "ForID = " & CStr(ComboFornitore.SelectedValue)
            End If
        End If
        If Not ComboGruppo.SelectedValue Is Nothing Then
            ' The no-filter entry is recognised only by exact equality with the localized caption
            ' that Termini sets, including its leading space.
            If CStr(ComboGruppo.SelectedValue) <> AllGruppiDesc Then
                If Filter <> "" Then
                    Filter &= " AND "
                End If
                ' Single quotes are doubled so a value such as O'Neil becomes 'O''Neil', which is
                ' valid DataView expression syntax.
                Filter &= "Gruppo = '" & Replace(CStr(ComboGruppo.SelectedValue), "'", "''") & "'"
            End If
        End If

        ' Agent and country are read from the combo Text, not SelectedValue, and are compared to
        ' AgenteID and NazioneCli as strings.
        If Not ComboAgente.Text = "" Then
            If Not ComboAgente.Text = AllAgentiDesc Then
                If Filter <> "" Then
                    Filter &= " AND "
                End If
                Filter &= "AgenteID = '" & Replace(ComboAgente.Text, "'", "''") & "'"
                IsAgente = True
            End If
        End If

        If Not ComboNazioneCli.Text = "" AndAlso
            Not ComboNazioneCli.Text = AllNazioniDesc Then
            If Filter <> "" Then
                Filter &= " AND "
            End If
            Filter &= "NazioneCli = '" & Replace(ComboNazioneCli.Text, "'", "''") & "'"
        End If


        ' The payment condition exists only for invoices; AllPagamenti is the no-filter value.
        If TipoDocumento = "Fatture" Then
            If Not ComboPagamenti.SelectedValue Is Nothing Then
                If CStr(ComboPagamenti.SelectedValue) <> AllPagamenti Then
                    If Filter <> "" Then
                        Filter &= " AND "
                    End If
                    Filter &= "PagamentoID = '" & Replace(CStr(ComboPagamenti.SelectedValue), "'", "''") & "'"
                End If
            End If
        End If

        If txbModID.Text <> "" Then
            If Filter <> "" Then
                Filter &= " AND "
            End If
            ' ModID is a prefix match ("AB" matches "AB12"), while MisID and ColID below must
            ' match exactly.
            Filter &= "ModID LIKE '" & Replace(txbModID.Text, "'", "''") & "%'"
        End If

        If Not txbMisID.Text = "" Then
            If Filter <> "" Then
                Filter &= " AND "
            End If
            Filter &= "MisID = '" & Replace(txbMisID.Text, "'", "''") & "'"
        End If
        If txbColID.Text <> "" Then
            If Filter <> "" Then
                Filter &= " AND "
            End If
            Filter &= "ColID ='" & Replace(txbColID.Text, "'", "''") & "'"
        End If

        If txbDescUnica.Text <> "" Then
            If Filter <> "" Then
                Filter &= " AND "
            End If
            ' DescUnica is a contains match: "blu" becomes LIKE '%blu%'.
            Filter &= "DescUnica LIKE '%" & Replace(txbDescUnica.Text, "'", "''") & "%'"
        End If
        ' This is the state condition. When RadioAll is checked no radio branch runs, so no state
        ' condition is added.
        Dim FilterSpecific As String = ""
        Select Case TipoDocumento
            Case "Ordini"
                If RadioDaEvadere.Checked Then
                    FilterSpecific = "QEvaso < Quantita"
                ElseIf RadioEvaso.Checked Then
                    FilterSpecific = "QEvaso >= Quantita"
                End If
                ' This check is evaluated after the radios and overwrites their condition. With
                ' RadioEvaso and CheckPreparato both set, only "QPreparato = Quantita" is kept.
                If CheckPreparato.Checked Then
                    FilterSpecific = "QPreparato = Quantita"
                End If
            Case "Fatture"
                If RadioDaEvadere.Checked Then
                    FilterSpecific = "Evaso = False"
                ElseIf RadioEvaso.Checked Then
                    FilterSpecific = "Evaso = True"
                End If
        End Select
        ' AND is inserted only when both the general filter and the state condition are non-empty.
        If Filter <> "" And FilterSpecific <> "" Then
            Filter &= " AND "
        End If


        Filter &= FilterSpecific

        Dim ThereAreRows As Boolean = False
        Dim DataViewDetail As DataView = Nothing
        ' The filter is applied to the view of the current document type. DataViewDetail keeps a
        ' reference to that view for the totals loop.
        Select Case TipoDocumento
            Case "Ordini"
                DataViewDetail = DataViewOrdiniDetail
                DataViewOrdiniDetail.RowFilter = Filter
                If DataViewOrdiniDetail.Count > 0 Then
                    ThereAreRows = True
                End If
            Case "Fatture"
                DataViewDetail = DataViewFattureDetail
                DataViewFattureDetail.RowFilter = Filter
                If DataViewFattureDetail.Count > 0 Then
                    ThereAreRows = True
                End If
        End Select

        ' The labels are cleared first, so they stay blank when the filter leaves no rows.
        labTotQuantita.Text = ""
        labTotImporto.Text = ""
        labTotImportoSco.Text = ""
        labTotProvvQEvaso.Text = ""
        If ThereAreRows Then


            FormatTotali = "#,##0.00"

            ' For orders FormatTotIva stays empty, so the summed QEvaso uses the default Decimal
            ' formatting. For invoices the summed commission uses the two-decimal pattern.
            Dim FormatTotIva As String = ""

            If TipoDocumento = "Ordini" Then
                labTotProvvQEvaso.TextAlign = ContentAlignment.MiddleCenter
            Else
                labTotProvvQEvaso.TextAlign = ContentAlignment.MiddleRight

                FormatTotIva = FormatTotali
            End If

            ' The four running sums are: 0 quantity, 1 gross amount, 2 discounted amount, 3 QEvaso
            ' for orders or Provvigione for invoices.
            Dim Tots(3) As Decimal
            For Each drv As DataRowView In DataViewDetail
                ' Every conversion happens before or inside the first addition. A row whose fields
                ' fail to convert is therefore skipped whole and adds to no total.
                Try
                    Dim ProvvQEvaso As Decimal
                    If TipoDocumento = "Ordini" Then
                        ProvvQEvaso = CDec(drv("QEvaso"))
                    Else
                        ProvvQEvaso = CDec(drv("Provvigione"))
                    End If
                    ' Sconto is used as a fraction, and each row is rounded to cents before
                    ' summing. For example, Importo 100 with Sconto 0.15 gives 85.00. The total
                    ' can differ by cents from rounding the sum once.
                    Dim ImportoSco As Decimal = Math.Round((CDec(drv("Importo")) * (1 - CDec(drv("Sconto")))), 2)
                    Tots(0) += CDec(drv("Quantita"))
                    Tots(1) += CDec(drv("Importo"))
                    Tots(2) += ImportoSco
                    Tots(3) += ProvvQEvaso
                Catch ex As Exception
                End Try
            Next


            labTotQuantita.Text = Tots(0).ToString("#,#0.00")
            labTotImporto.Text = Tots(1).ToString(FormatTotali)
            labTotImportoSco.Text = Tots(2).ToString(FormatTotali)
            labTotProvvQEvaso.Text = Tots(3).ToString(FormatTotIva)

            ' These two buttons are enabled only when the filtered view has at least one row.
            ToolBarButton2.Enabled = True
            ToolBarButton3.Enabled = True
        Else

            ToolBarButton2.Enabled = False
            ToolBarButton3.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Index 0 is the all-clients entry. Choosing one client forces per-client grouping on and
    ''' locks the check, and SetDGDetailSort then sorts by date only. The sort is set before the
    ''' filter is reapplied.
    ''' </summary>
    Private Sub ComboCliente_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboCliente.SelectedIndexChanged
        If Not IsLoading And
            ComboCliente.SelectedIndex > -1 Then

            If ComboCliente.SelectedIndex = 0 Then
                CheckPerCliente.Enabled = True
            Else

                CheckPerCliente.Checked = True
                CheckPerCliente.Enabled = False
            End If
            SetDGDetailSort()
            FilterChanged()
        End If
    End Sub

    Private Sub ComboFornitore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboFornitore.SelectedIndexChanged
        FilterChanged()
    End Sub

    Private Sub ComboAgente_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboAgente.SelectedIndexChanged
        FilterChanged()
    End Sub

    Private Sub ComboNazioneCli_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboNazioneCli.SelectedIndexChanged
        FilterChanged()
    End Sub

    Private Sub ComboGruppo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGruppo.SelectedIndexChanged
        FilterChanged()
    End Sub


    Private Sub txbModID_TextChanged(sender As Object, e As EventArgs) Handles txbModID.TextChanged
        FilterChanged()
    End Sub

    Private Sub txbMisID_TextChanged(sender As Object, e As EventArgs) Handles txbMisID.TextChanged
        FilterChanged()
    End Sub

    Private Sub txbColID_TextChanged(sender As Object, e As EventArgs) Handles txbColID.TextChanged
        FilterChanged()
    End Sub

    Private Sub txbDescUnica_TextChanged(sender As Object, e As EventArgs) Handles txbDescUnica.TextChanged
        FilterChanged()
    End Sub

    Private Sub RadioAll_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAll.CheckedChanged
        FilterChanged()
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(sender As Object, e As EventArgs) Handles RadioDaEvadere.CheckedChanged
        FilterChanged()
    End Sub

    Private Sub CheckPreparato_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPreparato.CheckedChanged
        FilterChanged()
    End Sub

    Private Sub RadioEvaso_CheckedChanged(sender As Object, e As EventArgs) Handles RadioEvaso.CheckedChanged
        FilterChanged()
    End Sub

    Private Sub ComboPagamenti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboPagamenti.SelectedIndexChanged
        FilterChanged()
    End Sub


    ''' <summary>
    ''' These two controls change only the sort order, never the filter.
    ''' </summary>
    Private Sub CheckPerCliente_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPerCliente.CheckedChanged
        SetDGDetailSort()
    End Sub

    Private Sub RadioSoloRighe_CheckedChanged(sender As Object, e As EventArgs) Handles RadioSoloRighe.CheckedChanged
        SetDGDetailSort()
    End Sub
    ''' <summary>
    ''' CliID leads the sort only when per-client grouping is checked and all clients are shown.
    ''' Otherwise rows sort by date, and ID breaks ties between rows with the same date.
    ''' </summary>
    Private Sub SetDGDetailSort()

        Select Case TipoDocumento
            Case "Ordini"
                If CheckPerCliente.Checked Then
                    If ComboCliente.SelectedIndex = 0 Then
                        DataViewOrdiniDetail.Sort = "CliID, OrdineData, ID"
                    Else
                        DataViewOrdiniDetail.Sort = "OrdineData, ID"
                    End If
                Else
                    DataViewOrdiniDetail.Sort = "OrdineData, ID"
                End If
            Case "Fatture"
                If CheckPerCliente.Checked Then
                    If ComboCliente.SelectedIndex = 0 Then
                        DataViewFattureDetail.Sort = "CliID, Data, ID"
                    Else
                        DataViewFattureDetail.Sort = "Data, ID"

                    End If
                Else
                    DataViewFattureDetail.Sort = "Data, ID"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Picks the "all" captions by VarCulture; any culture other than Ita or Deu gets English.
    ''' FilterChanged compares combo values to these strings verbatim, so the entries placed in the
    ''' combos must match them exactly, including the leading space.
    ''' </summary>
    Private Sub Termini()
        Select Case VarCulture
            Case "Ita"
                AllClientiDesc = " tutti i clienti"
                AllFornitoriDesc = " tutti i fiornitori"
                AllAgentiDesc = " tutti gli agenti"
                AllNazioniDesc = " tutte le nazioni"
                AllGruppiDesc = " tutti i gruppi"
            Case "Deu"
                AllClientiDesc = " Alle Kunden"
                AllFornitoriDesc = " Alle Lieferanten"
                AllAgentiDesc = " Alle Vertreter"
                AllNazioniDesc = " Alle Länder"
                AllGruppiDesc = " Alle Gruppen"
            Case Else
                AllClientiDesc = " all customers"
                AllFornitoriDesc = " all suppliers"
                AllAgentiDesc = " all agents"
                AllNazioniDesc = " all countries"
                AllGruppiDesc = " all groups"
        End Select

    End Sub


    ''' <summary>
    ''' Resetting the counters here makes each print job start from the first row. DataViewStampa
    ''' refers to the same filtered and sorted view shown on screen. For any other TipoDocumento it
    ''' keeps its previous value.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDoc.BeginPrint

        CurrRowDetail = 0
        CurrPage = 0
        CompCliente = 0
        CompOrdine = 0

        Select Case TipoDocumento
            Case "Ordini"
                DataViewStampa = DataViewOrdiniDetail
            Case "Fatture"
                DataViewStampa = DataViewFattureDetail
        End Select

    End Sub

    ''' <summary>
    ''' Runs once per page. CurrRowDetail carries the next row to print from one call to the next.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Document units are 1/300 inch while MarginBounds is in 1/100 inch, hence the factor 3. A
        ' 1-inch left margin of 100 becomes 300.
        e.Graphics.PageUnit = GraphicsUnit.Document

        Dim DivUnitToLbInch As Integer = 3

        Dim MarginLeft As Integer = e.MarginBounds.Left * DivUnitToLbInch
        Dim MarginTop As Integer = e.MarginBounds.Top * DivUnitToLbInch
        Dim ImageWidth As Integer = e.MarginBounds.Width * DivUnitToLbInch
        Dim ImageHeight As Integer = e.MarginBounds.Height * DivUnitToLbInch

        ' The bold and smaller fonts are rebuilt from FontStd on every page.
        FontBold = New Font(FontStd, FontStyle.Bold)
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)

        ' LineH is two font heights. IntestazH is one font height, or 0 in amounts-only mode.
        LineH = FontStd.GetHeight(e.Graphics) * 2
        IntestazH = LineH / 2
        GrLineWidth = 4

        ' The thin pen is GrLineWidth - 2 = 2 units wide and is used by PrtSfondo for column
        ' separators. The outer frames use the 4-unit PenBolder.
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)
        If RadioSoloImporti.Checked Then
            IntestazH = 0
        End If

        ' The column setup runs only while CurrRowDetail is 0, that is on a job's first page.
        ' Column 9 gets width 0 for sportswear when an agent filter is active, and is otherwise
        ' restored from SaveProdFieldWidth.
        If CurrRowDetail = 0 Then
            'all'inizio stampa inizializza le larghezze  in unità doc
            If Category = "sportswear" And IsAgente Then
                ProdFieldWidth(9) = 0
            Else
                ProdFieldWidth(9) = SaveProdFieldWidth(9)
            End If

            ' ChkFitFieldIdx, ChkFitFieldName and ChkFitFieldWidth are parallel arrays of 2 items
            ' for sportswear and 3 otherwise. The loop below indexes all three by
            ' ChkFitFieldName.Length, so they must stay the same length.
            If Category = "sportswear" Then
                ChkFitFieldIdx = {1, 2}
                ChkFitFieldName = {DescFldName, "MisCm"}
                ReDim ChkFitFieldWidth(1)

            Else
                ChkFitFieldIdx = {1, 2, 3}
                ChkFitFieldName = {DescFldName, "MisCm", "Col" & VarCulture}
                ReDim ChkFitFieldWidth(2)
            End If

        End If

        ' A 40-unit strip is reserved on the left of every area. LeftPiePerCliRect is the bottom
        ' band, LineH high, where the page number goes.
        Dim PiePagW As Single = 40
        Dim PiePagH As Single = LineH
        Dim LeftPiePagEvasoNormalePage As Boolean = True
        Dim LeftPiePerCliRect As New RectangleF(MarginLeft + PiePagW, MarginTop + ImageHeight - PiePagH, ImageWidth - PiePagW, PiePagH)

        Dim DetailLineH As Single = FontStd.GetHeight(e.Graphics) * DefDetailLineH

        '-------------------------------------------------------------------
        ' BODY RECTF
        Dim BodyRectF As New RectangleF(MarginLeft + PiePagW,
                        MarginTop,
                        ImageWidth - PiePagW,
                        LineH)


        ' The header height returned by PrtHeader (header font height plus LineH) decides where
        ' the body starts.
        Dim HeightHeader As Single = 0

        'stampa intestazione principale
        HeightHeader = PrtHeader(e, New RectangleF(MarginLeft + PiePagW,
                        MarginTop,
                        ImageWidth - PiePagW,
                        LineH), LeftPiePagEvasoNormalePage)
        BodyRectF.Height = HeightHeader

        ' The footer height taken here is reserved at the bottom of the body area.
        Dim HeightFooter As Single = PrtFooter(e, Nothing, LeftPiePagEvasoNormalePage)

        ' BODY AREE RECTF
        '-------------------------------------------------------------------
        'BODY AREAS
        Dim BodyArea As New Rectangle(MarginLeft + PiePagW,
                                     MarginTop + HeightHeader,
                                     ImageWidth - PiePagW,
                                     ImageHeight - HeightHeader - PiePagH)
        ' Adding GrLineWidth makes the main frame and the footer frame overlap by one pen width,
        ' so they share one edge. For example, a body height of 2800 with a 300 footer gives a
        ' main area of 2504, and the footer starts right at its end.
        Dim BodyMainArea As New Rectangle(BodyArea.X,
                                          BodyArea.Y,
                                          BodyArea.Width,
                                          BodyArea.Height - HeightFooter + GrLineWidth)

        Dim BodyFooterArea As New Rectangle(BodyArea.X,
                                              BodyMainArea.Y + BodyMainArea.Height,
                                              BodyArea.Width,
                                              HeightFooter)

        'x sportswear write lefts fields (ris, giac, prev, con) in a 'distributed' lines
        Dim FittedWidths() As Single = FitToWidth(ProdFieldWidth, BodyMainArea.Width)
        'reckon length of text field to width of lefts fields
        For y As Integer = 0 To ChkFitFieldName.Length - 1
            ' Copies the fitted widths of the chosen columns into ChkFitFieldWidth, where they are
            ' stored for the text fields.
            ChkFitFieldWidth(y) = FittedWidths(ChkFitFieldIdx(y))
        Next

        Dim PenBolder As New Pen(BrushStd.Color, GrLineWidth)
        PrtHeader(e, BodyRectF, False)

        'prime rect lungo la prima intestazione dettaglio
        e.Graphics.DrawRectangle(PenBolder, BodyMainArea)

        ' qui disegna il bordo, e la ins in griglia
        PrtSfondo(e,
                  New Rectangle(
                      BodyMainArea.X + GrLineWidth / 2, BodyMainArea.Y + GrLineWidth / 2,
                      BodyMainArea.Width - GrLineWidth, BodyMainArea.Height - GrLineWidth))

        'qui disegna il rettangolo che rappresenta l'area x la stampa delle linee di pdf
        e.Graphics.DrawRectangle(PenBolder, BodyFooterArea)
        PenBolder.Dispose()

        ' prepara il rettangolo del dettaglio per l'eventuale cliente (estrapola 1 LineH sotto l'intestazione vera)
        Dim DetailRectF As New RectangleF(BodyMainArea.X + GrLineWidth - 2,
                                          BodyMainArea.Y,
                                          BodyMainArea.Width - (GrLineWidth - 2) * 2,
                                          DetailLineH)
        ' Loop through each DataRowView in DataView stampa

        e.HasMorePages = False
        ' LineCounter counts rows printed on this page only and is passed to PrtDetail.
        Dim LineCounter As Integer = 0

        ' Each row is measured first and drawn only if it fits. When it would pass the bottom of
        ' the main area, the page ends and CurrRowDetail is not advanced, so that row opens the
        ' next page.
        While CurrRowDetail < DataViewStampa.Count
            Dim RowV As DataRowView = DataViewStampa(CurrRowDetail)
            ' if there is room on the margin for the next line, proceed to print it
            Dim lineHeight = PrtDetail(e, DetailRectF, LineCounter, True)

            If DetailRectF.Y + lineHeight > BodyMainArea.Y + BodyMainArea.Height Then
                e.HasMorePages = True
                Exit While
            End If

            lineHeight = PrtDetail(e, DetailRectF, LineCounter, False)

            ' increment the vertical starting position for the next line of text.
            DetailRectF.Y += lineHeight

            LineCounter += 1
            CurrRowDetail += 1

        End While

        ' After the last row, per-client grouping adds a closing totals line for CompCliente.
        ' CliID 0 means no new client name, and Math.Max keeps LineCounter above 0 so the totals
        ' line is included. If the line does not fit, another page is requested, where the row
        ' loop is skipped because CurrRowDetail already equals Count, and the totals line is tried
        ' again.
        If Not e.HasMorePages And
           CheckPerCliente.Checked Then
            If CompCliente <> 0 Then

                Dim lineHeight = PrtCliente(e, DetailRectF, Math.Max(LineCounter, 1), 0, True)

                If DetailRectF.Y + lineHeight > BodyMainArea.Y + BodyMainArea.Height Then
                    e.HasMorePages = True
                Else
                    lineHeight = PrtCliente(e, DetailRectF, Math.Max(LineCounter, 1), 0, False)

                End If


            End If
        End If

        ' gli passa direttamente il rect del footer tanto non c'è divisione tra dettaglio 
        LeftPiePagEvasoNormalePage = False
        ' The page number is printed on every page, in the bottom strip.
        PrtPageNumber(e, LeftPiePerCliRect, LeftPiePagEvasoNormalePage)

        ' The footer is printed only on the last page. The counters are reset so that printing
        ' again starts from the first row.
        If Not e.HasMorePages Then

            PrtFooter(e, BodyFooterArea, False)

            'azzera conta pagine e righe
            CurrRowDetail = 0
            CurrPage = 0
        End If

        Return
    End Sub

    ''' <summary>
    ''' Draws one vertical line before each visible column except the first, since the frame edge
    ''' already bounds it. Zero-width columns, such as a hidden column 9, add no line. LeftW is an
    ''' Integer, so each running sum is rounded: widths 100.4 and 200.4 place lines at 100 and 300.
    ''' Nothing is drawn in amounts-only mode.
    ''' </summary>
    Private Sub PrtSfondo(e As PrintPageEventArgs, DetailRect As Rectangle)

        If RadioSoloImporti.Checked Then
            Exit Sub
        End If


        Dim TotWs() As Single
        TotWs = FitToWidth(ProdFieldWidth, DetailRect.Width)
        Dim LeftW As Integer = 0

        Dim CountHPart As Short = 0

        For i As Short = 0 To TotWs.Length - 1
            If TotWs(i) > 0 Then
                If CountHPart > 0 Then
                    e.Graphics.DrawLine(PenStd, DetailRect.X + LeftW, DetailRect.Y, DetailRect.X + LeftW, DetailRect.Y + DetailRect.Height)
                End If
                LeftW += TotWs(i)
                CountHPart += 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Draws a shaded, framed box holding the title with today's long date, and below it one line
    ''' that summarises the current filter choices. It draws on every call whatever SizeOnly is, and
    ''' returns the header font height plus LineH.
    ''' </summary>
    Private Function PrtHeader(e As PrintPageEventArgs, PrtRectF As RectangleF, SizeOnly As Boolean) As Single
        Dim filter1s As String = "Abfrage Optionen = "
        Dim filter2s As String = "Positionen: "

        filter1s &= "Kunde: " & ComboCliente.Text & " - "
        filter1s &= "Lieferant: " & ComboFornitore.Text & " - "
        filter1s &= "Vertreter: " & ComboAgente.Text & " - "
        filter1s &= "Gruppe: " & CStr(ComboGruppo.SelectedValue) & " - "
        filter1s &= "Artikel: " & txbModID.Text & " " & txbMisID.Text & " " & txbColID.Text & " - "
        ' Any state other than all or open is labelled as completed.
        If RadioAll.Checked Then
            filter2s &= "Alle"
        ElseIf RadioDaEvadere.Checked Then
            filter2s &= "Offene"
        Else
            filter2s &= "Erledigte"
        End If
        filter1s &= filter2s

        Dim PenHeaderRect As New Pen(BrushStd.Color, GrLineWidth)

        Dim FontHeader As New Font(FontStd.FontFamily, FontStd.Size + 5, FontStyle.Bold)
        Dim HeightHeader As Single = FontHeader.GetHeight(e.Graphics) + LineH
        ' The fill is inset by half the pen width so that the frame drawn next covers its edge.
        e.Graphics.FillRectangle(Brushes.LightGray,
                           New Rectangle(PrtRectF.X + GrLineWidth / 2,
                                         PrtRectF.Y + GrLineWidth / 2,
                                         PrtRectF.Width - GrLineWidth,
                                         HeightHeader - GrLineWidth))

        e.Graphics.DrawRectangle(PenHeaderRect,
                           New Rectangle(PrtRectF.X,
                                         PrtRectF.Y,
                                         PrtRectF.Width,
                                         HeightHeader))

        ' The title row is one header-font line high. The filter line below gets LineH, and longer
        ' text is cut at the rectangle.
        PrtRectF.Height = FontHeader.GetHeight(e.Graphics)
        e.Graphics.DrawString(HeadLine1Desc(0) & " - " & DateTime.Now.ToLongDateString, FontHeader, Brushes.Black, PrtRectF, FormatCenter)

        'aggiunge riga direction sotto nome cliente
        PrtRectF.Y += FontHeader.GetHeight(e.Graphics)
        PrtRectF.Height = LineH
        e.Graphics.DrawString(filter1s, FontStd, Brushes.Black, PrtRectF, FormatCenter)

        PenHeaderRect.Dispose()
        FontHeader.Dispose()
        Return HeightHeader

    End Function
    ''' <summary>
    ''' Prints up to two rows, each HeightRow high: a totals row for the previous client when
    ''' LineCounter &gt; 0, then the name of client CliID when it is non-zero. Both flags give 2
    ''' rows, so a SizeOnly call returns 2 * HeightRow. PrtRect is passed ByVal, so moving Y down
    ''' only shifts the name below the totals inside this call.
    ''' </summary>
    Private Function PrtCliente(e As PrintPageEventArgs, PrtRect As RectangleF, LineCounter As Integer, CliID As Integer, SizeOnly As Boolean) As Single

        Dim FontCliente As Font = New Font(FontStd.FontFamily, FontStd.Size + 1, FontStyle.Bold)

        Dim LineNumber As Integer = 0

        'reckon qui fast forward x cliente, fornitore etc.
        Dim HeightRow As Single = FontCliente.GetHeight(e.Graphics)
        If LineCounter > 0 Then
            LineNumber += 1
        End If
        PrtRect.Height = HeightRow

        If CliID Then
            LineNumber += 1
        End If

        If SizeOnly Then
            FontCliente.Dispose()
            Return HeightRow * LineNumber
        End If

        ' The totals cover every row in the table that matches the print filter plus CliID =
        ' CompCliente. They are the client's full totals under that filter, not just the rows
        ' printed on this page.
        If LineCounter > 0 Then

            'stampa riga totali pag e cliente
            Dim dvCliente As New DataView


            'modifica filtro quantità/valori
            Dim Filter As String = DataViewStampa.RowFilter
            If Filter <> "" Then
                Filter &= " AND "
            End If
            Filter &= "CliID = " & CompCliente


            dvCliente.Table = DataViewStampa.Table

            dvCliente.RowFilter = Filter

            Dim TotCliente() = GetTotaliCliente(dvCliente)

            Dim RectFTot() = GetLineRectFTotaliCliente(PrtRect, 0)


            ' Total 0 uses default formatting, total 1 uses two decimals, and total 2 is printed
            ' only for invoices.
            e.Graphics.DrawString(TotCliente(0).ToString, FontBold, Brushes.Black, RectFTot(1), FormatCenter)
            e.Graphics.DrawString(TotCliente(1).ToString("#,##0.00"), FontBold, Brushes.Black, RectFTot(2), FormatRight)
            If TipoDocumento = "Fatture" Then
                e.Graphics.DrawString(TotCliente(2).ToString("#,##0.00"), FontBold, Brushes.Black, RectFTot(3), FormatRight)
            End If
            PrtRect.Y += HeightRow

        End If

        ' When the client is found, CompCliente becomes its ID, so the next closing totals line
        ' sums that client. If it is not found, CompCliente keeps its previous value and no name
        ' is printed.
        If CliID Then
            Dim DrC As DataRow = DsStat1.Clienti.FindByID(CliID)
            If Not DrC Is Nothing Then
                CompCliente = DrC("ID")
                e.Graphics.FillRectangle(Brushes.Gainsboro, PrtRect)
                e.Graphics.DrawString(DrC("RagioneSoc").ToString, FontCliente, Brushes.Black, PrtRect)
            End If
        End If

        FontCliente.Dispose()
        Return HeightRow * LineNumber

    End Function
    ''' <summary>
    ''' Draws a pale yellow heading row for one order or invoice, holding its number, date, client
    ''' name and totals over all rows of that document under the current print filter. It always
    ''' returns PrtRect.Height, whether SizeOnly is set or not.
    ''' </summary>
    Private Function PrtTestata(e As PrintPageEventArgs, PrtRect As RectangleF, LineCounter As Integer, drVDetail As DataRowView, SizeOnly As Boolean) As Single
        If Not SizeOnly Then
            Dim OrdID As Integer
            Dim OrdData As DateTime
            Dim WStr1 As String = ""
            Dim WStr2 As String = ""
            Select Case TipoDocumento
                Case "Ordini"
                    OrdID = drVDetail("OrdineID")
                    OrdData = drVDetail("OrdineData")
                    WStr1 = "OrdineID = "
                    WStr2 = OrdID


                ' For invoices the row is filtered by FatturaID, but the displayed number comes
                ' from Numero.
                Case "Fatture"
                    OrdID = drVDetail("FatturaID")
                    OrdData = drVDetail("Data")

                    WStr1 = "FatturaID = "
                    WStr2 = drVDetail("Numero")

            End Select


            ' CompOrdine records the ID of the document whose heading was last drawn.
            CompOrdine = OrdID

            Dim DVTotCliCode As New DataView

            'modifica filtro quantità/valori
            Dim TotWStr1 As String = DataViewStampa.RowFilter
            If TotWStr1 <> "" Then
                TotWStr1 = TotWStr1 & " AND "
            End If
            ' For example, a print filter of "ForID = 5" becomes "ForID = 5 AND OrdineID = 1203".
            TotWStr1 &= WStr1 & OrdID

            DVTotCliCode.Table = DataViewStampa.Table

            DVTotCliCode.RowFilter = TotWStr1



            'stampa riga Ordine
            Dim PenHeaderRect As New Pen(Color.Black, 1)
            e.Graphics.FillRectangle(Brushes.LightYellow, PrtRect)
            e.Graphics.DrawRectangle(PenHeaderRect,
                           New Rectangle(PrtRect.X,
                                         PrtRect.Y,
                                         PrtRect.Width,
                                         PrtRect.Height))

            Dim Cliente As String = ""
            ' When the client is missing from Clienti, the heading shows an empty name.
            Dim DrC As DataRow = DsStat1.Clienti.FindByID(CStr(drVDetail("CliID")))
            If Not DrC Is Nothing Then
                Cliente = DrC("RagioneSoc").ToString
            End If

            Dim RowTotFatt = GetTotaliCliente(DVTotCliCode)

            Dim RectFTot() = GetLineRectFTotaliCliente(PrtRect, 0)
            ' The text cell is made to end where the first totals cell starts, so a long heading
            ' is cut before the totals.
            RectFTot(0).Width = RectFTot(1).X - RectFTot(0).X
            e.Graphics.DrawString(HeadLine1Desc(3) & ": " & WStr2 & " - " & OrdData.ToShortDateString & " - " & Cliente, FontBold, Brushes.Black, RectFTot(0))
            e.Graphics.DrawString(RowTotFatt(0).ToString, FontBold, Brushes.Black, RectFTot(1), FormatCenter)
            e.Graphics.DrawString(RowTotFatt(1).ToString("#,##0.00"), FontBold, Brushes.Black, RectFTot(2), FormatRight)
            If TipoDocumento = "Fatture" Then
                e.Graphics.DrawString(RowTotFatt(2).ToString("#,##0.00"), FontBold, Brushes.Black, RectFTot(3), FormatRight)
            End If

            ' A fourth total, in the fifth cell, is printed only for the sportswear category.
            If Category = "sportswear" Then
                e.Graphics.DrawString(RowTotFatt(3).ToString("#,##0.00"), FontBold, Brushes.Black, RectFTot(4), FormatRight)
            End If
        End If

        Return PrtRect.Height

    End Function


#End Region




End Class
