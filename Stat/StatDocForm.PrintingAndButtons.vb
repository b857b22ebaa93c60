' Prints statistics for orders or invoices and runs the form's buttons, menus and toolbar. The
' print helpers work in two passes: with SizeOnly set they only measure a height, and without it
' they draw. PrtDetail lays out the row of DataViewStampa at CurrRowDetail in columns that
' FitToWidth scales from ProdFieldWidth. PrtFooter prints the totals from GetTotaliCliente inside
' the boxes built by GetLineRectFTotaliCliente. Ordinato and Fatturato set TipoDocumento and
' reload ProdFieldWidth, and together with Category and the layout checkboxes and radio buttons
' these decide which columns print. The toolbar previews or prints PrintDoc and handles the
' unlocking driven by IsPwd and isStatLocked.
Partial Public Class StatDocForm
    Inherits System.Windows.Forms.Form

#Region "Private Declarations"
#End Region

#Region "Print Functions"
    ''' <summary>
    ''' Sums over every row of the view and returns four totals: quantity, amount, commission and
    ''' purchase amount. Commission is summed only for "Fatture" and purchase amount only for
    ''' "sportswear", so the other slots stay 0. For example, Ordini rows with Quantita 3 and 2 and
    ''' Importo 10.00 and 5.50 in another category give {5, 15.50, 0, 0}.
    ''' </summary>
    Private Function GetTotaliCliente(ByVal DataViewTemp As DataView) As Decimal()
        ' The upper bound is 3, so the array holds four slots, 0 to 3.
        Dim decTotali(3) As Decimal

        For Each drv As DataRowView In DataViewTemp
            ' A row without commission or purchase amount was reported as ignored when loading,
            ' and the totals on screen leave it out too.
            If (TipoDocumento = "Fatture" AndAlso drv("Provvigione") Is DBNull.Value) OrElse (Category = "sportswear" AndAlso drv("ImportoAcq") Is DBNull.Value) Then Continue For
            decTotali(0) += CType(drv("Quantita"), Decimal)
            decTotali(1) += CType(drv("Importo"), Decimal)
            If TipoDocumento = "Fatture" Then
                decTotali(2) += CType(drv("Provvigione"), Decimal)
            End If
            If Category = "sportswear" Then
                decTotali(3) += CType(drv("ImportoAcq"), Decimal)
            End If
        Next
        Return decTotali
    End Function
    ''' <summary>
    ''' Builds the five footer boxes from the scaled column widths. Box 0 is the label, covering the
    ''' code and description columns. Boxes 1 and 2 sit over the quantity column (4) and the amount
    ''' column (7), widened to the left by IncrementWidthVal so that long totals fit. Box 3 sits
    ''' over column 8. Box 4 sits over column 9, but only when that column has a width. PrtRect is a
    ''' structure passed by value, so the caller's rectangle is never changed.
    ''' </summary>
    Private Function GetLineRectFTotaliCliente(ByVal PrtRect As RectangleF, ByVal IncrementWidthVal As Integer) As RectangleF()
        Dim Idx, tempSum As Single
        Dim j, MaxCol As Integer

        'fitto alla larghezza del report
        Dim FieldW() As Single = FitToWidth(ProdFieldWidth, PrtRect.Width)

        Dim LineRect(4) As RectangleF

        ' The label box is indented by 16 and shortened by the same amount, so its right edge
        ' still lines up with the end of the description column.
        Dim dxSx As Single = 16 ' 2 righe più corte di sinistra

        ' Keeps the left margin, because PrtRect.X is moved for the label box and every later X is
        ' measured from this saved value.
        Idx = PrtRect.X
        PrtRect.X += dxSx
        PrtRect.Width = FieldW(0) + FieldW(1) - dxSx 'Codice articolo e descrizione 2 righe
        LineRect(0) = PrtRect

        MaxCol = 4
        tempSum = 0
        For j = 0 To MaxCol - 1
            tempSum += FieldW(j)
        Next
        ' With four columns of 100 each, a left margin of 0 and an increment of 50, this puts the
        ' quantity box at X 350 with width 150. It therefore reaches 50 into column 3.
        PrtRect.X = Idx + tempSum - IncrementWidthVal
        PrtRect.Width = FieldW(MaxCol) + IncrementWidthVal
        LineRect(1) = PrtRect

        MaxCol = 7
        tempSum = 0
        For j = 0 To MaxCol - 1
            tempSum += FieldW(j)
        Next
        PrtRect.X = Idx + tempSum - IncrementWidthVal
        PrtRect.Width = FieldW(MaxCol) + IncrementWidthVal
        LineRect(2) = PrtRect

        MaxCol = 8
        tempSum = 0
        For j = 0 To MaxCol - 1
            tempSum += FieldW(j)
        Next
        PrtRect.X = Idx + tempSum
        PrtRect.Width = FieldW(MaxCol)
        LineRect(3) = PrtRect

        ' The check uses the unscaled width. When column 9 is hidden, box 4 is left as an empty
        ' RectangleF.
        If ProdFieldWidth(9) > 0 Then
            MaxCol = 9
            tempSum = 0
            For j = 0 To MaxCol - 1
                tempSum += FieldW(j)
            Next
            PrtRect.X = Idx + tempSum
            PrtRect.Width = FieldW(MaxCol)
            LineRect(4) = PrtRect
        End If

        Return LineRect
    End Function
    ''' <summary>
    ''' Returns the height that this row takes, and draws the row when SizeOnly is False. The height
    ''' includes a customer heading when the customer changes, an order heading when the document
    ''' changes, and the column headings on the first line of a page. In measure mode the headings
    ''' are only measured. In draw mode each heading moves PrtRect.Y down before the row itself is
    ''' drawn. CompCliente and CompOrdine are only read here, never updated.
    ''' </summary>
    Private Function PrtDetail(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As System.Drawing.RectangleF, ByVal LineCounter As Integer, ByVal SizeOnly As Boolean) As Single
        Dim GetID As Integer

        Dim DataRowV As DataRowView = DataViewStampa(Me.CurrRowDetail)

        Dim IntestH As Single = 0
        Dim RowH As Single = 0

        ' Any TipoDocumento other than these two leaves GetID at 0.
        Select Case TipoDocumento
            Case "Ordini"
                GetID = CType(DataRowV("OrdineID"), Integer)
            Case "Fatture"
                GetID = CType(DataRowV("FatturaID"), Integer)
        End Select

        Dim ClienteH As Single = 0
        If Me.CheckPerCliente.Checked Then
            If SizeOnly Then
                'stampo iniz. cli se cambia
                If (Not CompCliente = CType(DataRowV("CliID"), Integer)) Then
                    'prtocliente 
                    ClienteH = Me.PrtCliente(e, PrtRect, LineCounter, CType(DataRowV("CliID"), Integer), SizeOnly)
                End If
            End If
        End If
        Dim TestataH As Single = 0
        If SizeOnly And Not Me.RadioSoloRighe.Checked Then
            'stampo iniz. ord se cambia
            If (Not GetID = CompOrdine) Then
                'prtotestata
                TestataH = Me.PrtTestata(e, PrtRect, LineCounter, DataRowV, SizeOnly)
            End If
        End If

        'fitto alla larghezza del report
        Dim FieldW() As Single = FitToWidth(ProdFieldWidth, PrtRect.Width)

        ' Sets the shared formats on every row. PrtFooter also reads FormatTotali.
        FormatTotali = "#,##0.00"
        FormatPrezzi = "#,##0.00"

        ' In "amounts only" mode RowH stays 0, so a row adds only its customer and order headings
        ' to the height.
        If Not Me.RadioSoloImporti.Checked Then
            RowH = PrtRect.Height
            Dim MaxRows As Integer = New Config.Printing().GetFitRows(e, FontStd, DataRowV, ChkFitFieldName, ChkFitFieldWidth, ChkFitFieldIdx, SizeOnly)
            ' The row grows to fit the tallest wrapped field. With a font height of 12, MaxRows 3
            ' and PrtRect.Height 14, RowH becomes 36.
            If FontStd.GetHeight(e.Graphics) * MaxRows > RowH Then
                RowH = FontStd.GetHeight(e.Graphics) * MaxRows
            End If
            If SizeOnly And LineCounter = 0 And Not Me.RadioSoloImporti.Checked Then
                IntestH = IntestazH
            End If
        End If

        If SizeOnly = False Then
            Dim i As Short

            Dim FldDesc() As String = Me.ProdFieldDesc
            ' LineCounter 0 marks the first line on the page, where the rule and the centered
            ' column titles are drawn. Columns with zero width are skipped.
            If LineCounter = 0 Then
                Dim StartX As Single
                e.Graphics.DrawLine(Me.PenStd, PrtRect.X, (PrtRect.Y + Me.IntestazH), PrtRect.X + PrtRect.Width, (PrtRect.Y + Me.IntestazH))
                StartX = 0
                For i = 0 To CType(FieldW.Length - 1, Int16)
                    If FieldW(i) > 0 Then
                        e.Graphics.DrawString(FldDesc(i), FontIntestaz, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(PrtRect.X + StartX, PrtRect.Y, FieldW(i), Me.IntestazH), Me.FormatCenter)
                        StartX += FieldW(i)
                    End If
                Next
                If Not Me.RadioSoloImporti.Checked Then
                    PrtRect.Y += Me.IntestazH
                    IntestH = IntestazH
                End If
            End If
            If Me.CheckPerCliente.Checked Then
                If CompCliente <> CType(DataRowV("CliID"), Integer) Then
                    'prtocliente 
                    ClienteH = Me.PrtCliente(e, PrtRect, LineCounter, CType(DataRowV("CliID"), Integer), SizeOnly)
                    PrtRect.Y += ClienteH
                End If
            End If
            If Not Me.RadioSoloRighe.Checked And CompOrdine <> GetID Then
                'prtotestata
                TestataH = Me.PrtTestata(e, PrtRect, LineCounter, DataRowV, SizeOnly)
                PrtRect.Y += TestataH
            End If

            If Not Me.RadioSoloImporti.Checked Then
                PrtRect.Height = RowH

                ' Lays the cells out side by side from PrtRect.X, each one starting where the one
                ' before it ends. Zero-width cells take no room and are not drawn.
                Dim Rows(FieldW.Length - 1) As RectangleF
                For i = 0 To CType(FieldW.Length - 1, Int16)
                    Rows(i) = PrtRect
                    Rows(i).Width = FieldW(i)
                    If i > 0 Then
                        Rows(i).X = Rows(i - 1).X + Rows(i - 1).Width
                    End If
                Next

                Dim Delim As String = "/"
                ' Lines whose CodControl marks them as text get no code, quantity, price,
                ' discount, amount or extra columns. Their description, size and colour still
                ' print.
                Dim PrintProd As Boolean = Not New Config.CodControl(CType(DataRowV("CodControl"), String)).CodTesto

                If Rows(0).Width > 0 Then
                    'Stampa riga Codice
                    If PrintProd Then
                        If New Config.CodControl(CType(DataRowV("CodControl"), String)).ArtModello Then
                            ' The code is built as ModID, then MisID when VendPrtCodiceArt is
                            ' above 1, then ColID when it is above 2, each added only if
                            ' CodControl allows it. For example, 120, 44 and 7 with
                            ' VendPrtCodiceArt 3 print as "120/44/7".
                            Dim s As String = DataRowV("ModID")
                            If Me.VendPrtCodiceArt > 1 Then
                                'modific per articoli senza misura 20100908
                                If New Config.CodControl(CType(DataRowV("CodControl"), String)).ArtMisura Then
                                    s += Delim & DataRowV("MisID")
                                End If
                            End If
                            If Me.VendPrtCodiceArt > 2 Then
                                'modific per articoli senza colore (altro anche) 20100908
                                If New Config.CodControl(CType(DataRowV("CodControl"), String)).ArtColore Then
                                    s += Delim & DataRowV("ColID")
                                End If
                            End If
                            e.Graphics.DrawString(s, Me.FontStd, System.Drawing.Brushes.Black, Rows(0))
                        End If
                    End If
                End If
                If Rows(1).Width > 0 Then
                    'Stampa riga descrizione
                    If DataRowV(Me.DescFldName) IsNot DBNull.Value Then
                        e.Graphics.DrawString(DataRowV(Me.DescFldName).ToString, Me.FontStd, System.Drawing.Brushes.Black, Rows(1))
                    End If
                End If
                If Rows(2).Width > 0 Then
                    'Stampa riga misura
                    If New Config.CodControl(CType(DataRowV("CodControl"), String)).ArtMisura Then
                        e.Graphics.DrawString(DataRowV("MisCm").ToString, Me.FontStd, System.Drawing.Brushes.Black, Rows(2))
                    End If
                End If
                If Rows(3).Width > 0 Then
                    'Stampa riga colore
                    If New Config.CodControl(CType(DataRowV("CodControl"), String)).ArtColore Then
                        ' The colour text comes from a column whose name is "Col" followed by
                        ' VarCulture, so that column must exist in the view.
                        e.Graphics.DrawString(DataRowV("Col" & VarCulture).ToString, Me.FontStd, System.Drawing.Brushes.Black, Rows(3))
                    End If
                End If

                Dim QtaDaFatt As String = DataRowV("Quantita").ToString
                If Rows(4).Width > 0 Then
                    'Stampa riga quantita
                    If PrintProd Then
                        If Not New Config.CodControl(CType(DataRowV("CodControl"), String)).CodNoQtyPrezzo Then
                            e.Graphics.DrawString(QtaDaFatt, Me.FontStd, System.Drawing.Brushes.Black, Rows(4), Me.FormatCenter)
                        End If
                    End If
                End If

                If Rows(5).Width > 0 Then
                    'Stampa riga prezzo
                    If PrintProd Then
                        If Not New Config.CodControl(CType(DataRowV("CodControl"), String)).CodNoQtyPrezzo Then
                            e.Graphics.DrawString(CType(DataRowV("Prezzo"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(5), Me.FormatRight)
                        End If
                    End If
                End If

                If Rows(6).Width > 0 Then
                    'Stampa riga sconto
                    If PrintProd Then
                        If Not New Config.CodControl(CType(DataRowV("CodControl"), String)).CodNoQtyPrezzo Then
                            ' A null or zero discount leaves the cell blank. The value is
                            ' formatted as a percentage, so 0.15 prints as "15.0%".
                            If DataRowV("Sconto") IsNot DBNull.Value AndAlso DataRowV("Sconto") <> 0 Then
                                e.Graphics.DrawString(CType(DataRowV("Sconto"), Single).ToString("0.0%"), Me.FontStd, System.Drawing.Brushes.Black, Rows(6), Me.FormatCenter)
                            End If
                        End If
                    End If
                End If

                If Rows(7).Width > 0 Then
                    'Stampa riga importo
                    If PrintProd Then
                        e.Graphics.DrawString(CType(DataRowV("Importo"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(7), Me.FormatRight)
                    End If
                End If


                ' Columns 8 and 9 depend on Category and TipoDocumento. For sportswear they show
                ' purchase price and purchase amount on orders, or commission and purchase amount
                ' on invoices. Otherwise they show shipped and prepared quantities on orders, or
                ' commission only on invoices.
                If Category = "sportswear" Then
                    If TipoDocumento = "Ordini" Then
                        If Rows(8).Width > 0 Then
                            'Stampa riga prezzo acquisto
                            If DataRowV("PrezzoAcq") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("PrezzoAcq"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(8), Me.FormatRight)
                                End If
                            End If
                        End If
                        If Rows(9).Width > 0 Then
                            'Stampa riga importo acquisto
                            If DataRowV("ImportoAcq") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("ImportoAcq"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(9), Me.FormatRight)
                                End If
                            End If
                        End If
                    End If
                    If TipoDocumento = "Fatture" Then
                        If Rows(8).Width > 0 Then
                            'Stampa riga provvigione
                            If DataRowV("Provvigione") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("Provvigione"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(8), Me.FormatRight)
                                End If
                            End If
                        End If
                        If Rows(9).Width > 0 Then
                            'Stampa riga importo acquisto
                            If DataRowV("ImportoAcq") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("ImportoAcq"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(9), Me.FormatRight)
                                End If
                            End If
                        End If
                    End If
                Else
                    If TipoDocumento = "Ordini" Then
                        If Rows(8).Width > 0 Then
                            'Stampa riga q.ta evasa 
                            If DataRowV("QEvaso") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("QEvaso"), String), Me.FontStd, System.Drawing.Brushes.Black, Rows(8), Me.FormatCenter)
                                End If
                            End If
                        End If
                        If Rows(9).Width > 0 Then
                            'Stampa riga q.ta preparata
                            If DataRowV("QPreparato") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("QPreparato"), String), Me.FontStd, System.Drawing.Brushes.Black, Rows(9), Me.FormatCenter)
                                End If
                            End If
                        End If
                    End If
                    If TipoDocumento = "Fatture" Then
                        If Rows(8).Width > 0 Then
                            'Stampa riga provvigione
                            If DataRowV("Provvigione") IsNot DBNull.Value Then
                                If PrintProd Then
                                    e.Graphics.DrawString(CType(DataRowV("Provvigione"), Decimal).ToString(Me.FormatPrezzi), Me.FontStd, System.Drawing.Brushes.Black, Rows(8), Me.FormatRight)
                                End If
                            End If
                        End If
                    End If
                End If


            End If
        End If
        ' Adds up everything this call takes on the page, so the measure and draw passes give the
        ' same height for the same row.
        Return RowH + ClienteH + TestataH + IntestH
    End Function
    ''' <summary>
    ''' Measures as one LineH. In draw mode nothing is assigned to the function name, so it returns
    ''' 0 there. The totals cover the whole DataViewStampa, not just the current page.
    ''' </summary>
    Private Function PrtFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As System.Drawing.Rectangle, ByVal SizeOnly As Boolean) As Single

        Dim PieceH As Single = Me.LineH
        If SizeOnly Then
            PrtFooter = PieceH
        Else
            Dim TotaliCliente() As Decimal = GetTotaliCliente(DataViewStampa)
            ' PrtRect is an integer Rectangle, so the half-line offset is rounded. For example, Y
            ' 700 plus 6.5 gives 706.5, which CType rounds to the even value 706.
            PrtRect.Y = CType(PrtRect.Y + Me.FontStd.GetHeight(e.Graphics) / 2, Integer) 'mezzo rigo più basso del voce "Pagina numero" 

            ' Each total box is half a line tall, and boxes 1 and 2 are widened leftward by 50.
            Dim TotLineRect() As RectangleF = GetLineRectFTotaliCliente(New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, (Me.LineH / 2)), 50)

            Dim FormatTot As String = Me.FormatTotali
            'Stampa riga q.ta totale
            e.Graphics.DrawString(Me.FootDesc(0), Me.FontBold, System.Drawing.Brushes.Black, TotLineRect(0))
            e.Graphics.DrawString(TotaliCliente(0).ToString, Me.FontBold, System.Drawing.Brushes.Black, TotLineRect(1), Me.FormatRight)
            'Stampa riga importo totale
            e.Graphics.DrawString(TotaliCliente(1).ToString(FormatTot), Me.FontBold, System.Drawing.Brushes.Black, TotLineRect(2), Me.FormatRight)
            'Stampa riga provvigione totale
            If Me.TipoDocumento = "Fatture" Then
                e.Graphics.DrawString(TotaliCliente(2).ToString(FormatTot), Me.FontBold, System.Drawing.Brushes.Black, TotLineRect(3), Me.FormatRight)
            End If

            'Stampa riga importo acquisto totale
            If Category = "sportswear" Then
                e.Graphics.DrawString(TotaliCliente(3).ToString(FormatTot), Me.FontBold, System.Drawing.Brushes.Black, TotLineRect(4), Me.FormatRight)
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the height of the band in both modes. Only the draw pass increments CurrPage, so
    ''' measuring never advances the numbering. The text is centered in the bottom half-line of the
    ''' band. For example, Y 1000, Height 40 and LineH 20 draw it between 1030 and 1040.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim ydelta As Single = PrtRect.Y + PrtRect.Height - Me.LineH / 2
        PrtPageNumber = PrtRect.Height
        If SizeOnly = False Then
            CurrPage += 1
            PrtRect.Height = PrtPageNumber
            e.Graphics.DrawString(Me.Pagina & CurrPage.ToString, Me.FontStd, System.Drawing.Brushes.Black, New System.Drawing.RectangleF(PrtRect.X, ydelta, PrtRect.Width, Me.LineH / 2), Me.FormatCenter)
        End If
    End Function
    ''' <summary>
    ''' Scales every width by the same factor so that the sum fills RectWidth. For example, {2,1,1}
    ''' with 400 gives a factor of 100. The result has one more slot than the input, and the copy
    ''' leaves that last slot at 0, so {2,1,1} becomes {200,100,100,0}. If all widths are zero, the
    ''' factor is not finite and the conversion to Decimal throws.
    ''' </summary>
    Private Function FitToWidth(ByVal ProdFW() As Single, ByVal RectWidth As Single) As Single()
        Dim ArrayWidthsA((ProdFW.Length)) As Single
        Dim i As Short
        Dim TotalWidth As Single
        Dim GrowthFactor As Decimal
        Array.Copy(ProdFW, ArrayWidthsA, ProdFW.Length)

        TotalWidth = 0
        For i = 0 To CType(ArrayWidthsA.Length - 1, Int16)
            TotalWidth += ArrayWidthsA(i)
        Next
        GrowthFactor = CType(RectWidth / TotalWidth, Decimal)
        For i = 0 To CType(ArrayWidthsA.Length - 1, Int16)
            ArrayWidthsA(i) *= CSng(GrowthFactor)
        Next
        Return ArrayWidthsA
    End Function
