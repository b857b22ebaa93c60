' Renders the price table held in TblPrezzi in two ways: page by page onto a print event, and
' whole into a 300 dpi bitmap. Printing runs through PrtDetailAllModelli, which keeps its place
' between page events in the CurrRow and CurrImage fields, so it must be called once per page
' until CurrRow reaches the row count. Both renderers take column ordinals and widths from
' SetTabColW, header height from SetRigaIntestazLines and fonts from SetPrtFont. The check boxes
' for three-language descriptions and columns switch the header layout and set the Is3LangDesc and
' Is3LangCol fields. BitmapHeader and BitmapFoto supply images loaded from disk or taken from the
' picture box.
Imports System.Globalization

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

#Region "Variables declarations"

    'Provider locale, match lingua Immagine

    'Keys di WEBSTE

    'Dati modello selezionato

    'Gestione stampa tabella prezzi

    'Gestione stampa immagine

#End Region

#Region "Print methods"
    ''' <summary>
    ''' Draws at most one image, then as many TblPrezzi rows as fit in Bounds, starting from
    ''' CurrRow, and moves CurrRow past the rows drawn so the next page continues from there. A
    ''' FontP of DBNull falls back to SelListinoFont. The return value is always Bounds.Height + 1,
    ''' whatever was drawn.
    ''' </summary>
    Private Function PrtDetailAllModelli(ByVal e As Drawing.Printing.PrintPageEventArgs,
                                ByVal Bounds As System.Drawing.RectangleF,
                                ByVal ChkImage As Image,
                                ByVal FontP As Object,
                                ByVal HashDetOption As Hashtable) As Single


        Dim x As Single = Bounds.X
        Dim Y As Single = Bounds.Y
        ' PwHeight starts as the full height and is reduced by the image, title and header heights
        ' before rows are counted.
        Dim PwHeight As Single = Bounds.Height

        ' Rect2Red holds a left edge twice: first for the centred image, later for the centred
        ' table.
        Dim Rect2Red As Single

        Dim DestW As Integer = 0
        Dim DestH As Integer = 0
        Dim RectSource As Rectangle

        ' Outlines the printable bounds in blue when the border check box is on.
        If CheckBordi.Checked Then e.Graphics.DrawRectangle(New Pen(Brushes.Blue), Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height)
        If FontP Is DBNull.Value Then FontP = SelListinoFont

        ' CurrImage is cleared once the image is drawn and set again when the last table row has
        ' been placed, so the image is drawn at the top of the next block printed after a complete
        ' table.
        If CurrImage AndAlso ChkImage IsNot Nothing Then

            DestH = CType(ChkImage.Height * Zoom, Integer)
            DestW = CType(ChkImage.Width * Zoom, Integer)

            ' The size is first scaled by Zoom, then shrunk only if it overflows the bounds,
            ' keeping the aspect ratio. Example: a 1000x500 image with Zoom 1 in 800x600 bounds
            ' gives ZoomFactor = min(600/500, 800/1000) = 0.8, so it is drawn at 800x400. Smaller
            ' images are never enlarged.
            Dim ZoomFactor As Single = Math.Min(CType(Bounds.Height / DestH, Single), CType(Bounds.Width / DestW, Single))
            If DestW > Bounds.Width Or DestH > Bounds.Height Then
                DestH = CType(DestH * ZoomFactor, Integer)
                DestW = CType(DestW * ZoomFactor, Integer)
            End If

            ' Centres the image horizontally; a negative offset is possible only if the image is
            ' still wider than the bounds.
            Rect2Red = CType(x + (Bounds.Width - DestW) / 2, Single)


            RectSource = New Rectangle(0, 0, ChkImage.Width, ChkImage.Height)
            Dim Rect2 As New Rectangle(CType(Rect2Red, Integer), CType(Y, Integer), DestW, DestH)

            e.Graphics.DrawImage(ChkImage, Rect2, RectSource, GraphicsUnit.Pixel)
            ' Content below the image starts after its scaled height plus the InterlineY gap.
            Y += DestH + InterlineY
            CurrImage = False
        End If


        Dim FontStd As System.Drawing.Font
        Dim FontHeader As System.Drawing.Font
        ' Items 1 and 2 of what SetPrtFont returns are used as the body font and the title font.
        With SetPrtFont(FontP)
            FontStd = CType(.Item(1), System.Drawing.Font)
            FontHeader = CType(.Item(2), System.Drawing.Font)
        End With
        ' RowSingleHeight is the row pitch: the font height rounded to an integer plus 2 units of
        ' padding. The unrounded RowHeight is the base unit that SetTabColW multiplies into column
        ' widths.
        Dim RowSingleHeight As Integer = CType(FontStd.GetHeight(e.Graphics), Integer) + 2
        Dim RowHeight As Single = FontStd.GetHeight(e.Graphics)
        Dim WTot As Single = 0

        Dim ArrCol As New ArrayList
        Dim ArrColInt() As Integer

        ' Each entry is an Integer pair: the column ordinal in TblPrezzi and its width.
        ArrCol = SetTabColW(RowHeight, HashDetOption)

        For i As Integer = 0 To ArrCol.Count - 1
            ArrColInt = CType(ArrCol(i), Integer())
            WTot += ArrColInt(1)
        Next

        ' Centres the table. Math.Max keeps the table at the left edge rather than a negative
        ' offset when it is wider than the bounds.
        Rect2Red = CType(x + Math.Max(0, (Bounds.Width - WTot) / 2), Single)

        Dim MaxLine As Integer
        ' The number of text lines the column headers need, at least 1.
        MaxLine = SetRigaIntestazLines(e.Graphics, ArrCol, FontStd)

        'INTESTAZIONE + DETTAGLIO
        Is3LangDesc = False
        Dim DescLineN As Integer = 0
        Dim HDescLangQ As Single = 0
        ' Three-language descriptions add two lines under the title for the extra languages;
        ' HDescLangQ is their height.
        If Check3LangDesc.Checked Then
            DescLineN = 2
            HDescLangQ = FontStd.GetHeight(e.Graphics) * DescLineN
            Is3LangDesc = True
        End If

        ' TotLineN counts every header line between the title row and the first data row.
        Dim TotLineN As Integer = MaxLine + DescLineN
        Dim HImg As Integer = 0
        If DestH > 0 Then
            'Ricavo l'altezza stampata
            HImg = DestH + InterlineY
        End If
        'Print rectangle Height = Pagine heigth - altezza stampata per immagine - RowSingleHeight * (test transaction + linee intestazioni)
        PwHeight -= HImg + RowSingleHeight * (TotLineN + 1)

        ' Example: Bounds.Height 1000, image 300 plus InterlineY 10, RowSingleHeight 20 and
        ' TotLineN 3 leave 1000 - 310 - 20 * 4 = 610, so MaxRows = floor(610 / 20) = 30.
        Dim TotalHeight As Single = Math.Max(0, PwHeight)


        ' When not even one row plus the gap fits, no table part is drawn and CurrRow is left
        ' unchanged, so the next page starts with the same rows.
        If TotalHeight > RowSingleHeight + InterlineY Then
            Dim MaxRows As Integer = CType(Math.Floor(TotalHeight / RowSingleHeight), Integer)

            Dim FirstRow As Integer = CurrRow
            ' LastRow is exclusive; reaching the row count means every remaining row fits on this
            ' page.
            Dim LastRow As Integer = Math.Min(TblPrezzi.Rows.Count, CurrRow + MaxRows)
            If LastRow = TblPrezzi.Rows.Count Then
                CurrImage = True
            End If

            Dim x2 As Single = Rect2Red
            ' Column header cells sit below the title row and any extra description lines.
            For i As Integer = 0 To ArrCol.Count - 1
                ArrColInt = CType(ArrCol(i), Integer())
                Dim StrFormat As New StringFormat
                Dim RectCol As RectangleF
                ' With one caption per language, each cell is one font line high and moves down
                ' for each language. Otherwise one cell spans all header lines.
                If Is3LangCol Then
                    RectCol = New RectangleF(x2, Y + RowSingleHeight + HDescLangQ, ArrColInt(1), FontStd.GetHeight(e.Graphics))
                Else
                    RectCol = New RectangleF(x2, Y + RowSingleHeight + HDescLangQ, ArrColInt(1), (RowSingleHeight * TotLineN) - HDescLangQ)
                End If

                x2 += ArrColInt(1)
                ' The first two columns hold text and are left aligned; all later ones are prices
                ' and are right aligned.
                If i > 1 Then
                    StrFormat.Alignment = StringAlignment.Far
                Else
                    StrFormat.Alignment = StringAlignment.Near
                End If

                If Is3LangCol Then
                    ' A caption holds one text per language, separated by "|".
                    Dim ArrLang() As String = TblPrezzi.Columns(ArrColInt(0)).Caption.Split("|"c)
                    For k As Integer = 0 To ArrLang.Length - 1
                        ' The fill is repeated for each language line because the cell rectangle
                        ' moves down each time.
                        Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                            e.Graphics.FillRectangle(DescBrush, RectCol)
                        End Using
                        e.Graphics.DrawString(ArrLang(k), FontStd, Brushes.Black, RectCol, StrFormat)
                        RectCol.Y += FontStd.GetHeight(e.Graphics)
                    Next
                Else
                    Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                        e.Graphics.FillRectangle(DescBrush, RectCol)
                    End Using
                    e.Graphics.DrawString(TblPrezzi.Columns(ArrColInt(0)).Caption, FontStd, Brushes.Black, RectCol, StrFormat)
                End If
            Next

            Dim StrFormatMod As New StringFormat
            StrFormatMod.Alignment = StringAlignment.Center
            ' RectHeader covers the title row plus the extra description lines. RectMis is one row
            ' high and is moved down for each language line.
            Dim RectHeader As RectangleF = New RectangleF(Rect2Red, Y, WTot, (RowSingleHeight + HDescLangQ))
            Dim RectMis As RectangleF = New RectangleF(Rect2Red, Y, WTot, RowSingleHeight)

            Using HeaderBrush As New SolidBrush(txbColorTabPrezziHeader.BackColor)
                e.Graphics.FillRectangle(HeaderBrush, RectHeader)
            End Using
            ' The three-language title reads GruppoAdd items 0 to 2, so it needs at least three
            ' entries; otherwise the single Gruppo title is drawn.
            If Is3LangDesc = True And TblPInfo.GruppoAdd IsNot Nothing Then
                e.Graphics.DrawString(TblPInfo.GruppoAdd(0) & " - " & TblPInfo.MisDesc, FontHeader, Brushes.White, RectMis, StrFormatMod)
                RectMis.Y += FontHeader.GetHeight(e.Graphics)
                e.Graphics.DrawString(TblPInfo.GruppoAdd(1) & " - " & TblPInfo.MisDesc, FontHeader, Brushes.White, RectMis, StrFormatMod)
                RectMis.Y += FontHeader.GetHeight(e.Graphics)
                e.Graphics.DrawString(TblPInfo.GruppoAdd(2) & " - " & TblPInfo.MisDesc, FontHeader, Brushes.White, RectMis, StrFormatMod)
            Else
                e.Graphics.DrawString(TblPInfo.Gruppo & " - " & TblPInfo.MisDesc, FontHeader, Brushes.White, RectMis, StrFormatMod)
            End If

            ' CurrRow is advanced before the rows are drawn; the loop below uses the FirstRow
            ' copy.
            CurrRow = LastRow
            For r As Integer = 0 To LastRow - FirstRow - 1
                x2 = Rect2Red
                For i As Integer = 0 To ArrCol.Count - 1
                    ArrColInt = CType(ArrCol(i), Integer())
                    ' The top of data row r is below the title row and the TotLineN header lines.
                    ' HDescLangQ is not added separately because TotLineN already includes the
                    ' description lines.
                    Dim RowRect2 As New RectangleF(x2, CType(Y + RowSingleHeight * (1 + TotLineN + r), Single), CType(ArrColInt(1), Single), RowSingleHeight)
                    x2 += ArrColInt(1)
                    Dim StrVal As String = ""
                    'formatto il dato per la stampa
                    Dim StrFormat As New StringFormat()
                    If i > 1 Then
                        ' Price cells stay blank for DBNull or zero. Other values are formatted
                        ' with FormatPrezziTot in LocCultureInfo.
                        If TblPrezzi.Rows(r + FirstRow)(ArrColInt(0)) IsNot System.DBNull.Value AndAlso CDec(TblPrezzi.Rows(r + FirstRow)(ArrColInt(0))) <> 0 Then
                            StrVal = CDec(TblPrezzi.Rows(r + FirstRow)(ArrColInt(0))).ToString(FormatPrezziTot, LocCultureInfo)
                            StrFormat.Alignment = StringAlignment.Far
                        End If
                    Else
                        StrVal = TblPrezzi.Rows(r + FirstRow)(ArrColInt(0)).ToString
                        StrFormat.Alignment = StringAlignment.Near
                    End If
                    e.Graphics.DrawString(StrVal, FontStd, Brushes.Black, RowRect2, StrFormat)

                Next
            Next

            Dim MyPen As New Pen(Color.Black, 1)
            ' Draws one line under the header and one under each data row, so the count is one
            ' more than the rows drawn.
            For ir As Integer = 1 To LastRow - FirstRow + 1

                e.Graphics.DrawLine(MyPen, Rect2Red, CType(Y + (ir + TotLineN) * RowSingleHeight, Single), Rect2Red + WTot, CType(Y + (ir + TotLineN) * RowSingleHeight, Single))
            Next
            x2 = Rect2Red
            ' Draws a vertical line at the right edge of each column, from below the title down to
            ' the last row.
            For i As Integer = 0 To ArrCol.Count - 1

                ArrColInt = CType(ArrCol(i), Integer())
                x2 += ArrColInt(1)
                e.Graphics.DrawLine(MyPen, x2, CType(Y + RowSingleHeight + HDescLangQ, Single), x2, Y + RowSingleHeight * (LastRow - FirstRow + 1 + TotLineN))
            Next
            ' HTot spans the title, header lines and rows drawn. It is framed with a 6-unit pen.
            Dim HTot As Integer = RowSingleHeight * (LastRow - FirstRow + TotLineN + 1)
            Dim RedPen As New Pen(Color.Black, 6)
            e.Graphics.DrawRectangle(RedPen, Rect2Red, Y, WTot, HTot)
            MyPen.Dispose()
            RedPen.Dispose()

        End If

        Return Bounds.Height + 1
    End Function

    ''' <summary>
    ''' Loads StandardHeader.jpg from the Pricelist folder for DittaKeyNbr under PicturePath. On any
    ''' exception it reports the missing file through MsgPicFileNotFound and returns Nothing.
    ''' Image.FromFile keeps the file open until the returned bitmap is disposed.
    ''' </summary>
    Private Function BitmapHeader() As System.Drawing.Bitmap

        Dim FileNameReport As String

        FileNameReport = "StandardHeader.jpg"

        Try
            'Read Picture Information (Size & Resolution)
            Dim ChkImage As Bitmap = CType(Image.FromFile(String.Concat(PicturePath, "\Pricelist", DittaKeyNbr, "\", FileNameReport)), Bitmap)
            Dim sngW As Single = ChkImage.Width
            Dim sngH As Single = ChkImage.Height
            Return ChkImage
        Catch ex As Exception
            MsgPicFileNotFound(BelvevikMsg.NoHeaderImage, FileNameReport)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the picture box image as it is when Zoom is 1. Otherwise it returns a copy from
    ''' ResizePicture at height Height * Zoom. canDispose is set to False in both cases.
    ''' </summary>
    Private Function BitmapFoto(ByRef canDispose As Boolean) As System.Drawing.Bitmap
        Dim BmpFoto As Bitmap = Nothing
        BmpFoto = CType(pibFoto.Image, Bitmap)
        canDispose = False
        If BmpFoto IsNot Nothing Then
            If Zoom <> 1 Then
                Dim prnPict As New Config.Printing
                BmpFoto = prnPict.ResizePicture(BmpFoto, CType(BmpFoto.Height * Zoom, Integer), False, True)
            End If
        End If
        Return BmpFoto
    End Function

    ''' <summary>
    ''' Builds the {ordinal, width} pairs in TblPrezzi column order, with each width a multiple of
    ''' CharHeight. A HashDetOption entry that is present and non-zero adds extra width to its
    ''' column kind; a missing table or key keeps the default.
    ''' </summary>
    Private Function SetTabColW(ByVal CharHeight As Single,
                                ByVal HashDetOption As Hashtable) As ArrayList

        Dim ArrCol As New ArrayList

        ' For all models: ModID is 4.5, Desc is 12.5 and each price column (ordinal above 4) is
        ' 5.5 times CharHeight. With CharHeight 20 that gives 90, 250 and 110 per price.
        If TblPInfo.AllModelli Then

            'Column List
            For Each Col As DataColumn In TblPrezzi.Columns

                'Dato intero
                Dim ArrColInt(1) As Integer

                If Col.ColumnName = "ModID" Then
                    ArrColInt(0) = Col.Ordinal
                    ArrColInt(1) = CType(CharHeight * 4.5, Integer)
                    If HashDetOption IsNot Nothing AndAlso HashDetOption("ColModW") IsNot Nothing AndAlso HashDetOption("ColModW") <> 0 Then ArrColInt(1) += HashDetOption("ColModW")
                    ArrCol.Add(ArrColInt)
                End If

                If Col.ColumnName = "Desc" Then
                    ArrColInt(0) = Col.Ordinal
                    ArrColInt(1) = CType(CharHeight * 12.5, Integer)
                    If HashDetOption IsNot Nothing AndAlso HashDetOption("ColDescW") IsNot Nothing AndAlso HashDetOption("ColDescW") <> 0 Then ArrColInt(1) += HashDetOption("ColDescW")
                    ArrCol.Add(ArrColInt)
                End If

                If Col.Ordinal > 4 Then
                    ArrColInt(0) = Col.Ordinal
                    ArrColInt(1) = CType(CharHeight * 5.5, Integer)
                    If HashDetOption IsNot Nothing AndAlso HashDetOption("ColPriceW") IsNot Nothing AndAlso HashDetOption("ColPriceW") <> 0 Then ArrColInt(1) += HashDetOption("ColPriceW")
                    ArrCol.Add(ArrColInt)
                End If

            Next
        Else

            'Column List
            For Each Col As DataColumn In TblPrezzi.Columns
                'Dato intero
                Dim ArrColInt(1) As Integer

                If Col.ColumnName = "DescMis" Then

                    ArrColInt(0) = Col.Ordinal
                    ' Six columns leave one price column at ordinal 5, so both widths are scaled
                    ' by 1.5. With CharHeight 20, DescMis becomes 114 instead of 76 and the price
                    ' 165 instead of 110.
                    If TblPrezzi.Columns.Count = 6 Then
                        ArrColInt(1) = CType(CharHeight * 3.8 * 1.5, Integer)
                    Else
                        ArrColInt(1) = CType(CharHeight * 3.8, Integer)
                    End If

                    If HashDetOption IsNot Nothing AndAlso HashDetOption("ColSizeW") IsNot Nothing AndAlso HashDetOption("ColSizeW") <> 0 Then ArrColInt(1) += HashDetOption("ColSizeW")
                    ArrCol.Add(ArrColInt)
                End If

                If Col.Ordinal > 4 Then
                    ArrColInt(0) = Col.Ordinal
                    If TblPrezzi.Columns.Count = 6 Then
                        ArrColInt(1) = CType(CharHeight * 5.5 * 1.5, Integer)
                    Else
                        ArrColInt(1) = CType(CharHeight * 5.5, Integer)
                    End If
                    If HashDetOption IsNot Nothing AndAlso HashDetOption("ColPriceW") IsNot Nothing AndAlso HashDetOption("ColPriceW") <> 0 Then ArrColInt(1) += HashDetOption("ColPriceW")
                    ArrCol.Add(ArrColInt)
                End If

            Next
        End If

        Return ArrCol

    End Function

    ''' <summary>
    ''' Returns how many lines the tallest column caption needs when wrapped word by word into its
    ''' column width. It returns 3 when captions are per language, and never less than 1.
    ''' </summary>
    Private Function SetRigaIntestazLines(ByVal eg As Graphics,
                                          ByVal ArrCol As ArrayList,
                                          ByVal FontStd As Font) As Integer

        Dim MaxLine As Integer = 0

        If Check3LangCol.Checked Then
            Dim NumLang As Integer = 3
            MaxLine = NumLang
        Else
            'Dati Generazione intestazione del Listino
            Dim ArrColInt(1) As Integer

            ' Greedy wrap: a word that would push the measured line past the column width starts a
            ' new line. A single word wider than the column still takes one line and is not split.
            For i As Integer = 0 To ArrCol.Count - 1
                ArrColInt = CType(ArrCol(i), Integer())
                Dim strout As String = TblPrezzi.Columns(ArrColInt(0)).Caption
                Dim WordInCel() As String
                Dim Riga As String
                Dim WidthCol As Integer
                WordInCel = TblPrezzi.Columns(ArrColInt(0)).Caption.Trim.Split(" "c)
                Dim RowTot As String
                RowTot = ""
                WidthCol = ArrColInt(1)
                Dim RowN As Integer = 1

                For iRow As Integer = 0 To WordInCel.Length - 1
                    ' Empty items produced by consecutive spaces keep the spacing by adding a
                    ' space to the current line.
                    If WordInCel(iRow) > "" Then
                        Riga = RowTot & WordInCel(iRow) & " "
                        If eg.MeasureString(Riga, FontStd).Width > WidthCol Then
                            RowTot = WordInCel(iRow) & " "
                            RowN += 1
                            ' MaxLine changes only when a wrap occurs, so captions that all fit on
                            ' one line leave it at 0 and the final Math.Max returns 1.
                            If RowN > MaxLine Then MaxLine = RowN
                        Else
                            RowTot &= WordInCel(iRow) & " "
                        End If
                    Else
                        RowTot &= " "
                    End If
                Next
            Next
        End If

        Return Math.Max(1, MaxLine)

    End Function

    ''' <summary>
    ''' Renders every row of TblPrezzi into a new bitmap and returns it, or Nothing when the table
    ''' has no rows. The caller owns the returned bitmap. It also sets the Is3LangDesc and
    ''' Is3LangCol fields that PrtDetailAllModelli reads.
    ''' </summary>
    Private Function BitmapTabPrezzi(ByVal FontP As String, ByVal HashDetOption As Hashtable) As System.Drawing.Bitmap

        Dim BmpImage As System.Drawing.Bitmap = Nothing

        If TblPrezzi.Rows.Count > 0 Then

            Dim DestW As Integer = 100
            Dim DestH As Integer = 100

            ' A 100x100 scratch bitmap only supplies a Graphics for measuring. The real bitmap is
            ' created once the table size is known.
            BmpImage = New Bitmap(DestW, DestH)
            BmpImage.SetResolution(300, 300)
            Dim Gr1 As Graphics = Graphics.FromImage(BmpImage)
            ' At 300 dpi the Document unit (1/300 inch) equals one pixel, so measured font heights
            ' and widths are pixel sizes of the bitmap.
            Gr1.PageUnit = GraphicsUnit.Document

            Dim FontStd As System.Drawing.Font
            Dim FontHeader As System.Drawing.Font
            With SetPrtFont(FontP)
                FontStd = CType(.Item(1), System.Drawing.Font)
                FontHeader = CType(.Item(2), System.Drawing.Font)
            End With

            Dim RowSingleHeight As Integer = CType(FontStd.GetHeight(Gr1), Integer) + 2
            Dim WTot As Single = 0
            Dim HTot As Single = 0
            Dim RowHeight As Single = FontStd.GetHeight(Gr1)

            'INTESTAZIONE + DETTAGLIO
            Is3LangDesc = False
            Dim DescLineN As Integer = 0
            Dim HDescLangQ As Single = 0
            If Check3LangDesc.Checked Then
                DescLineN = 2
                ' Unlike the print path, the description height here is built from the rounded
                ' font height.
                HDescLangQ = CType(FontStd.GetHeight(Gr1), Integer) * DescLineN
                Is3LangDesc = True
            End If

            Is3LangCol = False
            If Check3LangCol.Checked Then
                Is3LangCol = True
            End If

            If TblPInfo.AllModelli Then

                Dim ArrCol As New ArrayList
                Dim ArrColInt() As Integer

                ArrCol = SetTabColW(RowHeight, HashDetOption)

                For i As Integer = 0 To ArrCol.Count - 1
                    ArrColInt = CType(ArrCol(i), Integer())
                    WTot += ArrColInt(1)
                Next

                Dim MaxLine As Integer
                MaxLine = SetRigaIntestazLines(Gr1, ArrCol, FontStd)

                ' Rows plus one title row plus the header lines. Example: 10 rows, MaxLine 2 and
                ' RowSingleHeight 40 give 13 * 40 = 520. In this branch the description lines are
                ' not added.
                HTot = CType((TblPrezzi.Rows.Count + 1 + MaxLine) * RowSingleHeight, Integer)

                DestW = CType(WTot, Integer)
                DestH = CType(HTot, Integer)

                ' Replaces the scratch surface with one of the computed size, again at 300 dpi in
                ' Document units.
                Gr1.Dispose()
                BmpImage.Dispose()
                BmpImage = New Bitmap(DestW, DestH)
                BmpImage.SetResolution(300, 300)
                Gr1 = Graphics.FromImage(BmpImage)
                Gr1.PageUnit = GraphicsUnit.Document

                ' A new bitmap starts transparent, so the whole area is painted white first.
                Gr1.FillRectangle(Brushes.White, New Rectangle(0, 0, DestW, DestH))

                Dim MaxLine2 As Integer = Math.Max(1, MaxLine)
                Dim x As Single = 0
                Dim y As Single = 0
                Dim x2 As Single = x

                ' In this branch each caption is drawn as one string over all header lines, even
                ' when per-language captions are on.
                For i As Integer = 0 To ArrCol.Count - 1
                    ArrColInt = CType(ArrCol(i), Integer())
                    Dim StrFormat As New StringFormat
                    Dim RectCol As New RectangleF(x, CType(y + RowSingleHeight, Single), CType(ArrColInt(1), Single), CType(RowSingleHeight * MaxLine2, Single))
                    x += ArrColInt(1)
                    If i > 1 Then
                        StrFormat.Alignment = StringAlignment.Far
                    Else
                        StrFormat.Alignment = StringAlignment.Near
                    End If
                    Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                        Gr1.FillRectangle(DescBrush, RectCol)
                    End Using
                    Gr1.DrawString(TblPrezzi.Columns(ArrColInt(0)).Caption, FontStd, Brushes.Black, RectCol, StrFormat)
                Next

                Dim StrFormatMod As New StringFormat
                StrFormatMod.Alignment = StringAlignment.Center
                ' x2 keeps the table's left edge (0) while x walks across the columns.
                Dim RectHeader As New RectangleF(x2, y, WTot, CType(RowSingleHeight, Single))
                Using HeaderBrush As New SolidBrush(txbColorTabPrezziHeader.BackColor)
                    Gr1.FillRectangle(HeaderBrush, RectHeader)
                End Using
                Gr1.DrawString(TblPInfo.Gruppo & " - " & TblPInfo.MisDesc, FontHeader, Brushes.White, RectHeader, StrFormatMod)
                For r As Integer = 0 To TblPrezzi.Rows.Count - 1
                    x = x2
                    For i As Integer = 0 To ArrCol.Count - 1
                        ArrColInt = CType(ArrCol(i), Integer())
                        ' Data rows start below the title row and the MaxLine2 header lines.
                        Dim RowRect2 As New RectangleF(x, CType(y + RowSingleHeight * (1 + MaxLine2 + r), Single), CType(ArrColInt(1), Single), CType(RowSingleHeight, Single))
                        x += ArrColInt(1)
                        Dim StrVal As String = ""
                        'formatto il dato per la stampa
                        Dim StrFormat As New StringFormat()
                        If i > 1 Then
                            If TblPrezzi.Rows(r)(ArrColInt(0)) IsNot System.DBNull.Value AndAlso CDec(TblPrezzi.Rows(r)(ArrColInt(0))) <> 0 Then
                                StrVal = CDec(TblPrezzi.Rows(r)(ArrColInt(0))).ToString(FormatPrezziTot, LocCultureInfo)
                                StrFormat.Alignment = StringAlignment.Far
                            End If
                        Else
                            StrVal = TblPrezzi.Rows(r)(ArrColInt(0)).ToString
                            StrFormat.Alignment = StringAlignment.Near
                        End If
                        Gr1.DrawString(StrVal, FontStd, Brushes.Black, RowRect2, StrFormat)
                    Next
                Next


                Dim MyPen As New Pen(Color.Black, 1)
                'Disegno intero tabella prezzi + intestazione
                For ir As Integer = 1 To TblPrezzi.Rows.Count + 1
                    ' One line under the header and one under each row.
                    Gr1.DrawLine(MyPen, x2, CType(y + (ir + MaxLine2) * RowSingleHeight, Single), x2 + WTot, CType(y + (ir + MaxLine2) * RowSingleHeight, Single))
                Next
                'Righe verticali tabella colonne
                x = x2
                For i As Integer = 0 To ArrCol.Count - 1
                    ArrColInt = CType(ArrCol(i), Integer())
                    x += ArrColInt(1)
                    ' Vertical lines at each column's right edge, from below the title to the
                    ' bottom of the last row.
                    Gr1.DrawLine(MyPen, x, y + RowSingleHeight, x, y + RowSingleHeight * (TblPrezzi.Rows.Count + 1 + MaxLine2))
                Next
                Dim RedPen As New Pen(Color.Black, 6)
                Gr1.DrawRectangle(RedPen, x2, y, WTot, HTot)
                MyPen.Dispose()
                RedPen.Dispose()
            Else

                Dim ArrCol As New ArrayList
                Dim ArrColInt() As Integer

                ArrCol = SetTabColW(RowHeight, HashDetOption)

                For i As Integer = 0 To ArrCol.Count - 1
                    ArrColInt = CType(ArrCol(i), Integer())
                    WTot += ArrColInt(1)
                Next
                Dim MaxLine As Integer
                MaxLine = SetRigaIntestazLines(Gr1, ArrCol, FontStd)

                ' The single-model height also includes the description lines. Example: 8 rows,
                ' MaxLine 1, RowSingleHeight 40 and HDescLangQ 76 give 10 * 40 + 76 = 476.
                HTot = CType((TblPrezzi.Rows.Count + 1 + MaxLine) * RowSingleHeight, Integer) + HDescLangQ

                DestW = CType(WTot, Integer)
                DestH = CType(HTot, Integer)

                Gr1.Dispose()
                BmpImage.Dispose()
                BmpImage = New Bitmap(DestW, DestH)
                BmpImage.SetResolution(300, 300)
                Gr1 = Graphics.FromImage(BmpImage)
                Gr1.PageUnit = GraphicsUnit.Document

                Gr1.FillRectangle(Brushes.White, New Rectangle(0, 0, DestW, DestH))

                ' The header cell height is the caption lines times the rounded font height, but
                ' at least one row pitch. Example: font height 38 (pitch 40) with MaxLine 2 gives
                ' 76.
                Dim MyHeigth As Single = Math.Max((CType(FontStd.GetHeight(Gr1), Integer) * MaxLine), RowSingleHeight)
                Dim x As Single = 0
                Dim y As Single = 0
                Dim x2 As Single = x

                For i As Integer = 0 To ArrCol.Count - 1
                    ArrColInt = CType(ArrCol(i), Integer())
                    Dim StrFormat As New StringFormat
                    Dim RectCol As RectangleF
                    If Is3LangCol Then
                        RectCol = New RectangleF(x, CType(y + RowSingleHeight + HDescLangQ, Single), ArrColInt(1), CType(FontStd.GetHeight(Gr1), Integer))
                    Else
                        RectCol = New RectangleF(x, CType(y + RowSingleHeight + HDescLangQ, Single), ArrColInt(1), MyHeigth)
                    End If

                    x += ArrColInt(1)
                    ' Only the first column (the size description) is text here; every other
                    ' column is a price and is right aligned.
                    If i > 0 Then
                        StrFormat.Alignment = StringAlignment.Far
                    Else
                        StrFormat.Alignment = StringAlignment.Near
                    End If

                    If Is3LangCol Then
                        Dim ArrLang() As String = TblPrezzi.Columns(ArrColInt(0)).Caption.Split("|"c)
                        For k As Integer = 0 To ArrLang.Length - 1
                            Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                                Gr1.FillRectangle(DescBrush, RectCol)
                            End Using
                            Gr1.DrawString(ArrLang(k), FontStd, Brushes.Black, RectCol, StrFormat)
                            RectCol.Y += FontStd.GetHeight(Gr1)
                        Next
                    Else
                        Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                            Gr1.FillRectangle(DescBrush, RectCol)
                        End Using
                        Gr1.DrawString(TblPrezzi.Columns(ArrColInt(0)).Caption, FontStd, Brushes.Black, RectCol, StrFormat)
                    End If

                Next

                Dim StrFormatMod As New StringFormat
                StrFormatMod.Alignment = StringAlignment.Center
                Dim RectHeader As RectangleF = New RectangleF(x2, y, WTot, CType(RowSingleHeight + HDescLangQ, Single))
                Dim RectMis As RectangleF = New RectangleF(x2, y, WTot, CType(RowSingleHeight, Single))
                Using HeaderBrush As New SolidBrush(txbColorTabPrezziHeader.BackColor)
                    Gr1.FillRectangle(HeaderBrush, RectHeader)
                End Using
                ' The three description texts are drawn in the header font but spaced by the body
                ' font's height.
                If Is3LangDesc Then
                    Gr1.DrawString(TblPInfo.ModID & " - " & TblPInfo.ModDescAdd(0), FontHeader, Brushes.White, RectMis, StrFormatMod)
                    RectMis.Y += FontStd.GetHeight(Gr1)
                    Gr1.DrawString(TblPInfo.ModDescAdd(1), FontHeader, Brushes.White, RectMis, StrFormatMod)
                    RectMis.Y += FontStd.GetHeight(Gr1)
                    Gr1.DrawString(TblPInfo.ModDescAdd(2), FontHeader, Brushes.White, RectMis, StrFormatMod)
                Else
                    Gr1.DrawString(TblPInfo.ModID & " - " & TblPInfo.ModDesc, FontHeader, Brushes.White, RectMis, StrFormatMod)
                End If

                For r As Integer = 0 To TblPrezzi.Rows.Count - 1
                    x = x2
                    For i As Integer = 0 To ArrCol.Count - 1
                        ArrColInt = CType(ArrCol(i), Integer())
                        ' Row r sits below the title row, the description lines and the MyHeigth
                        ' header, with r + 1 row pitches added.
                        Dim RowRect2 As New RectangleF(x, y + MyHeigth + HDescLangQ + RowSingleHeight * (r + 1), CType(ArrColInt(1), Single), CType(RowSingleHeight, Single))
                        x += ArrColInt(1)
                        Dim StrVal As String = ""
                        'formatto il dato per la stampa
                        Dim StrFormat As New StringFormat()
                        If i > 0 Then
                            If TblPrezzi.Rows(r)(ArrColInt(0)) IsNot System.DBNull.Value AndAlso CDec(TblPrezzi.Rows(r)(ArrColInt(0))) <> 0 Then
                                StrVal = CDec(TblPrezzi.Rows(r)(ArrColInt(0))).ToString(FormatPrezziTot, LocCultureInfo)
                                StrFormat.Alignment = StringAlignment.Far
                            End If
                        Else
                            StrVal = TblPrezzi.Rows(r)(ArrColInt(0)).ToString
                            ' For inch sizes the text is lower-cased and " inch" becomes a double
                            ' quote, so "12 Inch" prints as 12".
                            If FieldMis = "MisInch" Then
                                StrVal = StrVal.ToLower.Replace(" inch", """")
                            End If
                            StrFormat.Alignment = StringAlignment.Near
                        End If
                        Gr1.DrawString(StrVal, FontStd, Brushes.Black, RowRect2, StrFormat)

                    Next
                Next


                Dim MyPen As New Pen(Color.Black, 1)
                ' Draws a line at the top of each data row, starting from the bottom edge of the
                ' header cells.
                For ir As Integer = 1 To TblPrezzi.Rows.Count
                    Gr1.DrawLine(MyPen, x2, CType(y + MyHeigth + HDescLangQ + ir * RowSingleHeight, Single), x2 + WTot, CType(y + MyHeigth + HDescLangQ + ir * RowSingleHeight, Single))

                Next
                x = x2
                ' Stops before the last column because its right edge coincides with the frame
                ' drawn below at x2 + WTot.
                For i As Integer = 0 To ArrCol.Count - 2
                    ArrColInt = CType(ArrCol(i), Integer())
                    x += ArrColInt(1)
                    Gr1.DrawLine(MyPen, x, y + RowSingleHeight + HDescLangQ, x, y + RowSingleHeight * (TblPrezzi.Rows.Count + 1) + MyHeigth + HDescLangQ)
                Next
                Dim RedPen As New Pen(Color.Black, 6)
                Gr1.DrawRectangle(RedPen, x2, y, WTot, HTot)
                MyPen.Dispose()
                RedPen.Dispose()
            End If
            ' Only the Graphics is released here; the bitmap goes to the caller.
            Gr1.Dispose()
        End If

        Return BmpImage

    End Function
#End Region

End Class
