' Wires the filter controls of the general, customer and article tabs to their refilter routines,
' keeps each tab's period pickers in step with a chosen year and year count, and prints the chosen
' grid through PrintDoc. TipoStampa ("generale", "clienti" or "articoli") picks the grid, the
' captions and the period shown. A print job starts in PrintDoc_BeginPrint, which resets the row
' and page counters. Each PrintDoc_PrintPage call then draws the header with PrtHeader, detail
' rows until the page is full, the footer after the last row, and the page number. LoadHeaders
' fills the shared arrays LinePos, HeaderDesc, FldPropName and FldIndex, which PrtHeader and the
' detail printing read by the same index.
Imports System.Drawing.Printing

Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form

    Private Sub DateTimeGen_ValueChanged(sender As Object, e As EventArgs) Handles DateTimeAGen.ValueChanged, DateTimeDaGen.ValueChanged
        FilterGenChanged()
    End Sub

    Private Sub ComboDocumentoGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboDocumentoGen.SelectedIndexChanged
        ' A document type whose text contains "distint" or "aufstell", in any case, resets the
        ' nation and customer combos to their "all" entries. IsLoading is True while those two
        ' assignments fire their own SelectedIndexChanged handlers. FindStringExact returns -1
        ' when the entry is missing, which clears the selection.
        If ComboDocumentoGen.Text.IndexOf("distint", StringComparison.CurrentCultureIgnoreCase) > -1 Or ComboDocumentoGen.Text.IndexOf("aufstell", StringComparison.CurrentCultureIgnoreCase) > -1 Then
            IsLoading = True
            ComboNazioniGen.SelectedIndex = ComboNazioniGen.FindStringExact(AllNazioni)
            ComboClientiGen.SelectedIndex = ComboClientiGen.FindStringExact(AllClienti)
            IsLoading = False
        End If

        FilterGenChanged()
    End Sub

    Private Sub txbDocNumGen_TextChanged(sender As Object, e As EventArgs) Handles txbDocNumGen.TextChanged
        FilterGenChanged()
    End Sub

    Private Sub ComboClientiGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClientiGen.SelectedIndexChanged
        FilterGenChanged()
    End Sub
    Private Sub ComboListePrezziGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboListePrezziGen.SelectedIndexChanged
        FilterGenChanged()
    End Sub

    Private Sub ComboGruppiGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGruppiGen.SelectedIndexChanged
        FilterGenChanged()
    End Sub

    Private Sub ComboColoriGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboColoriGen.SelectedIndexChanged
        FilterGenChanged()
    End Sub

    Private Sub txbCapGen_TextChanged(sender As Object, e As EventArgs) Handles txbCapGen.TextChanged
        FilterGenChanged()
    End Sub
    Private Sub ComboNazioniGen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboNazioniGen.SelectedIndexChanged
        FilterGenChanged()
    End Sub
    Private Sub RadioModIDGen_CheckedChanged(sender As Object, e As EventArgs) Handles RadioModIDBeginGen.CheckedChanged, RadioModIDEndGen.CheckedChanged
        FilterGenChanged()
    End Sub
    Private Sub txbModIDGen_TextChanged(sender As Object, e As EventArgs) Handles txbModIDGen.TextChanged
        FilterGenChanged()
    End Sub
    Private Sub txbMisIDGen_TextChanged(sender As Object, e As EventArgs) Handles txbMisIDGen.TextChanged
        FilterGenChanged()
    End Sub
    Private Sub txbDescUnicaGen_TextChanged(sender As Object, e As EventArgs) Handles txbDescUnicaGen.TextChanged
        FilterGenChanged()
    End Sub

    Private Sub CheckEsculdiDate_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEsculdiDate.CheckedChanged
        FilterGenChanged()
    End Sub

    ''' <summary>
    ''' With an empty year text the pickers keep their values. Integer.Parse throws on text that is
    ''' not a whole number.
    ''' </summary>
    Private Sub SetPeriodoClientiInizioFine()
        If ComboAnnoClienti.Text <> "" Then
            SelAnnoClienti = Integer.Parse(ComboAnnoClienti.Text)
            ' The period covers NumericNumAnniCli whole years ending with the chosen year. With
            ' 2023 and 2 years it runs from 1 Jan 2022 00:00:00 to 31 Dec 2023 23:59:59.
            DateTimeDaClienti.Value = New Date((SelAnnoClienti - NumericNumAnniCli.Value) + 1, 1, 1, 0, 0, 0)
            DateTimeAClienti.Value = New Date(SelAnnoClienti, 12, 31, 23, 59, 59)
        End If
    End Sub
    Private Sub ComboAnnoClienti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboAnnoClienti.SelectedIndexChanged
        SetPeriodoClientiInizioFine()
    End Sub
    Private Sub NumericNumAnniCli_ValueChanged(sender As Object, e As EventArgs) Handles NumericNumAnniCli.ValueChanged
        SetPeriodoClientiInizioFine()
    End Sub
    ''' <summary>
    ''' Only RadioClientiDetail is handled, but checking RadioClientiSomme unchecks it and raises
    ''' this event, so both branches are reached. Detail view fixes the period to one year and
    ''' leaves the pickers editable. Sum view defaults to two years, lets the count change and locks
    ''' the pickers to the computed period. The explicit call also covers the case where assigning
    ''' the same count raises no ValueChanged.
    ''' </summary>
    Private Sub RadioClienti_CheckedChanged(sender As Object, e As EventArgs) Handles RadioClientiDetail.CheckedChanged
        If RadioClientiDetail.Checked Then
            NumericNumAnniCli.Value = 1
            NumericNumAnniCli.Enabled = False
            DateTimeDaClienti.Enabled = True
            DateTimeAClienti.Enabled = True
        End If
        If RadioClientiSomme.Checked Then
            NumericNumAnniCli.Value = 2
            NumericNumAnniCli.Enabled = True
            DateTimeDaClienti.Enabled = False
            DateTimeAClienti.Enabled = False
        End If
        SetPeriodoClientiInizioFine()
    End Sub
    ''' <summary>
    ''' Both columns are shown again before the check, so going back to the "all" entry restores
    ''' them. They are hidden only while one customer is chosen, since every row would then repeat
    ''' the same id and name.
    ''' </summary>
    Private Sub ComboClientiClienti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboClientiClienti.SelectedIndexChanged
        CliIDDGVCliColumn.Visible = True
        RagioneSocDGVCliColumn.Visible = True
        If ComboClientiClienti.Text <> AllClienti Then
            CliIDDGVCliColumn.Visible = False
            RagioneSocDGVCliColumn.Visible = False
        End If
        FilterCliChanged()
    End Sub
    Private Sub ComboGruppiClienti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGruppiClienti.SelectedIndexChanged
        FilterCliChanged()
    End Sub
    Private Sub ComboColoriCli_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboColoriCli.SelectedIndexChanged
        FilterCliChanged()
    End Sub
    Private Sub RadioModIDCli_CheckedChanged(sender As Object, e As EventArgs) Handles RadioModIDBeginCli.CheckedChanged, RadioModIDEndCli.CheckedChanged
        FilterCliChanged()
    End Sub
    Private Sub txbModIDCli_TextChanged(sender As Object, e As EventArgs) Handles txbModIDCli.TextChanged
        FilterCliChanged()
    End Sub
    Private Sub txbMisIDCli_TextChanged(sender As Object, e As EventArgs) Handles txbMisIDCli.TextChanged
        FilterCliChanged()
    End Sub
    Private Sub txbDescUnicaCli_TextChanged(sender As Object, e As EventArgs) Handles txbDescUnicaCli.TextChanged
        FilterCliChanged()
    End Sub
    ''' <summary>
    ''' Same rule as the customer period, e.g. 2024 with 3 years gives 1 Jan 2022 00:00:00 to 31 Dec
    ''' 2024 23:59:59.
    ''' </summary>
    Private Sub SetPeriodoArticoliInizioFine()
        If ComboAnnoArticoli.Text <> "" Then
            SelAnnoArticoli = Integer.Parse(ComboAnnoArticoli.Text)
            DateTimeDaArticoli.Value = New Date((SelAnnoArticoli - NumericNumAnniArt.Value) + 1, 1, 1, 0, 0, 0)
            DateTimeAArticoli.Value = New Date(SelAnnoArticoli, 12, 31, 23, 59, 59)
        End If
    End Sub
    Private Sub ComboAnnoArticoli_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboAnnoArticoli.SelectedIndexChanged
        SetPeriodoArticoliInizioFine()
    End Sub
    ''' <summary>
    ''' Above one year the pickers are locked to the computed whole-year span. With one year they
    ''' can be edited.
    ''' </summary>
    Private Sub NumericNumAnniArt_ValueChanged(sender As Object, e As EventArgs) Handles NumericNumAnniArt.ValueChanged
        If NumericNumAnniArt.Value > 1 Then
            DateTimeDaArticoli.Enabled = False
            DateTimeAArticoli.Enabled = False
        Else
            DateTimeDaArticoli.Enabled = True
            DateTimeAArticoli.Enabled = True
        End If
        SetPeriodoArticoliInizioFine()
    End Sub
    Private Sub ComboGruppiArticoli_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboGruppiArticoli.SelectedIndexChanged
        FilterArtChanged()
    End Sub
    Private Sub ComboColoriArt_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboColoriArt.SelectedIndexChanged
        FilterArtChanged()
    End Sub
    Private Sub RadioModIDArt_CheckedChanged(sender As Object, e As EventArgs) Handles RadioModIDBeginArt.CheckedChanged, RadioModIDEndArt.CheckedChanged
        FilterArtChanged()
    End Sub
    Private Sub txbModIDArt_TextChanged(sender As Object, e As EventArgs) Handles txbModIDArt.TextChanged
        FilterArtChanged()
    End Sub
    Private Sub txbMisIDArt_TextChanged(sender As Object, e As EventArgs) Handles txbMisIDArt.TextChanged
        FilterArtChanged()
    End Sub
    Private Sub RadioArtSortModMisCol_CheckedChanged(sender As Object, e As EventArgs) Handles RadioArtSortModMisCol.CheckedChanged
        ' Sort names the bound source's columns. The group sort places Gruppo first so rows of one
        ' group print together.
        SelArcArticoliBindingSource.Sort = "ModID, MisID, ColID"
    End Sub

    Private Sub RadioArtModColMis_CheckedChanged(sender As Object, e As EventArgs) Handles RadioArtModColMis.CheckedChanged
        SelArcArticoliBindingSource.Sort = "ColID, ModID, MisID"
    End Sub

    Private Sub RadioArtGruppoModMisCol_CheckedChanged(sender As Object, e As EventArgs) Handles RadioArtGruppoModMisCol.CheckedChanged
        SelArcArticoliBindingSource.Sort = "Gruppo, ModID, MisID, ColID"
    End Sub
    ''' <summary>
    ''' DBNull cells are left to the grid's own null display. For the four percent columns a
    ''' positive value gets an explicit sign: 0.15 shows as "+15%", -0.1 as "-10%", 0 as "0%".
    ''' FormattingApplied stops the grid from formatting the value again.
    ''' </summary>
    Private Sub DataGridViewArticoli_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridViewArticoli.CellFormatting
        If Not e.Value Is DBNull.Value Then
            Select Case DataGridViewArticoli.Columns(e.ColumnIndex).Name
                Case "Percent1DGVArtColumn", "Percent2DGVArtColumn", "Percent3DGVArtColumn", "Percent4DGVArtColumn"
                    If CSng(e.Value) > 0 Then
                        e.Value = CSng(e.Value).ToString("+0%")
                    Else
                        e.Value = CSng(e.Value).ToString("0%")
                    End If
                    e.FormattingApplied = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Two passes over the same columns: the first counts the printable ones to size the arrays,
    ''' the second fills them. For the general grid the pass stops after the column bound to
    ''' RagioneSoc, counting it if visible. For the other grids it takes every visible column except
    ''' the group column. With no match, ReDim to -1 leaves empty arrays.
    ''' </summary>
    Private Sub LoadHeaders()
        Dim LastProperty As String = "RagioneSoc"
        Dim dgvColumn As DataGridViewColumn
        Dim LastColIDX As Integer = 0


        Select Case TipoStampa
            Case "generale"
                For Each dgvColumn In DataGridViewArchivio.Columns
                    If dgvColumn.Visible Then
                        LastColIDX += 1
                    End If

                    If dgvColumn.DataPropertyName = LastProperty Then Exit For
                Next
            Case "clienti"
                For Each dgvColumn In DataGridViewClienti.Columns
                    If dgvColumn.Visible And dgvColumn.Name <> "GruppoDGVCliColumn" Then
                        LastColIDX += 1
                    End If
                Next
            Case "articoli"
                For Each dgvColumn In DataGridViewArticoli.Columns
                    If dgvColumn.Visible And dgvColumn.Name <> "GruppoDGVArtColumn" Then
                        LastColIDX += 1
                    End If
                Next
        End Select

        ReDim LinePos(LastColIDX - 1)
        ReDim HeaderDesc(LastColIDX - 1)
        ReDim FldPropName(LastColIDX - 1)
        ReDim FldIndex(LastColIDX - 1)
        Dim GrLineToAdd As Integer = 0
        Dim FldIdxCnt As Integer = 0

        LastColIDX = 0
        Select Case TipoStampa
            Case "generale"
                For Each dgvColumn In DataGridViewArchivio.Columns
                    If dgvColumn.Visible Then
                        ' Column 9 gives GrLineToAdd to column 10, so the sum of widths stays the
                        ' same. Since GrLineToAdd is 0 here, both keep their grid widths.
                        If LastColIDX = 9 Then '(sono nella colonna Quantita)
                            LinePos(LastColIDX) = dgvColumn.Width - GrLineToAdd
                        ElseIf LastColIDX = 10 Then '(sono nella colonna Importo)
                            LinePos(LastColIDX) = dgvColumn.Width + GrLineToAdd
                        Else
                            LinePos(LastColIDX) = dgvColumn.Width
                        End If
                        HeaderDesc(LastColIDX) = dgvColumn.HeaderText
                        FldPropName(LastColIDX) = dgvColumn.DataPropertyName
                        ' FldIndex stores the column's position among all grid columns, hidden
                        ' ones included, because FldIdxCnt advances on every column. HeaderDesc
                        ' and LinePos are indexed only over printed columns.
                        FldIndex(LastColIDX) = FldIdxCnt

                        LastColIDX += 1
                    End If
                    FldIdxCnt += 1

                    If dgvColumn.DataPropertyName = LastProperty Then Exit For
                Next
            Case "clienti"
                For Each dgvColumn In DataGridViewClienti.Columns
                    If dgvColumn.Visible And dgvColumn.Name <> "GruppoDGVCliColumn" Then
                        LinePos(LastColIDX) = dgvColumn.Width
                        HeaderDesc(LastColIDX) = dgvColumn.HeaderText
                        FldPropName(LastColIDX) = dgvColumn.DataPropertyName
                        FldIndex(LastColIDX) = FldIdxCnt
                        LastColIDX += 1
                    End If
                    FldIdxCnt += 1
                Next
            Case "articoli"
                For Each dgvColumn In DataGridViewArticoli.Columns
                    If dgvColumn.Visible And dgvColumn.Name <> "GruppoDGVArtColumn" Then
                        LinePos(LastColIDX) = dgvColumn.Width
                        HeaderDesc(LastColIDX) = dgvColumn.HeaderText
                        FldPropName(LastColIDX) = dgvColumn.DataPropertyName
                        FldIndex(LastColIDX) = FldIdxCnt
                        LastColIDX += 1
                    End If
                    FldIdxCnt += 1
                Next
        End Select
    End Sub

    ''' <summary>
    ''' "Ita" selects the Italian page word and title. Any other culture gets German. An unknown
    ''' TipoStampa leaves DescTestata unchanged.
    ''' </summary>
    Private Sub Termini()
        Select Case VarCulture
            Case "Ita"
                Pagina = "pagina "
                Select Case TipoStampa
                    Case "generale"
                        DescTestata = "Analisi generale"
                    Case "clienti"
                        DescTestata = "Analisi Clienti"
                    Case "articoli"
                        DescTestata = "Analisi articoli"
                End Select
            Case Else
                Pagina = "Seite "
                Select Case TipoStampa
                    Case "generale"
                        DescTestata = "Allgemeine Auswertungen"
                    Case "clienti"
                        DescTestata = "Kunden Auswertungen"
                    Case "articoli"
                        DescTestata = "Artikel Auswertungen"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Raised once per print job before the first page, so a reprint starts again from row 0. The
    ''' saved values start empty, at zero, and at a date one tick past DateTime.MinValue.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDoc.BeginPrint

        CurrRow = 0
        CurrPage = 0
        SaveModID = ""
        SaveDocumento = ""
        SaveRagioneSoc = ""
        SaveDataDoc = New Date(1)
        SaveNumDoc = 0
        SaveCliID = 0

    End Sub

    Private Sub PrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDoc.PrintPage

        ' Document units are 1/300 inch while MarginBounds are in 1/100 inch, hence the factor 3.
        ' A left margin of 100 (one inch) becomes 300 units.
        e.Graphics.PageUnit = GraphicsUnit.Document

        Dim DocUnitScale As Integer = 3

        Dim MarginLeft As Integer = (e.MarginBounds.Left * DocUnitScale)
        Dim MarginTop As Integer = (e.MarginBounds.Top * DocUnitScale)
        Dim MarginWidth As Integer = e.MarginBounds.Width * DocUnitScale
        Dim MarginHeigh As Integer = e.MarginBounds.Height * DocUnitScale

        FontBold = New Font(FontStd, FontStyle.Bold)
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)
        ' A detail line is twice the standard font height. Fonts and pen are rebuilt on each page.
        LineH = FontStd.GetHeight(e.Graphics) * 2
        GrLineWidth = 4
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)

        Dim FooterXOff As Single = 0
        Dim FooterYOff = LineH
        Dim PageNumber As Boolean = True

        ' The footer band is the last LineH of the margin area. The body rectangle covers the rest
        ' above it, so rows never overlap the page number.
        Dim FooterRect As New RectangleF(MarginLeft + FooterXOff, (MarginTop + MarginHeigh) - FooterYOff, MarginWidth - FooterXOff, FooterYOff)
        Dim RectDefHeader As New Rectangle(MarginLeft + FooterXOff, MarginTop, MarginWidth - FooterXOff, MarginHeigh - FooterYOff)
        ' Captions and column layout are built only while CurrRow is 0, that is on the first page
        ' of the job.
        If CurrRow = 0 Then
            Termini()
            LoadHeaders()
        End If
        Dim UHeaderHeight As Single = PrtHeader(e, New RectangleF(RectDefHeader.X, RectDefHeader.Y, RectDefHeader.Width, LineH))

        Dim CurrYPos As Integer = RectDefHeader.Y + UHeaderHeight
        Dim UDetailHeight As Single = LineH

        e.HasMorePages = False
        ' This loop never changes CurrRow itself. It ends when the rows printed by PrtDetail bring
        ' CurrRow to the binding source's count, or when the page is full.
        While CurrRow < PrintDocBindingSource.Count

            ' The check is made before drawing, so a row that would cross the body bottom is left
            ' for the next page. CurrRow still points at it, and printing resumes there.
            If CurrYPos + UDetailHeight > RectDefHeader.Y + RectDefHeader.Height Then
                e.HasMorePages = True
                Exit While
            End If

            Dim RectDef As New RectangleF(RectDefHeader.X, CurrYPos, RectDefHeader.Width, UDetailHeight)

            ' Besides the row rectangle, PrtDetail gets the space left below this row and the full
            ' body height.
            PrtDetail(e, RectDef, (RectDefHeader.Y + RectDefHeader.Height) - CurrYPos - UDetailHeight, RectDefHeader.Height)

            CurrYPos = CurrYPos + UDetailHeight
        End While
        ' The footer follows the last row only on the page where all rows are done. With an empty
        ' binding source the loop is skipped and the footer lands just under the header on page
        ' one.
        If CurrRow = PrintDocBindingSource.Count Then
            PrtFooter(e, New RectangleF(RectDefHeader.X, CurrYPos, RectDefHeader.Width, UDetailHeight))
        End If

        PageNumber = False
        ' PageNumber is passed as False to PrtPageNumber together with the footer band.
        PrtPageNumber(e, FooterRect, PageNumber)
    End Sub

    ''' <summary>
    ''' Draws a gray, boxed title band of the given height, then a column-caption band half as high
    ''' just below it. It returns their combined height, e.g. 150 for a LineH of 100, which the
    ''' caller uses as the first row's offset.
    ''' </summary>
    Private Function PrtHeader(ByVal e As PrintPageEventArgs, ByVal PrtRectF As RectangleF) As Single

        Dim FontTitle As New Font(FontStd.FontFamily, FontStd.Size + 3, FontStyle.Bold)
        e.Graphics.FillRectangle(Brushes.LightGray, New Rectangle(PrtRectF.X, PrtRectF.Y, PrtRectF.Width, PrtRectF.Height))
        e.Graphics.DrawRectangle(PenStd, New Rectangle(PrtRectF.X, PrtRectF.Y, PrtRectF.Width, PrtRectF.Height))

        Dim AnnoStr As String = "", DataStr As String = ""
        Select Case TipoStampa
            Case "generale"
                AnnoStr = ComboAnnoGen.Text
                DataStr = DateTimeDaGen.Value.ToShortDateString + " - " + DateTimeAGen.Value.ToShortDateString
            Case "clienti"
                AnnoStr = ComboAnnoClienti.Text
                DataStr = DateTimeDaClienti.Value.ToShortDateString + " - " + DateTimeAClienti.Value.ToShortDateString
                ' With one customer chosen, the title becomes that customer's RagioneSoc, taken
                ' from the row at CurrRow, the first row this page will print.
                If ComboClientiClienti.Text <> AllClienti Then
                    Dim drv As DataRowView = CType(PrintDocBindingSource.Item(CurrRow), DataRowView)
                    DescTestata = drv.Item("RagioneSoc")
                End If

            Case "articoli"
                AnnoStr = ComboAnnoArticoli.Text
                DataStr = DateTimeDaArticoli.Value.ToShortDateString + " - " + DateTimeAArticoli.Value.ToShortDateString
        End Select

        Select Case VarCulture
            Case "Ita"
                AnnoStr = "Anno: " + AnnoStr
                DataStr = "dati: " + DataStr
            Case Else
                AnnoStr = "Jahr: " + AnnoStr
                DataStr = "Daten: " + DataStr
        End Select

        Dim LTestataData As RectangleF = PrtRectF
        ' Text is pushed down a fifth of a line so the title sits inside the band rather than on
        ' its top edge.
        LTestataData.Y = LTestataData.Y + LineH / 5
        e.Graphics.DrawString(DescTestata + "  " + AnnoStr + ", " + DataStr, FontTitle, Brushes.Black, LTestataData, FormatCenter)
        FontTitle.Dispose()

        Dim HeaderHeight As Single = PrtRectF.Height
        Dim OffLine = (PrtRectF.Height / 2)
        ' PrtRectF is a copy here, so moving it to the caption band does not affect the caller's
        ' rectangle.
        PrtRectF.Y = PrtRectF.Y + PrtRectF.Height
        PrtRectF.Height = OffLine

        HeaderHeight = HeaderHeight + OffLine

        ' LinePos is replaced by the FitToWidth result for the band width and kept in the shared
        ' field. The box rectangles, the caption rectangles and later pages all use that array.
        LinePos = New Config.Printing().FitToWidth(LinePos, PrtRectF.Width)
        Dim lines As Rectangle() = New Config.Printing().GetLineRect(PrtRectF, LinePos)
        Dim linesTitle As RectangleF() = New Config.Printing().GetLineRectF(PrtRectF, LinePos, FontIntestaz.GetHeight(e.Graphics))

        ' One box and one centered caption per printed column. HeaderDesc and LinePos share the
        ' index set by LoadHeaders.
        For i = 0 To LinePos.Length - 1
            e.Graphics.DrawRectangle(PenStd, lines(i))
            e.Graphics.DrawString(HeaderDesc(i), FontIntestaz, Brushes.Black, linesTitle(i), FormatCenter)
        Next

        Return HeaderHeight

    End Function

End Class