#End Region

#Region " Buttons/Menu "

    Private Sub butSelPeriodoOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelPeriodoOk.Click
        ' Abort is enabled before LoadData starts, so the user can cancel while loading runs.
        Me.butAbort.Enabled = True
        LoadData()
    End Sub

    Private Sub butAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                    Handles butAbort.Click
        ' The data is cleared whether or not a background load was running.
        If BackgroundThread IsNot Nothing Then
            BackgroundThread.Abort()
            MessageBox.Show("Ladevorgang abgebrochen!", "Laden", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ClearData()
    End Sub

    ''' <summary>
    ''' Writes the current layout choices as defaults. Check and radio states are stored as "1" or
    ''' "0", and the copy count as its number. Every item goes into the first table. An item also
    ''' goes into the second table only when its local attribute is "server" and that table exists.
    ''' Any exception is shown in a message box and nothing more is done.
    ''' </summary>
    Private Sub butStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles butStandard.Click

        Dim hshCommData() As Hashtable = Me.Cfg.ReadClientServerCfgItem()
        Dim hshLocalAttr As Hashtable = Me.Cfg.xItemAttr

        ' The positions in this array must match the Case numbers below. Adding an item means
        ' adding both.
        Dim CfgItems() As String = {"StatOrdFattNbrOfCopies", "StatOrdFattPerCliente", "StatOrdFattSoloImporti", "StatOrdFattSoloRighe", "StatOrdFattRigheImporti"}
        Try
            Dim FldValue As String
            For i As Short = 0 To CType(CfgItems.Length - 1, Int16)
                FldValue = ""
                Select Case i
                    Case 0
                        FldValue = Me.NumericNbrOfCopies.Value.ToString
                    Case 1
                        FldValue = Convert.ToInt32(Me.CheckPerCliente.Checked).ToString
                    Case 2
                        FldValue = Convert.ToInt32(Me.RadioSoloImporti.Checked).ToString
                    Case 3
                        FldValue = Convert.ToInt32(Me.RadioSoloRighe.Checked).ToString
                    Case 4
                        FldValue = Convert.ToInt32(Me.RadioRigheImporti.Checked).ToString
                End Select
                If FldValue <> "" Then
                    hshCommData(0)(CfgItems(i)) = FldValue
                    If CStr(hshLocalAttr(CfgItems(i))) = "server" AndAlso hshCommData(1) IsNot Nothing Then
                        hshCommData(1)(CfgItems(i)) = FldValue
                    End If
                End If
            Next

            Me.Cfg.WriteClientServerConfigItem(hshCommData)

            Dim LblButtons() As String = "Layout Optionen erfolgreich gespeichert!|Als Standard speichern".Split(CType("|", Char))
            ' A non-empty CfgMessage replaces the success text, while the caption stays the same.
            If Not Me.Cfg.CfgMessage = "" Then LblButtons(0) = Me.Cfg.CfgMessage
            MessageBox.Show(LblButtons(0), LblButtons(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub butEndQuery_Click(sender As Object, e As EventArgs) Handles butEndQuery.Click
        ' Returns the form to the period-selection state, with Abort off.
        SetupControlsEnableState(False)
        GroupPeriodo.Enabled = True
        butAbort.Enabled = False
    End Sub

    Private Sub butPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles butPageSetup.Click
        ' The page settings that the helper returns replace PrintDoc's defaults.
        Me.PrintDoc.DefaultPageSettings = New Config.Printing().BelvevikSetupPagina(Me.PrintDoc.DefaultPageSettings)
    End Sub

    Private Sub butFontSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                Handles butFontSetup.Click
        ' The dialog opens showing the current font and colour.
        Me.FontDialog1.ShowColor = True
        Me.FontDialog1.Font = Me.FontStd
        Me.FontDialog1.Color = Me.BrushStd.Color
        If Me.FontDialog1.ShowDialog() <> DialogResult.Cancel Then
            ' A font larger than 13 is ignored without any message, so FontStd and BrushStd stay
            ' as they were.
            If Me.FontDialog1.Font.Size <= 13 Then
                Me.FontStd = Me.FontDialog1.Font
                Me.BrushStd.Color = Me.FontDialog1.Color
            End If
        End If
    End Sub

    Private Sub MenuOrdini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdini.Click
        Ordinato()
    End Sub

    ''' <summary>
    ''' Switches the form to orders. TipoDocumento is set before anything else, because the printing
    ''' code and the totals branch on it.
    ''' </summary>
    Private Sub Ordinato()
        Me.TipoDocumento = "Ordini"
        GetProdFieldDesc()

        ' Reads comma-separated column widths into both ProdFieldWidth and SaveProdFieldWidth. If
        ' there are too few values or a value is not a number, the loop stops with a message.
        ' Widths already read stay set and the rest keep their old values.
        Dim ValArray() As String = Me.Cfg.ReadCfg("StatOrdProductFieldWidth").Split(CChar(","))
        Try
            For i As Short = 0 To CType(Me.ProdFieldWidth.Length - 1, Int16)
                Me.ProdFieldWidth(i) = CType(ValArray(i), Single)
                Me.SaveProdFieldWidth(i) = Me.ProdFieldWidth(i)
            Next
        Catch ex As Exception
            MsgBox("Error in Config item 'StatOrdProductFieldWidth': expected 10 numbers")
        End Try

        ' Puts the orders grid on top of the invoices grid, which shares its place on the form.
        DataGridFattureDetail.SendToBack()
        DataGridOrdiniDetail.BringToFront()

        Me.GroupSelOptions.BackColor = Color.Plum
        Me.butEndQuery.BackColor = Color.Thistle
        Me.labInfoTotProvvQE.Text = "geliefert"

        Me.IsLoading = True        'non aggiorno i radio button inizialmente
        Me.RadioAll.Checked = True
        Me.IsLoading = False

        ' Main buttons are switched off and only the period group is usable, so data must be
        ' reloaded for the new document type.
        SetupMainButState(False)
        Me.GroupPeriodo.Enabled = True
        Me.butAbort.Enabled = False
    End Sub

    Private Sub MenuFatture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFatture.Click
        Fatturato()
    End Sub

    ''' <summary>
    ''' Mirrors Ordinato for invoices, with its own width key, grid, colours and label.
    ''' </summary>
    Private Sub Fatturato()
        Me.TipoDocumento = "Fatture"
        GetProdFieldDesc()

        Dim ValArray() As String = Me.Cfg.ReadCfg("StatFattProductFieldWidth").Split(CChar(","))
        Try
            For i As Short = 0 To CType(Me.ProdFieldWidth.Length - 1, Int16)
                Me.ProdFieldWidth(i) = CType(ValArray(i), Single)
                Me.SaveProdFieldWidth(i) = Me.ProdFieldWidth(i)
            Next
        Catch ex As Exception
            MsgBox("Error in Config item 'StatFattProductFieldWidth': expected 10 numbers")
        End Try

        DataGridFattureDetail.BringToFront()
        DataGridOrdiniDetail.SendToBack()

        Me.GroupSelOptions.BackColor = Color.DeepSkyBlue
        Me.butEndQuery.BackColor = Color.LightSkyBlue
        Me.labInfoTotProvvQE.Text = "Provvision"

        Me.IsLoading = True        'non aggiorno i radio button inizialmente
        Me.RadioAll.Checked = True
        Me.IsLoading = False

        SetupMainButState(False)
        Me.GroupPeriodo.Enabled = True
        Me.butAbort.Enabled = False
    End Sub

    Private Sub MenuArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuArchivio.Click
        ' The wait cursor is shown while the form is created. The archive form then opens without
        ' blocking this one.
        Cursor.Current = Cursors.WaitCursor
        Dim frmArchivio As New ArchivioForm
        frmArchivio.Show()
    End Sub

    Private Sub MenuExcelexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExcelexport.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmStatArc As New StatArcForm
        frmStatArc.Show()
    End Sub
    Private Sub MenuImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImpostazioni.Click
        Cursor.Current = Cursors.WaitCursor
        ' Opens the settings as a modal dialog, starting on the tab named "TabStat".
        Impost = New Impostazioni.ImpostazioniForm
        Impost.TabControlName = "TabStat"
        Impost.ShowDialog()
    End Sub

#End Region

#Region " Toolbars "

    ''' <summary>
    ''' Actions are chosen by the button's position on the toolbar, so reordering the buttons
    ''' changes what each click does.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                ' Pwd button
                If Me.IsPwd Then
                    Me.IsPwd = False
                    Me.MenuArchivio.Visible = False
                    Me.MenuExcelexport.Visible = False
                Else
                    Me.IsPwd = True
                    If Me.isStatLocked Then
                        Me.isStatLocked = False
                        SetupMainButState(True)
                    End If
                    If Me.PkgLevel = "enterprise" Then Me.MenuArchivio.Visible = True
                    Me.MenuExcelexport.Visible = True
                End If

            Case 1
                Dim PreviewDialog As New PrintPreviewDialog
                ' The preview is not modal and renders the same PrintDoc that real printing uses.
                PreviewDialog.Document = Me.PrintDoc
                PreviewDialog.Size = New Point(768, 1024)
                PreviewDialog.Show()
            Case 2
                ' The copy count is taken from the numeric control and handed to the print dialog
                ' through shared PrinterSettings.
                Me.PrintDoc.PrinterSettings.Copies = CType(Me.NumericNbrOfCopies.Value, Int16)
                Me.PrintDialog1.Document = Me.PrintDoc
                Me.PrintDialog1.PrinterSettings = Me.PrintDoc.PrinterSettings
                If Me.PrintDialog1.ShowDialog = DialogResult.OK Then
                    Call New Config.Printing().PrintIncludeUnprintableBorders(PrintDoc, VarCulture)
                End If
            Case 3
                ' Resets the screen. The main buttons come back only when statistics are not
                ' locked.
                ClearData()
                SetupControlsEnableState(False)
                SetupMainButState(Not isStatLocked)
        End Select
    End Sub

    Private Sub txbPwd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbPwd.TextChanged
        ' Unlocks only when PwdNumber is positive and the text equals a non-empty Pwd1, Pwd2 or
        ' Pwd3. Empty values never match. A later mismatch does not lock again. The effect is the
        ' same as switching IsPwd on from the toolbar.
        If PwdNumber > 0 AndAlso ((txbPwd.Text = Pwd1 And Pwd1 <> "") _
           Or (txbPwd.Text = Pwd2 And Pwd2 <> "") _
           Or (txbPwd.Text = Pwd3 And Pwd3 <> "")) Then
            IsPwd = True
            If isStatLocked Then
                isStatLocked = False
                SetupMainButState(True)
            End If
            If PkgLevel = "enterprise" Then MenuArchivio.Visible = True
            MenuExcelexport.Visible = True
        End If
    End Sub

#End Region


End Class
