' Draws the parts of a printed offer onto the page graphics of a PrintPageEventArgs: the customer
' block with an optional shipping address, a three-row boxed header, one detail row per call, and
' a totals footer. Every routine takes its RectangleF by value and advances only its own copy's Y,
' so the caller decides where each part starts. PrtDetail and PrtFooter accept SizeOnly and return
' a height, so a caller can get a part's height without drawing it. All parts read shared form
' state: the master row drM, the customer row drCli, the detail index CurrRowDetail, the column
' arrays ProdFieldWidth, ProdFieldDesc and ProdFieldName, and the fonts and string formats. Column
' widths are nominal values passed through FitToWidth against the available width.
Partial Public Class OfferteStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one text line per PrtRect.Height step. With CheckCliOnlyName checked, only
    ''' Intestazione and RagioneSoc are printed, with the customer ID on the same line as
    ''' RagioneSoc. Otherwise the address lines follow, and SpedDiffRagSoc adds a shipping block
    ''' taken from drM.
    ''' </summary>
    Private Sub PrtCliente(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SpedDiffRagSoc As Boolean, ByVal SpedTelefonoEmail As Boolean)
        Dim FontBoldUnder As New Font(Me.FontStd, FontStyle.Bold Or FontStyle.Underline)
        'ANAGRAFICA - INTESTAZIONE 1° riga  
        Dim PrtRectShow As RectangleF = New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height)
        ' VB's & turns a DBNull field into an empty string here, so a missing Intestazione prints
        ' nothing instead of failing.
        e.Graphics.DrawString("" & drCli("Intestazione"), Me.FontStd, Me.FontBrush, PrtRectShow)
        'ANAGRAFICA - INTESTAZIONE 2° riga  
        PrtRect.Y += PrtRect.Height
        e.Graphics.DrawString(CStr(drCli("RagioneSoc")), Me.FontBold, Me.FontBrush, PrtRect)
        If Me.CheckCliOnlyName.Checked Then
            PrtRectShow = New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 8, PrtRect.Height)
            ' Y has not moved yet, so "(#ID)" is right-aligned on the same line as the company
            ' name, 8 units in from the edge.
            e.Graphics.DrawString("(#" & CStr(drCli("ID")) & ")", Me.FontBold, Me.FontBrush, PrtRectShow, Me.FormatRight)
        End If
        PrtRect.Y += PrtRect.Height
        'ANAGRAFICA - INTESTAZIONE 3° - 4° - 5° riga
        If Not Me.CheckCliOnlyName.Checked Then
            ' The name line is optional, and every later line moves down one step when it is
            ' printed.
            If Me.IsDocsNomeCognome Then
                e.Graphics.DrawString(drCli("Nome") & " " & drCli("Cognome"), Me.FontStd, Me.FontBrush, PrtRect)
                PrtRect.Y += PrtRect.Height
            End If
            e.Graphics.DrawString("" + drCli("Indirizzo"), Me.FontStd, Me.FontBrush, PrtRect)
            PrtRect.Y += PrtRect.Height
            ' Cap and Provincia add their separators only when present. For example, Cap 20100,
            ' Localita Milano and Provincia MI give "20100 - Milano (MI)", while a missing Cap
            ' gives "Milano (MI)".
            Dim capText As String = ""
            If drCli("Cap") IsNot DBNull.Value Then
                capText = CStr(drCli("Cap")) & " - "
            End If
            Dim provinciaText As String = ""
            If drCli("Provincia") IsNot DBNull.Value Then
                provinciaText = " (" & CStr(drCli("Provincia")) & ")"
            End If
            e.Graphics.DrawString(If(capText, "") & drCli("Localita") & provinciaText, Me.FontBold, Me.FontBrush, PrtRect)
            PrtRect.Y += PrtRect.Height
            ' Y is not advanced after the country line. The phone/email line or the shipping block
            ' moves it down only when one of them is printed.
            e.Graphics.DrawString("" & drCli("Nazione"), Me.FontStd, Me.FontBrush, PrtRect)
            'stampa del telefono e dell'email del cliente
            If Me.IsTelefonoCliente Or Me.IsEmailCliente Then
                PrtRect.Y += PrtRect.Height
                ' AndAlso stops at the DBNull test, so String.IsNullOrEmpty is never reached with
                ' a DBNull value.
                If Me.IsTelefonoCliente AndAlso drCli("Telefono") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli("Telefono")) Then
                    e.Graphics.DrawString("(" & CStr(drCli("Telefono")) & ")", Me.FontStd, Brushes.Black, PrtRect)
                End If
                If Me.IsEmailCliente AndAlso drCli("EmailDitta") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli("EmailDitta")) Then
                    PrtRectShow = New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height)
                    e.Graphics.DrawString("(" & CStr(drCli("EmailDitta")) & ")", Me.FontStd, Brushes.Black, PrtRectShow, Me.FormatRight)
                End If
            End If
            ' The two advances move off the last customer line and then leave one blank line
            ' before the CliBoxDesc(0) caption of the shipping block.
            If SpedDiffRagSoc Then
                PrtRect.Y += PrtRect.Height
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString(Me.CliBoxDesc(0), Me.FontStd, Me.FontBrush, PrtRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drM("SpedNome"), Me.FontBold, Me.FontBrush, PrtRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drM("SpedInd"), Me.FontStd, Me.FontBrush, PrtRect)
                PrtRect.Y += PrtRect.Height
                ' The customer's cap and province strings are reset, so they cannot carry over
                ' into the shipping address.
                capText = ""
                If drM("SpedCap") IsNot DBNull.Value Then
                    capText = CStr(drM("SpedCap")) & " - "
                End If
                provinciaText = ""
                If drM("SpedProv") IsNot DBNull.Value Then
                    provinciaText = " (" & CStr(drM("SpedProv")) & ")"
                End If
                e.Graphics.DrawString(capText & drM("SpedLoc") & provinciaText, Me.FontBold, Me.FontBrush, PrtRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drM("SpedNaz"), Me.FontStd, Me.FontBrush, PrtRect)
                PrtRect.Y += PrtRect.Height
                'stampa del telefono e dell'email del sped
                If SpedTelefonoEmail Then
                    If drM("SpedTel") IsNot DBNull.Value Then
                        e.Graphics.DrawString("(" & CStr(drM("SpedTel")) & ")", Me.FontStd, Brushes.Black, PrtRect)
                    End If
                    If drM("SpedEmail") IsNot DBNull.Value Then
                        PrtRectShow = New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height)
                        e.Graphics.DrawString("(" & CStr(drM("SpedEmail")) & ")", Me.FontStd, Brushes.Black, PrtRectShow, Me.FormatRight)
                    End If
                End If
            End If
        End If

        FontBoldUnder.Dispose()
    End Sub
    ''' <summary>
    ''' Draws three header rows, each one PrtRect.Height tall. FitToWidth scales each row's nominal
    ''' widths to the available width. GetLineRect and GetLineRectF build integer rectangles from
    ''' those widths for the boxes and float rectangles for the centred text.
    ''' </summary>
    Private Sub PrtHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF)
        Dim FirstLineColW() As Single = {480S, 320S, 200S}
        Dim PrtText As String
        FirstLineColW = FitToWidth(FirstLineColW, PrtRect.Width)
        Dim LineRect() As Rectangle = GetLineRect(e, PrtRect, FirstLineColW)
        Dim LineRectF() As RectangleF = GetLineRectF(e, PrtRect, FirstLineColW)
        Dim FontBig As New Font(Me.FontStd.FontFamily, Me.FontStd.Size + 7, FontStyle.Bold)

        ' The boxes are drawn only when SalesPrintGraphics is on. Cells 1 and 2 are filled light
        ' yellow, inset by half the pen width on each side so the fill does not cover the border.
        ' For example, GrLineWidth 2 gives an inset of 1 on each side and a width 2 smaller.
        If Me.SalesPrintGraphics Then
            For i As Int16 = 0 To FirstLineColW.Length - 1
                ' sTAMPO IL RETTANGOLO 
                If i > 0 Then
                    e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(CInt(LineRect(i).X + Me.GrLineWidth / 2), CInt(LineRect(i).Y + Me.GrLineWidth / 2), CInt(LineRect(i).Width - Me.GrLineWidth), CInt(LineRect(i).Height - Me.GrLineWidth)))
                End If
                ' DISEgnO IL RETTANGOLO 
                e.Graphics.DrawRectangle(Me.PenStd, LineRect(i))
            Next
        End If

        ' The offer number defaults to the record ID and is replaced by Numero when Numero is
        ' present and non-zero. For example, ID 57 with Numero 0 prints the prefix plus "57", and
        ' Numero 12 prints the prefix plus "12".
        PrtText = HeadLine1Desc(2) & CType(drM("ID"), Integer).ToString
        If Not drM("Numero") Is DBNull.Value AndAlso drM("Numero") <> 0 Then
            PrtText = Me.HeadLine1Desc(2) & CStr(drM("Numero"))
        End If
        ' The title goes left-aligned in the first column's width from PrtRect.X, in the large
        ' bold font. That font is disposed right after its only use.
        e.Graphics.DrawString(Me.HeadLine1Desc(0), FontBig, Me.FontBrush, New RectangleF(PrtRect.X, PrtRect.Y, FirstLineColW(0), PrtRect.Height))
        FontBig.Dispose()
        e.Graphics.DrawString(HeadLine1Desc(1) & CDate(drM("Data")).ToShortDateString, Me.FontBold, Me.FontBrush, LineRectF(1), Me.FormatCenter)
        e.Graphics.DrawString(PrtText, Me.FontBold, Me.FontBrush, LineRectF(2), Me.FormatCenter)


        ' The second row lists the customer code, the delivery date and a third cell whose content
        ' depends on the mode.
        PrtRect.Y += PrtRect.Height

        Dim SecondLineColW() As Single = {200S, 280S, 520S}
        SecondLineColW = FitToWidth(SecondLineColW, PrtRect.Width)
        LineRect = GetLineRect(e, PrtRect, SecondLineColW)
        LineRectF = GetLineRectF(e, PrtRect, SecondLineColW)
        If Me.SalesPrintGraphics Then
            For i As Int16 = 0 To SecondLineColW.Length - 1
                ' DISEgnO IL RETTANGOLO 
                e.Graphics.DrawRectangle(Me.PenStd, LineRect(i))
            Next
        End If

        ' CliID is zero-padded to five digits, so 42 prints as "00042".
        e.Graphics.DrawString(HeadLine2Desc(0) & CType(drM("CliID"), Integer).ToString.PadLeft(5, "0"c), Me.FontStd, Me.FontBrush, LineRectF(0), Me.FormatCenter)
        If Not drM("ConsegnaData") Is DBNull.Value Then
            e.Graphics.DrawString(HeadLine2Desc(1) & CDate(drM("ConsegnaData")).ToShortDateString, Me.FontBold, Me.FontBrush, LineRectF(1), Me.FormatCenter)
        End If
        ' For a distributor in only-name mode, the third cell prefers PoolCliDesc and falls back
        ' to ConsegnaNote. In all other cases it shows only ConsegnaNote, with its caption.
        If IsDistributor And Me.CheckCliOnlyName.Checked Then
            If drM("PoolCliDesc") IsNot DBNull.Value Then
                e.Graphics.DrawString(CStr(drM("PoolCliDesc")), Me.FontStd, Me.FontBrush, LineRectF(2), Me.FormatCenter)
            ElseIf drM("ConsegnaNote") IsNot DBNull.Value Then
                e.Graphics.DrawString(HeadLine2Desc(2) & drM("ConsegnaNote").ToString, Me.FontStd, Me.FontBrush, LineRectF(2), Me.FormatCenter)
            End If
        Else
            If Not drM("ConsegnaNote") Is DBNull.Value Then
                e.Graphics.DrawString(HeadLine2Desc(2) & drM("ConsegnaNote").ToString, Me.FontStd, Me.FontBrush, LineRectF(2), Me.FormatCenter)
            End If
        End If

        PrtRect.Y += PrtRect.Height
        ' The third row has four cells: carrier, shipping terms, agent and payment. For each of
        ' these fields, "-" is treated like DBNull and leaves the cell empty.
        Dim ThirdLineColW() As Single = {300S, 180S, 200S, 320S}
        ThirdLineColW = FitToWidth(ThirdLineColW, PrtRect.Width)
        LineRect = GetLineRect(e, PrtRect, ThirdLineColW)
        LineRectF = GetLineRectF(e, PrtRect, ThirdLineColW)
        If Me.SalesPrintGraphics Then
            For i As Int16 = 0 To ThirdLineColW.Length - 1
                ' DISEgnO IL RETTANGOLO 
                e.Graphics.DrawRectangle(Me.PenStd, LineRect(i))
            Next
        End If

        ' This font is one unit smaller than FontStd, is used only for the third row, and is
        ' disposed at the end.
        Dim FontSmall As New Font(Me.FontStd.FontFamily, Me.FontStd.Size - 1, FontStyle.Regular)
        If drM("VettoreID") IsNot DBNull.Value AndAlso (drM("VettoreID") <> "-") Then
            e.Graphics.DrawString(HeadLine3Desc(0) & drM("VettoreID").ToString, FontSmall, Me.FontBrush, LineRectF(0), Me.FormatCenter)
        End If
        If Not drM("Porto") Is DBNull.Value AndAlso (drM("Porto") <> "-") Then
            ' The shipping-terms ID is looked up in TabPorto. The description column name is
            ' "Desc" joined with CliForLingua. If no row is found, the cell stays blank.
            Dim drPorto As DataRow = Me.DsOfferte1.TabPorto.FindByID(drM("Porto"))
            If Not drPorto Is Nothing Then
                e.Graphics.DrawString(HeadLine3Desc(1) & drPorto("Desc" & Me.CliForLingua).ToString, FontSmall, Me.FontBrush, LineRectF(1), Me.FormatCenter)
            End If
        End If
        If Not drM("AgenteID") Is DBNull.Value AndAlso (drM("AgenteID") <> "-") Then
            e.Graphics.DrawString(HeadLine3Desc(2) & drM("AgenteID").ToString, FontSmall, Me.FontBrush, LineRectF(2), Me.FormatCenter)
        End If
        If Not drM("PagamentoID") Is DBNull.Value AndAlso (drM("PagamentoID") <> "-") Then
            ' The payment description is looked up the same way as the shipping terms, in
            ' TabPagamenti.
            Dim drPagamento As DataRow = Me.DsOfferte1.TabPagamenti.FindByID(drM("PagamentoID"))
            If drPagamento IsNot Nothing Then
                e.Graphics.DrawString(HeadLine3Desc(3) & drPagamento("Desc" & Me.CliForLingua).ToString, FontSmall, Me.FontBrush, LineRectF(3), Me.FormatCenter)
            End If
        End If
        FontSmall.Dispose()
    End Sub
    ''' <summary>
    ''' Prints the detail row at position CurrRowDetail of the binding source and returns its
    ''' height. The height starts from PrtRect.Height, grows to fit the row count returned by
    ''' GetFitRows, and is replaced when a photo is printed. With SizeOnly set, only that height is
    ''' worked out.
    ''' </summary>
    Private Function PrtDetail(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LineCounter As Integer, ByVal SizeOnly As Boolean) As Single
        Dim CurrRowDetailView As DataRowView = CType(Me.FKOfferteDetailOfferteBindingSource.Item(Me.CurrRowDetail), DataRowView)
        Dim RightRow As Integer = New Config.Printing().GetFitRows(e, Me.FontStd, CurrRowDetailView, Me.ChkFitFieldName, Me.ChkFitFieldWidth, Me.ChkFitFieldIdx, SizeOnly)
        ' The height of one text line, times RightRow, becomes the row height only when it is
        ' larger. For example, a line height of 15 with RightRow 3 gives 45, which replaces an
        ' incoming height of 20.
        If e.Graphics.MeasureString("A", Me.FontStd, CInt(PrtRect.Width)).Height * RightRow > PrtRect.Height Then
            PrtRect.Height = CInt(e.Graphics.MeasureString("A", Me.FontStd, CInt(PrtRect.Width)).Height * RightRow)

        End If
        ' A photo is allowed only when the row's CodControl flags mark it as none of text-only,
        ' cancelled, no-quantity-and-price or no-price.
        Dim PrintDetailFoto As Boolean = Not New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CodTesto And
                                         Not New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CancArticolo And
                                         Not New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CodNoQtyPrezzo And
                                         Not New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CodNoPrezzo
        ' The photo height overrides the fitted text height instead of being compared with it. For
        ' example, FotoModelloSize 80 and a line height of 15 give 95, even if the text needed
        ' more.
        If Me.CheckFotoModello.Checked And PrintDetailFoto Then
            PrtRect.Height = Me.FotoModelloSize + e.Graphics.MeasureString("A", Me.FontStd, CInt(PrtRect.Width)).Height
        End If

        If Not SizeOnly Then
            Dim ColW() As Single
            Dim ColName() As String
            Dim ColRect() As RectangleF

            ColW = Me.ProdFieldWidth
            ColW = FitToWidth(ColW, PrtRect.Width)
            ColName = Me.ProdFieldDesc
            ' Headings are printed only for the first row and only with graphics on. A rule is
            ' drawn IntestazH below the top, and zero-width columns are skipped without moving
            ' current_X.
            If LineCounter = 0 AndAlso Me.SalesPrintGraphics Then
                e.Graphics.DrawLine(Me.PenStd, PrtRect.X, PrtRect.Y + Me.IntestazH, PrtRect.X + PrtRect.Width, PrtRect.Y + Me.IntestazH)
                Dim current_X As Single = 0
                ' ----- SE E' LA PRIMA RIGA, STAMPO LA SOLA INTESTAZIONE
                For i As Int16 = 0 To Me.ProdFieldWidth.Length - 1
                    ' SCRIVO LA CELLA 
                    If Me.ProdFieldWidth(i) > 0 Then
                        e.Graphics.DrawString(ColName(i), Me.FontIntestaz, Me.FontBrush, New RectangleF(PrtRect.X + current_X, PrtRect.Y, ColW(i), Me.IntestazH), Me.FormatCenter)
                        current_X += ColW(i)
                    End If
                Next
            End If
            ' Data cells always start IntestazH below the given Y, on every row and whether or not
            ' headings were drawn. The returned height does not include this offset.
            PrtRect.Y += Me.IntestazH
            ' Each cell starts where the previous one ends, so a zero-width column takes no space.
            ' For example, widths {100, 0, 200} at X 10 give X values 10, 110 and 110.
            ReDim ColRect(ColW.Length - 1)
            ' ----- LE COORD QUADRATI DEVO FARLE PER TUTTE LE RIGHE
            For i As Int16 = 0 To ColW.Length - 1
                ColRect(i) = PrtRect
                ColRect(i).Width = ColW(i)
                If i > 0 Then ColRect(i).X = ColRect(i - 1).X + ColRect(i - 1).Width
            Next

            ' AGGIUNTO CODICE ARTICOLO
            Dim dv As DataRowView = CurrRowDetailView
            Dim sep_str As String = "/"
            ' The row's CodControl flags are read once here and then decide which cells print.
            Dim print_code As Boolean = Not New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CodTesto
            Dim print_delete_line As Boolean = New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CancArticolo
            Dim no_print_qty_price As Boolean = New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CodNoQtyPrezzo
            Dim no_print_price As Boolean = New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).CodNoPrezzo
            ' ColRect is indexed by the same i as ProdFieldName, so the field names and the width
            ' arrays must line up by position.
            For i As Int16 = 0 To Me.ProdFieldName.Length - 1
                Select Case ProdFieldName(i)
                    Case "ModID"
                        Dim DetailFoto As Image = Nothing
                        ' The photo goes into the ModID column one text line below the row top, at
                        ' the image's own size, and is then disposed. This happens before the
                        ' width check, so it is drawn even when the column width is zero.
                        If Me.CheckFotoModello.Checked And PrintDetailFoto Then
                            DetailFoto = PrtDetailFoto(dv)
                            If DetailFoto IsNot Nothing Then
                                Dim r As RectangleF
                                r = New RectangleF(ColRect(i).X, ColRect(i).Y + e.Graphics.MeasureString("A", Me.FontStd, CInt(PrtRect.Width)).Height, DetailFoto.Width, DetailFoto.Height)
                                e.Graphics.DrawImage(DetailFoto, r)
                                DetailFoto.Dispose()
                            End If
                        End If
                        If ColRect(i).Width > 0 Then
                            ' No code is printed for text rows, for cancelled rows, or when the
                            ' ArtModello flag is off. Continue For moves straight on to the next
                            ' field.
                            If Not print_code OrElse print_delete_line OrElse Not New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).ArtModello Then
                                Continue For
                            End If
                            Dim code_str As String = CStr(CurrRowDetailView("ModID"))
                            ' VendPrtCodiceArt sets how much of the code prints: above 1 it adds
                            ' the size, above 2 it adds the colour, and each needs its CodControl
                            ' flag. For example, ModID A1, MisID M and ColID C at level 3 give
                            ' "A1/M/C"; at level 2 they give "A1/M".
                            If Me.VendPrtCodiceArt > 1 AndAlso New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).ArtMisura Then
                                code_str &= sep_str & CurrRowDetailView("MisID")
                            End If
                            If Me.VendPrtCodiceArt > 2 AndAlso New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).ArtColore Then
                                code_str &= sep_str & CurrRowDetailView("ColID")
                            End If
                            e.Graphics.DrawString(code_str, Me.FontStd, Me.FontBrush, ColRect(i))
                        End If
                    Case "DescMod"
                        If ColRect(i).Width > 0 Then
                            e.Graphics.DrawString(CurrRowDetailView("DescMod").ToString, Me.FontStd, Me.FontBrush, ColRect(i))
                        End If
                    Case "DescMis"
                        If ColRect(i).Width > 0 AndAlso New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).ArtMisura Then
                            e.Graphics.DrawString(CurrRowDetailView("DescMis").ToString, Me.FontStd, Me.FontBrush, ColRect(i))
                        End If
                    Case "DescCol"
                        If ColRect(i).Width > 0 AndAlso New Config.CodControl(CStr(CurrRowDetailView("CodControl"))).ArtColore Then
                            e.Graphics.DrawString(CurrRowDetailView("DescCol").ToString, Me.FontStd, Me.FontBrush, ColRect(i))
                        End If
                    ' Quantity is hidden for text rows and for no-quantity-and-price rows. Price
                    ' and discount are also hidden for no-price rows.
                    Case "Quantita"
                        If ColRect(i).Width > 0 AndAlso print_code AndAlso Not no_print_qty_price Then
                            e.Graphics.DrawString(CurrRowDetailView("Quantita").ToString, Me.FontStd, Me.FontBrush, ColRect(i), Me.FormatCenter)
                        End If
                    Case "Prezzo"
                        If ColRect(i).Width > 0 AndAlso print_code AndAlso Not no_print_qty_price AndAlso Not no_print_price Then
                            e.Graphics.DrawString(CDec(CurrRowDetailView("Prezzo")).ToString(Me.FormatPrezzi), Me.FontStd, Me.FontBrush, ColRect(i), Me.FormatRight)
                        End If
                    Case "Sconto"
                        If ColRect(i).Width > 0 AndAlso print_code AndAlso Not no_print_qty_price AndAlso Not no_print_price AndAlso CurrRowDetailView("Sconto") IsNot DBNull.Value AndAlso CurrRowDetailView("Sconto") <> 0 Then
                            ' The discount is printed only when non-zero, formatted as a
                            ' percentage, so 0.125 prints as "12.5%".
                            e.Graphics.DrawString(CSng(CurrRowDetailView("Sconto")).ToString("0.0%"), Me.FontStd, Me.FontBrush, ColRect(i), Me.FormatCenter)
                        End If
                    Case "QEvaso"
                        ' The shipped and prepared quantities print only when present and
                        ' non-zero, under the same row-type rules as the quantity.
                        If ColRect(i).Width > 0 AndAlso Not no_print_qty_price AndAlso print_code AndAlso CurrRowDetailView("QEvaso") IsNot DBNull.Value AndAlso CurrRowDetailView("QEvaso") <> 0 Then
                            e.Graphics.DrawString(CurrRowDetailView("QEvaso").ToString, Me.FontStd, Me.FontBrush, ColRect(i), Me.FormatCenter)
                        End If
                    Case "QPreparato"
                        If ColRect(i).Width > 0 AndAlso Not no_print_qty_price AndAlso print_code AndAlso CurrRowDetailView("QPreparato") IsNot DBNull.Value AndAlso CurrRowDetailView("QPreparato") <> 0 Then
                            e.Graphics.DrawString(CurrRowDetailView("QPreparato").ToString, Me.FontStd, Me.FontBrush, ColRect(i), Me.FormatCenter)
                        End If
                    Case "Importo"
                        ' The amount prints for every non-text row, including rows whose price or
                        ' quantity is hidden.
                        If ColRect(i).Width > 0 AndAlso print_code Then
                            e.Graphics.DrawString(CDec(CurrRowDetailView("Importo")).ToString(Me.FormatPrezzi), Me.FontStd, Me.FontBrush, ColRect(i), Me.FormatRight)
                        End If
                    Case "Note"
                        If ColRect(i).Width > 0 AndAlso Not (CurrRowDetailView("Note") Is DBNull.Value) Then
                            ' Notes print for every non-text row and also for cancelled rows.
                            If print_code OrElse print_delete_line Then
                                e.Graphics.DrawString(CStr(CurrRowDetailView("Note")), Me.FontStd, Me.FontBrush, ColRect(i))
                            End If
                        End If
                End Select
            Next
        End If
        Return PrtRect.Height
    End Function
    ''' <summary>
    ''' The footer is always LineH tall. SizeOnly returns that height before anything is summed or
    ''' drawn.
    ''' </summary>
    Private Function PrtFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim ResultHeight As Single = Me.LineH
        If SizeOnly Then Return ResultHeight

        Dim Importo As Decimal = 0S
        Dim Quantita As Single = 0S

        ' Totals cover the lines of the offer printed. Quantity leaves out rows flagged
        ' CodNoQtyPrezzo, but their amount is still added.
        For Each drv As dsOfferte.OfferteDetailRow In drM.GetChildRows("FK_OfferteDetail_Offerte")
            Importo += drv.Importo
            If Not New Config.CodControl(CStr(drv.CodControl)).CodNoQtyPrezzo Then
                Quantita += drv.Quantita
            End If
        Next

        ' FormatTotali is the format string for the amount total. The label line starts half a
        ' font height lower and is half LineH tall.
        Dim str As String = Me.FormatTotali
        ' ----- VISUALIZZO I TOTALI
        PrtRectF.Y += (Me.FontStd.GetHeight(e.Graphics) / 2)

        PrtRectF.Height = Me.LineH / 2
        Dim ColW() As Single
        Dim ColRect() As RectangleF
        ' Column cells are built the same way as in PrtDetail, so the quantity total lines up
        ' under the detail columns.
        ColW = Me.ProdFieldWidth
        ColW = FitToWidth(ColW, PrtRectF.Width)

        ReDim ColRect(ColW.Length - 1)
        ' ----- LE COORD QUADRATI DEVO FARLE PER TUTTE LE RIGHE
        For i As Int16 = 0 To ColW.Length - 1
            ColRect(i) = PrtRectF
            ColRect(i).Width = ColW(i)
            If i > 0 Then
                ColRect(i).X = ColRect(i - 1).X + ColRect(i - 1).Width
            End If
        Next

        ' ----- VISUALIZZO I TOTALI
        PrtRectF.X += 16
        PrtRectF.Width -= (16 + ProdFieldWidth(8))
        Dim PrtText As String = Me.FootDesc(0)
        ' The caption FootDesc(1) is used when prices include tax; otherwise FootDesc(0) is used.
        If IsPrezziIvati Then
            PrtText = Me.FootDesc(1)
        End If
        e.Graphics.DrawString(PrtText, Me.FontBold, Me.FontBrush, PrtRectF)

        ' The quantity total is drawn centred in the cell at index 4, whatever field that index
        ' holds. It is left out for the "universal" layout.
        If CurrLayout <> "universal" Then

            e.Graphics.DrawString(Quantita.ToString(), Me.FontBold, Me.FontBrush, ColRect(4), Me.FormatCenter)
        End If
        e.Graphics.DrawString(Importo.ToString(str), Me.FontBold, Me.FontBrush, PrtRectF, Me.FormatRight)

        Return Me.LineH
    End Function
End Class
