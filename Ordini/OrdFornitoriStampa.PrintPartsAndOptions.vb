' Prints supplier orders and drives the form's options and commands. The drawing helpers are
' called with a SizeOnly flag. With SizeOnly set they only measure a detail line, footer or
' page-number band. Otherwise they draw it on the page, and the layout uses the same scaled column
' widths each time. The event handlers rebuild the row filter of DataViewOrdiniFor from
' OptionFilter and ForFilter, and the sort of TblCompressa.DefaultView from CliSort and RigheSort.
' Preview, print and PDF export each first collect the selected order IDs into the shared
' DocsIdToPrint list, and the PDF path accepts exactly one order.
Imports System.Drawing.Printing
Imports System.IO
Imports Config.Printing
Imports System.Data.SqlClient

Partial Public Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

#Region " private procedures "

    ''' <summary>
    ''' Measures or draws the detail row at index CurrRowDetail of TblCompressa's sorted default
    ''' view and returns the height it uses. Because the index is applied to the sorted view, any
    ''' change made through ViewFilterChanged changes which row a given index prints. With SizeOnly
    ''' set it only adds the customer header height and the height needed for wrapped text. The
    ''' result is PrtRect.Height plus the customer header height (PrtHeight).
    ''' </summary>
    Private Function PrtDetail(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, _
                        ByVal LineCounter As Integer, _
                        ByVal StrCliID As String, _
                        ByVal SizeOnly As Boolean) As Single

        Dim row As DataRowView = TblCompressa.DefaultView(CurrRowDetail)
        Dim PrtHeight As Single = 0

        ' ripeto intestazione cliente ad ogni pagina
        If SizeOnly And StrCliID <> "" Then
            ' The customer header height is measured here during the sizing pass, so the caller
            ' can reserve room for it when the customer block is repeated on each page.
            PrtHeight = PrtCliente(e, PrtRect, LineCounter, CInt(StrCliID), SizeOnly)
        End If

        ' GetFitRows reports how many text lines the fit-checked field needs. The rectangle is
        ' only ever enlarged by this, never shrunk, so the row height is at least one wrapped line
        ' per reported row.
        Dim NbrLinesField As Integer = New Config.Printing().GetFitRows(e, FontStd, row, ChkFitFieldName, ChkFitFieldWidth, ChkFitFieldIdx, SizeOnly)
        If FontStd.GetHeight(e.Graphics) * NbrLinesField > PrtRect.Height Then PrtRect.Height = FontStd.GetHeight(e.Graphics) * NbrLinesField

        If Not SizeOnly Then

            ' The fixed column widths are scaled to the printable width. Columns with width 0 stay
            ' 0 and are skipped below.
            Dim FieldWidth() As Single = FitToWidth(ProdFieldWidth, PrtRect.Width)
            Dim FieldDesc() As String = ProdFieldDesc

            ' The column headings and their underline are drawn only for the first line of a page
            ' (LineCounter = 0).
            If LineCounter = 0 Then e.Graphics.DrawLine(PenStd, PrtRect.X, (PrtRect.Y + IntestazH), PrtRect.X + PrtRect.Width, PrtRect.Y + IntestazH)

            Dim i As Short, XPos As Single = 0
            If LineCounter = 0 Then
                For i = 0 To FieldWidth.Length - 1
                    ' XPos only advances for visible columns, so hidden columns take no heading
                    ' space.
                    If FieldWidth(i) > 0 Then
                        e.Graphics.DrawString(FieldDesc(i), FontIntestaz, Brushes.Black, New RectangleF(PrtRect.X + XPos, PrtRect.Y, FieldWidth(i), IntestazH), FormatCenter)
                        XPos += FieldWidth(i)
                    End If
                Next
            End If

            '------------------------------------------------------------------------
            PrtRect.Y = PrtRect.Y + IntestazH

            If StrCliID <> "" Then
                PrtHeight = PrtCliente(e, PrtRect, LineCounter, CInt(StrCliID), SizeOnly)
                PrtRect.Y = PrtRect.Y + PrtHeight
            End If
            '------------------------------------------------------------------------

            Dim FieldRect(FieldWidth.Length - 1) As RectangleF
            ' Each column rectangle starts where the previous one ends. For example, scaled widths
            ' 40, 0 and 60 starting at X 10 give X positions 10, 50 and 50, so a zero-width column
            ' takes no space. At least ten widths are needed, because indices 0 to 9 are used
            ' below.
            For i = 0 To FieldWidth.Length - 1
                FieldRect(i) = PrtRect
                FieldRect(i).Width = FieldWidth(i)
                If i > 0 Then FieldRect(i).X = FieldRect(i - 1).X + FieldRect(i - 1).Width
            Next

            Dim SeparatorArtMis As String = "/"
            ' Rows whose code control marks them as text-only clear bCodChk. For such rows the
            ' code, quantity, price, amount and note are not printed.
            Dim bCodChk As Boolean = Not New Config.CodControl(CStr(row.Item("CodControl"))).CodTesto

            ' Columns 0 and 1 hold the supplier's own model and size codes. They are printed when
            ' either supplier codes or all codes are selected.
            If RadioCodiceFor.Checked Or RadioCodiceAll.Checked Then

                If FieldRect(0).Width > 0 AndAlso row.Item("ForModID") IsNot DBNull.Value Then e.Graphics.DrawString(row.Item("ForModID").ToString, FontStd, Brushes.Black, FieldRect(0))
                If FieldRect(1).Width > 0 AndAlso row.Item("ForMisID") IsNot DBNull.Value Then e.Graphics.DrawString(row.Item("ForMisID").ToString, FontStd, Brushes.Black, FieldRect(1))

            End If

            If RadioCodiceProp.Checked Or RadioCodiceAll.Checked Then

                ' Builds the internal article code from the model, then adds the size and colour
                ' depending on VendPrtCodiceArt and the code flags. For example, with level 3 and
                ' both flags set, ModID A1, MisID 42 and ColID 7 give "A1/42/7". With level 1 only
                ' "A1" is printed.
                If FieldRect(2).Width > 0 AndAlso bCodChk AndAlso New Config.CodControl(CStr(row.Item("CodControl"))).ArtModello Then
                    Dim StrCodArt As String = CStr(row("ModID"))
                    If VendPrtCodiceArt > 1 AndAlso New Config.CodControl(CStr(row.Item("CodControl"))).ArtMisura Then StrCodArt += SeparatorArtMis & row("MisID")
                    If VendPrtCodiceArt > 2 AndAlso New Config.CodControl(CStr(row.Item("CodControl"))).ArtColore Then StrCodArt += SeparatorArtMis & row("ColID")
                    e.Graphics.DrawString(StrCodArt, FontStd, Brushes.Black, FieldRect(2))
                End If

            End If

            ' Columns 3 to 5 are the model, size and colour descriptions. Size and colour are
            ' printed only when the row's code control enables them.
            If FieldRect(3).Width > 0 Then e.Graphics.DrawString(row.Item("DescMod").ToString, FontStd, Brushes.Black, FieldRect(3))
            If FieldRect(4).Width > 0 AndAlso New Config.CodControl(CStr(row.Item("CodControl"))).ArtMisura Then e.Graphics.DrawString(row.Item("DescMis").ToString, FontStd, Brushes.Black, FieldRect(4))
            If FieldRect(5).Width > 0 AndAlso New Config.CodControl(CStr(row.Item("CodControl"))).ArtColore Then e.Graphics.DrawString(row.Item("DescCol").ToString, FontStd, Brushes.Black, FieldRect(5))

            ' quantità
            If FieldRect(6).Width > 0 AndAlso bCodChk AndAlso Not New Config.CodControl(CStr(row.Item("CodControl"))).CodNoQtyPrezzo _
            Then e.Graphics.DrawString(row.Item("Quantita").ToString, FontStd, Brushes.Black, FieldRect(6), FormatCenter)
            ' prezzo
            If FieldRect(7).Width > 0 AndAlso bCodChk AndAlso Not New Config.CodControl(CStr(row.Item("CodControl"))).CodNoQtyPrezzo _
            Then e.Graphics.DrawString(CDec(row.Item("Prezzo")).ToString(FormatPrezzi), FontStd, Brushes.Black, FieldRect(7), FormatRight)

            ' The amount is printed with the totals format. Quantity and price above are also
            ' suppressed for codes flagged CodNoQtyPrezzo, but the amount is not.
            If FieldRect(8).Width > 0 AndAlso bCodChk Then e.Graphics.DrawString(CDec(row.Item("Importo")).ToString(FormatTotali), FontStd, Brushes.Black, FieldRect(8), FormatRight)

            If FieldRect(9).Width > 0 AndAlso row.Item("Note") IsNot DBNull.Value Then
                If bCodChk Then e.Graphics.DrawString(CStr(row.Item("Note")) & "", FontStd, Brushes.Black, FieldRect(9))
            End If

        End If


        Return PrtRect.Height + PrtHeight
    End Function

    ''' <summary>
    ''' Prints the closing band: the first footer caption on the left and the grand total of Importo
    ''' over every row of the given view, right-aligned in bold. The sizing pass returns LineH as
    ''' the band height. The drawing pass returns PrtHeight, which is not assigned on that path.
    ''' </summary>
    Private Function PrtFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As RectangleF, _
                               ByVal TblCompressaView As DataView, _
                        ByVal SizeOnly As Boolean) As Single

        Dim PrtHeight As Single

        Dim PrtRectH As Single = LineH
        If SizeOnly Then
            PrtHeight = PrtRectH
        Else
            Dim TotQtaRighe As Single = 0
            Dim tot As Decimal
            ' Sums quantities and amounts across the whole view passed in, so the total follows
            ' the view's current filter rather than the rows printed on this page.
            For Each drV As DataRowView In TblCompressaView
                TotQtaRighe += CSng(drV("Quantita"))
                tot += drV("Importo")
            Next

            ' The currency sign is appended to the totals format string itself, so ToString both
            ' formats the number and adds the symbol.
            Dim TotDesc As String = FormatTotali & " €"
            PrtRectF.Y += FontStd.GetHeight(e.Graphics) / 2
            PrtRectF.Height = LineH / 2
            Dim FieldWidth() As Single = FitToWidth(ProdFieldWidth, PrtRectF.Width)
            Dim FieldRect(FieldWidth.Length - 1) As RectangleF
            Dim i As Short
            For i = 0 To FieldWidth.Length - 1
                FieldRect(i) = PrtRectF
                FieldRect(i).Width = FieldWidth(i)
                If i > 0 Then FieldRect(i).X = FieldRect(i - 1).X + FieldRect(i - 1).Width
            Next

            ' The text area is inset 16 units from the left, so the caption and the right-aligned
            ' total share one shortened rectangle.
            PrtRectF.X += 16
            PrtRectF.Width -= 16
            e.Graphics.DrawString(FootDesc(0), FontBold, Brushes.Black, PrtRectF)

            e.Graphics.DrawString(tot.ToString(TotDesc), FontBold, Brushes.Black, PrtRectF, FormatRight)

        End If
        Return PrtHeight
    End Function

    ''' <summary>
    ''' Draws a full-page background image at the page origin at its own pixel size. It tries a
    ''' language-specific file first and falls back to the generic one. Any load or draw failure
    ''' only shows a message, and the page keeps printing.
    ''' </summary>
    Private Sub PrtLogoDittaFullPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim BmpPath As String = PicturePath & "\Logo" & DittaKeyNbr & "\LogoPage" & CliForLingua & ".jpg"
        If Not File.Exists(BmpPath) Then
            BmpPath = PicturePath & "\Logo" & DittaKeyNbr & "\LogoPage.jpg"
        End If
        Try
            ' Image.FromFile keeps the file open until the image is disposed, so the image is
            ' released right after drawing.
            Dim BmpLogoCust As Image = Image.FromFile(BmpPath)
            e.Graphics.DrawImage(BmpLogoCust, New Rectangle(0, 0, BmpLogoCust.Width, BmpLogoCust.Height))
            BmpLogoCust.Dispose()
        Catch ex As Exception
            MsgBox("Seitenbild " & BmpPath & " nicht vorhanden!")
        End Try
    End Sub
    ''' <summary>
    ''' Draws the company logo inside LogoRect, reduced to fit but not centred, using the same
    ''' language-then-generic file lookup as the full-page image. The returned height is always 0.
    ''' </summary>
    Private Function PrtLogoDitta(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                  ByVal LogoRect As Rectangle) As Single
        Dim PrtHeight As Single = 0

        Dim BmpPathWS As String = PicturePath & "\Logo" & DittaKeyNbr & "\LogoWatersign.jpg"
        Dim ImgDim(1) As Single, FillRectLogo As Rectangle
        Dim BmpPath As String = PicturePath & "\Logo" & DittaKeyNbr & "\Logo" & CliForLingua & ".jpg"
        If Not File.Exists(BmpPath) Then
            BmpPath = PicturePath & "\Logo" & DittaKeyNbr & "\Logo.jpg"
        End If
        Try
            Dim BmpLogoCust As Image = Image.FromFile(BmpPath)
            ImgDim(0) = BmpLogoCust.Width
            ImgDim(1) = BmpLogoCust.Height
            ' ResizeLogo never enlarges the image. It only scales it down to fit the box while
            ' keeping its proportions.
            FillRectLogo = ResizeLogo(ImgDim, LogoRect, False)
            e.Graphics.DrawImage(BmpLogoCust, FillRectLogo)
            BmpLogoCust.Dispose()
        Catch ex As Exception
            MsgBox("Bilddatei " & BmpPath & " nicht mehr vorhanden!")
        End Try

        Return PrtHeight
    End Function

    ''' <summary>
    ''' Reserves the whole rectangle as the page-number band and prints the page label centred in
    ''' the bottom half line.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, _
                          ByVal SizeOnly As Boolean) As Single
        Dim PrtHeight As Single

        Dim PosYPieFoglio As Single = PrtRect.Y + PrtRect.Height - LineH / 2
        PrtHeight = PrtRect.Height

        ' qua incremento il num pagina
        If Not SizeOnly Then
            ' The page counter advances only when drawing, so a sizing pass never counts a page.
            ' Each drawing call adds one page.
            CurrPage += 1
            PrtRect.Height = PrtHeight
            e.Graphics.DrawString(Pagina & CurrPage.ToString, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PosYPieFoglio, PrtRect.Width, LineH / 2), FormatCenter)
        End If

        Return PrtHeight
    End Function

    ''' <summary>
    ''' Splits the rectangle into adjacent integer columns of the given widths. All columns share
    ''' the rectangle's top and height. CInt rounds each value to the nearest integer, so columns
    ''' can drift by a unit from the float layout.
    ''' </summary>
    Private Function GetLineRect(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As Rectangle()
        Dim LineColToPrt(LinePos.Length - 1) As Rectangle
        Dim i As Short

        For i = 0 To LinePos.Length - 1
            LineColToPrt(i) = New Rectangle(CInt(PrtRect.X), CInt(PrtRect.Y), CInt(PrtRect.Width), CInt(PrtRect.Height))
            LineColToPrt(i).Width = CInt(LinePos(i))
            If i > 0 Then LineColToPrt(i).X = LineColToPrt(i - 1).X + LineColToPrt(i - 1).Width
        Next
        Return LineColToPrt
    End Function

    ''' <summary>
    ''' Builds adjacent float column rectangles from the given widths. When NewRectHeight is 0 each
    ''' column is one font line high and shifted down half a line. Otherwise the given height is
    ''' used and the top is kept.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single, ByVal NewRectHeight As Single) As RectangleF()
        Dim LineColToPrt(LinePos.Length - 1) As RectangleF
        Dim i As Short

        For i = 0 To LinePos.Length - 1
            LineColToPrt(i) = PrtRect
            If NewRectHeight = 0 Then
                LineColToPrt(i).Y += FontStd.GetHeight(e.Graphics) / 2
                LineColToPrt(i).Height = FontStd.GetHeight(e.Graphics)
            Else
                LineColToPrt(i).Height = NewRectHeight
            End If
            LineColToPrt(i).Width = LinePos(i)
            If i > 0 Then LineColToPrt(i).X = LineColToPrt(i - 1).X + LineColToPrt(i - 1).Width
        Next
        Return LineColToPrt
    End Function

    ''' <summary>
    ''' Shortcut for the half-line-offset, single-font-line layout.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As RectangleF()
        Return GetLineRectF(e, PrtRect, LinePos, 0)
    End Function

    ''' <summary>
    ''' Scales the widths so that their sum equals RectWidth, keeping their proportions. The passed
    ''' array is changed in place and returned, so the caller's array, such as ProdFieldWidth, keeps
    ''' the scaled values. For example, 20, 30 and 50 scaled to a width of 500 become 100, 150 and
    ''' 250. A second call with the same width then has a ratio of 1.
    ''' </summary>
    Private Function FitToWidth(ByVal LinePos() As Single, ByVal RectWidth As Single) As Single()
        Dim ColWidth As Single = 0
        Dim i As Short
        For i = 0 To LinePos.Length - 1
            ColWidth += LinePos(i)
        Next
        Dim Ratio As Decimal = CDec(RectWidth / ColWidth)
        For i = 0 To LinePos.Length - 1
            LinePos(i) *= Ratio
        Next

        Return LinePos
    End Function

    ''' <summary>
    ''' Fits an image size into ChkRect in two steps. First it limits the height, then the width,
    ''' keeping the aspect ratio each time. For example, a 400x200 image in a 300x100 box becomes
    ''' 200x100. When centred it is placed 50 units in from the box's left edge.
    ''' </summary>
    Private Function ResizeLogo(ByVal SourceDim() As Single, ByVal ChkRect As Rectangle, ByVal Center As Boolean) As Rectangle
        Dim Resized As Rectangle
        Resized.Width = CInt(SourceDim(0))
        Resized.Height = CInt(SourceDim(1))

        If Resized.Height > ChkRect.Height Then
            Resized.Width = CInt(Resized.Width * ChkRect.Height / Resized.Height)
            Resized.Height = ChkRect.Height
        End If
        If Resized.Width > ChkRect.Width Then
            Resized.Height = CInt(Resized.Height * ChkRect.Width / Resized.Width)
            Resized.Width = ChkRect.Width
        End If

        If Center Then
            Resized.X = CInt(ChkRect.X + ((ChkRect.Width - Resized.Width) / 2))
            Resized.Y = CInt(ChkRect.Y + ((ChkRect.Height - Resized.Height) / 2))
        Else
            Resized.X = ChkRect.X
            Resized.Y = ChkRect.Y
        End If

        Return Resized
    End Function

    ''' <summary>
    ''' Whenever the selected order changes and the list is not empty, the detail view is rebuilt
    ''' for the current order.
    ''' </summary>
    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If bmTblMain.Count > 0 Then
            Dim rowToShow As DataRowView = CType(bmTblMain.Current, DataRowView)

            SetupOrdineToShow(rowToShow.Row)

        End If

    End Sub

    Private Sub RadioAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged

        If RadioAll.Checked Then
            ' An empty option filter shows every order. The supplier filter, if set, still applies
            ' through FilterChanged.
            OptionFilter = ""
            FilterChanged()
        End If

    End Sub

    Private Sub RadioInviati_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDaInviare.CheckedChanged
        If RadioDaInviare.Checked Then
            ' Shows only orders not yet sent.
            OptionFilter = "Inviato=False"
            FilterChanged()
        End If
    End Sub

    ''' <summary>
    ''' Asks for a supplier in a dialog and filters the orders by its ID. If no supplier is chosen
    ''' (ID 0 or less), the box is unchecked. That re-enters this handler, which clears ForFilter
    ''' before the outer FilterChanged runs again.
    ''' </summary>
    Private Sub CheckFornitore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckFornitore.CheckedChanged
        Dim ForID As Integer = 0
        If CheckFornitore.Checked Then
            Dim Qf As New CliForQuery.CliForQ1("Elriren") With {.CliForTyp = "Fornitori", .ChkLingua = True}
            Qf.ShowDialog()
            ForID = Qf.CliForID
            If ForID > 0 Then
                ForFilter = "ForID =" & ForID
            Else
                CheckFornitore.Checked = False
            End If
        Else
            ForFilter = ""
        End If
        FilterChanged()

    End Sub
    ''' <summary>
    ''' Combines the option filter and the supplier filter with AND. For example, "Inviato=False"
    ''' and "ForID =12" give "Inviato=False AND ForID =12". Either part alone is used as is. The
    ''' comparison with "" is a string comparison that is true for any non-empty value.
    ''' </summary>
    Private Sub FilterChanged()
        Dim filterFin As String = OptionFilter
        If ForFilter > "" Then
            If OptionFilter > "" Then filterFin += " AND "
            filterFin += ForFilter
        End If

        DataViewOrdiniFor.RowFilter = filterFin
    End Sub

    Private Sub RadioNoSortRighe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioNoSortRighe.CheckedChanged
        ' The row-sort handlers check that TblCompressa exists, because ViewFilterChanged uses it
        ' directly and these events can fire before any order is loaded.
        If RadioNoSortRighe.Checked Then
            RigheSort = ""
            If TblCompressa IsNot Nothing Then ViewFilterChanged()
        End If
    End Sub

    Private Sub RadioSortColore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSortColore.CheckedChanged

        If RadioSortColore.Checked Then
            RigheSort = "ColID, ModID, MisID"
            If TblCompressa IsNot Nothing Then ViewFilterChanged()
        End If
    End Sub

    Private Sub RadioSortGruppi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSortGruppi.CheckedChanged
        If RadioSortGruppi.Checked Then
            RigheSort = "ColID, Gruppo, ModID, MisID"
            If TblCompressa IsNot Nothing Then ViewFilterChanged()
        End If
    End Sub
    Private Sub RadioSortGruppoColore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSortGruppoColore.CheckedChanged
        If RadioSortGruppoColore.Checked Then
            RigheSort = "Gruppo, ColID, MisID, ModID"
            If TblCompressa IsNot Nothing Then ViewFilterChanged()
        End If
    End Sub

    ''' <summary>
    ''' Puts the customer sort first and the chosen row sort after it, with a comma only when both
    ''' are present. For example, CliSort "CliID" and RigheSort "ColID, ModID, MisID" give "CliID,
    ''' ColID, ModID, MisID".
    ''' </summary>
    Private Sub ViewFilterChanged()
        Dim tmp As String = ""
        If RigheSort <> "" And CliSort <> "" Then tmp = ", "
        TblCompressa.DefaultView.Sort = CliSort + tmp + RigheSort
    End Sub

    ''' <summary>
    ''' The grouped and per-customer options both rebuild the current order. A radio switch raises
    ''' CheckedChanged on both buttons, so the order is set up twice.
    ''' </summary>
    Private Sub RadioOrdForRaggrup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioOrdForRaggrup.CheckedChanged
        If bmTblMain IsNot Nothing AndAlso bmTblMain.Count > 0 Then
            Dim rowToShow As DataRowView = CType(bmTblMain.Current, DataRowView)

            SetupOrdineToShow(rowToShow.Row)

        End If
    End Sub

    Private Sub RadioOrdForPerCli_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioOrdForPerCli.CheckedChanged
        If bmTblMain IsNot Nothing AndAlso bmTblMain.Count > 0 Then
            Dim rowToShow As DataRowView = CType(bmTblMain.Current, DataRowView)

            SetupOrdineToShow(rowToShow.Row)

        End If
    End Sub

    Private Sub CheckMagazzino_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckMagazzino.CheckedChanged
        ' IsLoading stops the rebuild while the form is still loading its data.
        If Not IsLoading And bmTblMain.Count > 0 Then
            Dim rowToShow As DataRowView = CType(bmTblMain.Current, DataRowView)

            SetupOrdineToShow(rowToShow.Row)
        End If
    End Sub

    ''' <summary>
    ''' Locks the grids, options and print controls while a period is being entered. The OK button
    ''' unlocks them and reloads the data.
    ''' </summary>
    Private Sub butSetPeriodo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSetPeriodo.Click
        GroupSetPeriodo.Enabled = True
        GroupOptions.Enabled = False
        DataGridOrdiniFor.Enabled = False
        DataGridOrdiniForDetail.Enabled = False
        GroupStampa.Enabled = False
    End Sub

    Private Sub ButPeriodoOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButPeriodoOk.Click
        GroupSetPeriodo.Enabled = False
        GroupOptions.Enabled = True
        DataGridOrdiniFor.Enabled = True
        DataGridOrdiniForDetail.Enabled = True
        GroupStampa.Enabled = True
        LoadData()
    End Sub
    Private Sub butPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPreview.Click
        StampaOrdine("Preview")
    End Sub

    Private Sub butStampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butStampa.Click
        StampaOrdine("Print")
    End Sub

    Private Sub butPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPageSetup.Click
        ' Replaces the default page settings with the result of Config.Printing's page-setup
        ' routine.
        PrintDoc.DefaultPageSettings = New Config.Printing().BelvevikSetupPagina(PrintDoc.DefaultPageSettings)
    End Sub

    Private Sub butFontSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFontSetup.Click
        ' The dialog starts from the current font and colour. A cancel leaves both unchanged.
        FontDialog1.ShowColor = True
        FontDialog1.Font = FontStd
        FontDialog1.Color = BrushStd.Color

        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Fonts larger than 13 points are ignored, and so is the colour picked along with them.
        If FontDialog1.Font.Size <= 13.0F Then
            FontStd = FontDialog1.Font
            BrushStd.Color = FontDialog1.Color
        End If
    End Sub

    Private Sub butPDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPDF.Click
        CreaPDFAndMail()
    End Sub


    ' messaggio quando office non è installato o la versione non compitibile con le API
    Private Sub ErrMsgOfficeApplication(ByVal OfficeApp As String, ByVal ErrMsg As String)
        ' The message is in German when VarCulture is "Deu" and in Italian for any other value.
        Dim stmp As String = ""
        Select Case VarCulture
            Case "Deu"
                stmp = OfficeApp & " konnte nicht gestartet werden!" & vbCrLf _
                    & "Möglicherweise ist " & OfficeApp & " auf Ihrem Computer nicht installiert." & vbCrLf _
                    & "Wenn Sie " & OfficeApp & " installiert haben und trotzdem diese Meldung erhalten," & vbCrLf _
                    & "so übermitteln Sie folgende Fehlermeldung an den Dorribex Hersteller" & vbCrLf _
                    & "FehlerMeldung:" & vbCrLf & ErrMsg
            Case Else
                stmp = "Non é stato possibile eseguire " & OfficeApp & "!" & vbCrLf _
                    & "Probabilmente " & OfficeApp & " non è stato installato su questo computer." & vbCrLf _
                    & "Se " & OfficeApp & " è stato installato e nonostante ció appare questo messaggio," & vbCrLf _
                    & "comunicate il seguente messaggio al produttore Dorribex" & vbCrLf _
                    & "Messagio di errore:" & vbCrLf & ErrMsg
        End Select
        MessageBox.Show(stmp, "Check Office Application", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

    ''' <summary>
    ''' Prints or previews the orders selected in the main grid. DocsIdToPrint is rebuilt from
    ''' scratch on every call from column 0 of each selected row. Mode "Preview" opens a non-modal
    ''' preview and returns before the copy count and print dialog are handled. With nothing
    ''' selected, only a hint is shown.
    ''' </summary>
    Private Sub StampaOrdine(ByVal Mode As String)

        DocsIdToPrint.Clear()
        Dim RowO As Integer
        For RowO = 0 To bmTblMain.Count - 1
            ' il primo datagrid è quello principale perciò basta selezionare le righe del datagrid principale
            If DataGridOrdiniFor.IsSelected(RowO) Then DocsIdToPrint.Add(DataGridOrdiniFor.Item(RowO, 0))
        Next

        If DocsIdToPrint.Count > 0 Then
            If Mode = "Preview" Then
                Dim pdV As New PrintPreviewDialog
                pdV.Document = PrintDoc
                pdV.Size = New Point(768, 1024)
                pdV.Show()
                Exit Sub
            End If

            ' The copy count is set before the print dialog opens, and the dialog uses the
            ' document's own printer settings. Any change made in the dialog therefore applies
            ' directly to PrintDoc.
            PrintDoc.PrinterSettings.Copies = CShort(NumericNbrOfCopies.Value)

            Me.PrintDialog1.Document = Me.PrintDoc
            Me.PrintDialog1.PrinterSettings = Me.PrintDoc.PrinterSettings

            Dim dlgResult As DialogResult
            dlgResult = PrintDialog1.ShowDialog()
            If dlgResult = DialogResult.OK Then

                Dim PrtSet As New Config.Printing
                ' After confirmation the document is printed through Config.Printing, with the
                ' culture argument fixed to "Deu".
                PrtSet.PrintIncludeUnprintableBorders(PrintDoc, "Deu")

            End If

        Else
            MessageBox.Show("bitte ein oder mehere Dokumente wählen(klicke links auf den Dokumentkopf)", "Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Exports exactly one selected order to a PDF under PdfRootDirectory and optionally sends it
    ''' by e-mail. Zero or several selected orders only produce a message.
    ''' </summary>
    Private Sub CreaPDFAndMail()
        Dim ForID As Integer


        Cursor.Current = Cursors.WaitCursor

        Dim strMSg() As String = {"", "PDF Ausagbe"}

        DocsIdToPrint.Clear()
        Dim RowO As Integer
        For RowO = 0 To bmTblMain.Count - 1
            ' il primo datagrid è quello principale perciò basta selezionare le righe del datagrid principale
            If DataGridOrdiniFor.IsSelected(RowO) Then DocsIdToPrint.Add(DataGridOrdiniFor.Item(RowO, 0))
        Next

        If DocsIdToPrint.Count = 1 Then
            RowO = 0
            ' The selected ID is looked up by the primary key of the OrdiniFor table. If no row is
            ' found, the method stops with a message.
            drM = DsOrdiniFor1.OrdiniFor.Rows.Find(DocsIdToPrint(RowO))
            If drM Is Nothing Then
                MsgBox("Assertion failed: DocsIdToPrint returns an invalid OrdiniFor row!")
                Exit Sub
            End If
            ForID = CInt(drM.Item("ForID"))

            Dim ForNome As String
            Dim eMailFor As String = ""
            Dim Intestazione As String
            ' reload Fornitore temp table each time
            SqlSelectCommand3.Parameters(0).Value = ForID
            DsOrdiniFor1.Fornitori.Clear()
            daFornitori.Fill(DsOrdiniFor1.Fornitori)
            drFor = DsOrdiniFor1.Fornitori.Rows(0)
            If drFor("Intestazione") IsNot DBNull.Value Then Intestazione = CStr(drFor("Intestazione"))
            ForNome = CStr(drFor("RagioneSoc"))
            CliForLingua = CStr(drFor("Lingua"))
            If drFor("EmailDitta") IsNot DBNull.Value AndAlso CStr(drFor("EmailDitta")) <> "" Then eMailFor = CStr(drFor("EmailDitta"))

            Dim CauPartiID As String = "ORDFOR"
            Dim DocID As Integer = CInt(drM.Item("ID"))
            Dim DataDoc As Date = drM.Item("Data")
            Dim NumDoc As String = ""
            If drM.Item("Numero") IsNot DBNull.Value Then NumDoc = drM.Item("Numero")
            Dim dbFolder As String = ""
            Dim strSubj As String = ""
            Dim Causale As String = ""
            Dim strNumDoc As String = CStr(DocID)
            Dim NumDocLglRighe() As String = {Causale, ""}
            ' The order number is used in the file name when present; otherwise the record ID is
            ' used.
            If NumDoc <> "" Then strNumDoc = NumDoc

            ' Italian and German have their own captions and suffixes. Every other language uses
            ' the English ones.
            Select Case CliForLingua
                Case "Ita"
                    NumDocLglRighe(0) = "OrdineFor"
                    strSubj = "Ordine fornitore del " & DataDoc.ToShortDateString()
                    NumDocLglRighe(1) = "_NF"
                Case "Deu"
                    NumDocLglRighe(0) = "Lieferantenbestellung"
                    strSubj = "Lieferantenbestellung vom " & DataDoc.ToShortDateString()
                    NumDocLglRighe(1) = "_LN"
                Case Else
                    NumDocLglRighe(0) = "OrderSupp"
                    strSubj = "Supplier order at " & DataDoc.ToShortDateString()
                    NumDocLglRighe(1) = "_SN"
            End Select


            ' The folder name follows the program's culture, not the supplier's language.
            Select Case VarCulture
                Case "Ita"
                    dbFolder = "PDF_ordini_fornitori"
                Case Else
                    dbFolder = "PDF_Lief_Bestellungen"
            End Select

            Dim relPDFPath As String = ""
            ' The date part is year-month-day without zero padding. For example, Italian order ID
            ' 57 with no number for supplier 12 is named
            ' "OrdineFor_<year>-<month>-<day>_#57_NF12.pdf".
            relPDFPath = DataDoc.Year.ToString & "-" & DataDoc.Month.ToString & "-" & DataDoc.Day.ToString
            Dim sFileName As String = NumDocLglRighe(0) & "_" & relPDFPath & "_#" & strNumDoc & NumDocLglRighe(1) & ForID & ".pdf"
            Dim ArrPDFPath() As String = {PdfRootDirectory & "\" & dbFolder, sFileName}
            Dim pathFileName As String = IO.Path.Combine(PdfRootDirectory & "\" & dbFolder, sFileName)
            Dim di As IO.DirectoryInfo

            ' Creates the target folder on first use so that the XML save and the PDF writing have
            ' a place to write.
            If Not IO.Directory.Exists(ArrPDFPath(0)) Then
                di = System.IO.Directory.CreateDirectory(ArrPDFPath(0))
            End If

            CreaSalvaXML(ArrPDFPath)

            Dim PdfOk As Boolean
            ' StampaPDF reports success. The e-mail step and the confirmation message run only for
            ' a PDF that was actually written.
            PdfOk = StampaPDF(pathFileName, PrintDoc)
            If PdfOk Then
                ' dopo aver creato il PDF lo invio per e-mail
                If IsPdfEmailActive Then
                    ' The mail form is opened only for a supplier with a non-empty company e-mail.
                    ' It gets the document kind, ID, supplier and full file path so it can attach
                    ' the PDF.
                    If eMailFor <> "" Then
                        Dim frmMsg As New EmailPdfDoc.EmailTextForm("Elriren")
                        frmMsg.CauPartiID = CauPartiID
                        frmMsg.DocID = DocID
                        frmMsg.CliForTable = "Fornitori"
                        frmMsg.CliForID = ForID
                        frmMsg.Subject = strSubj
                        frmMsg.PdfFileName = ArrPDFPath(1)
                        frmMsg.PdfFilePath = ArrPDFPath(0) & "\" & ArrPDFPath(1)

                        frmMsg.ShowDialog()

                    Else
                        strMSg(0) = ForNome & ": ungültige oder fehlende Emailadresse!"
                        MessageBox.Show(strMSg(0), strMSg(1), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    End If

                Else
                    ' When e-mail sending is off, the user is only told where the file was saved.
                    strMSg(0) = ArrPDFPath(1) & " in " & ArrPDFPath(0) & " gespeichert!"
                    MessageBox.Show(strMSg(0), strMSg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Else
            strMSg(0) = "es wurde mehr als ein  Dokument gewählt! (wähle nur einen)"
            ' Distinguishes the two failure cases: nothing selected, or more than one order
            ' selected.
            If DocsIdToPrint.Count = 0 Then strMSg(0) = "bitte ein Dokument wählen(klicke links auf den Dokumentkopf)"
            MessageBox.Show(strMSg(0), strMSg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


#End Region


End Class
