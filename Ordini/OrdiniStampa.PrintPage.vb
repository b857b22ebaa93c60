' Prints a batch of order documents, one page per PrintPage event, for the order IDs listed in
' DocsIdToPrint. The form fields CurrRowMain (current document) and CurrRowDetail (next detail row
' in TblCompressa) carry progress from one call to the next. On a document's first page the
' handler loads the order, its customer, the price list and the number formats. Every page then
' lays out the recipient box, the column header, the detail area, the page number and the footer
' in 1/300-inch units. PrtSfondo paints column separators, background fills and an optional
' watermark, and PrtCliente writes the customer address and an optional separate shipping address.
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Imports CfgFileIni = ConfigurazioneIni.ConfigurazioneIni
Imports System.Drawing.Imaging
Imports ConfigurazioneIni

Imports Impostazioni
Imports System.Data.SqlTypes

Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

#Region "Dichiarazioni"
    ''' <summary>
    ''' Horizontal inset of the text inside the recipient box, in document units (12/300 inch).
    ''' </summary>
    Private Const BOXDEST_INSET As Integer = 12

#End Region


#Region "DocumentCreateAll"
    ''' <summary>
    ''' Resumes at CurrRowDetail of document CurrRowMain and prints rows until the detail area is
    ''' full. It sets e.HasMorePages so the PrintDocument calls it again for the rest of this
    ''' document or for the next one.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Every hard-coded size below (550, 1150, 1910, the 70 and 40 gaps) is in these units.
        e.Graphics.PageUnit = GraphicsUnit.Document ' unit is 1/300 of inch

        ' The factor 3 turns 1/100-inch MarginBounds into 1/300-inch document units: a 1-inch left
        ' margin of 100 becomes 300.
        Dim MargSomma As Integer = 3 ' MarginBounds are in 1/100 of inch
        Dim MargLeft As Integer = e.MarginBounds.Left * MargSomma
        Dim MargTop As Integer = e.MarginBounds.Top * MargSomma
        Dim MargWidth As Integer = e.MarginBounds.Width * MargSomma
        Dim MargHeight As Integer = e.MarginBounds.Height * MargSomma

        ' Fonts and the pen are rebuilt on each page from FontStd and BrushStd. LineH is two font
        ' heights measured in the current page unit, and IntestazH is one font height.
        FontBold = New Font(FontStd, FontStyle.Bold)
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)
        LineH = FontStd.GetHeight(e.Graphics) * 2
        IntestazH = LineH / 2

        GrLineWidth = 4
        ' Separator lines use a pen 2 units thinner than the 4-unit box borders.
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)

        ' These flags are set only inside the first-page block below, so on continuation pages of
        ' the same document they stay False.
        Dim IsSpedDiffRagSoc As Boolean = False
        Dim IsSpedTelefonoEmail As Boolean = False

        ' Se è una nuova fattura (al primo passaggio) cerca il cliente in tabella e scrive l'intestazione di fattura
        If CurrRowDetail = 0 Then
            ' Cerca Documento in tabella e scrive intestazione di fattura
            drM = DsOrdini1.Ordini.Rows.Find(DocsIdToPrint(CurrRowMain))

            ' Without a matching order row the handler returns before drawing anything.
            If drM Is Nothing Then
                ' Should never happen
                MsgBox("Assertion failed: DocsIdToPrint returns an invalid Ordini row!")
                Return
            End If

            ' The filter is set before LoadTblCompressa. The detail loops below walk
            ' TblCompressa.DefaultView, not this view.
            DataViewOrdiniDetail.RowFilter = "OrdineID=" & drM.Item("ID").ToString

            LoadTblCompressa()

            ' The customer table is cleared and refilled with only this customer, so
            ' Clienti.Rows(0) used below is the same row as drCli.
            SqlSelectCommand3.Parameters(0).Value = drM.Item("CliID")   ' Parametro per il query della tabella clienti
            DsOrdini1.Clienti.Clear()
            daClienti.Fill(DsOrdini1.Clienti)
            drCli = DsOrdini1.Clienti.FindByID(CInt(drM.Item("CliID")))
            ' CliForLingua picks the language of the "final destination" caption further down.
            CliForLingua = CStr(drCli.Item("Lingua"))

            Termini(drCli)

            Dim ListinoDesc As String = ""
            Dim ListinoID As String = ""

            IsPrezziIvati = False

            ' A distributor's order with a nonzero pool customer uses the pool customer's price
            ' list; otherwise the customer's Listino is used. If the chosen field is null, a
            ' description is built for the warning and the "BASE" list is used instead.
            If (IsDistributor AndAlso (drM.Item("PoolCliID") IsNot DBNull.Value AndAlso CInt(drM.Item("PoolCliID")) <> 0)) Then
                If drM.Item("PoolCliListino") Is DBNull.Value Then
                    ListinoDesc = "Poolkunde Nr. " & CStr(drM.Item("PoolCliID"))
                Else
                    ListinoID = CStr(drM.Item("PoolCliListino"))
                End If
            Else
                If DsOrdini1.Clienti.Rows(0).Item("Listino") Is DBNull.Value Then
                    ListinoDesc = "Kunde Nr. " & CStr(drM.Item("CliID"))
                Else
                    ListinoID = CStr(DsOrdini1.Clienti.Rows(0).Item("Listino"))
                End If
            End If
            If ListinoDesc <> "" Then
                MessageBox.Show("Keine Preislistendefinition " & ListinoDesc & vbCrLf & "fahre fort mit Währung ""Euro""",
                                "Check Preisliste", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                ListinoID = "BASE"  ' Prezzi senza prezzo Listino/Rivenditore
            End If

            ' Whether prices include VAT is decided by the price list finally chosen.
            IsPrezziIvati = GetPrezziIvatiInfo(ListinoID)

            Dim ClsGetPrezzi = New GetPrezzi.GetPrezzi()
            ClsGetPrezzi.ConnStr = SqlConn.ConnectionString
            ClsGetPrezzi.PrezziKeys.TabID = ListinoID
            ClsGetPrezzi.DBType = "Sql"

            ' These defaults stay in place when GetPrezzi returns no format.
            FormatTotali = "#,##0.00"   ' In case of table error
            FormatPrezzi = "#,##0.00"
            If ClsGetPrezzi.FormatPrezzi() IsNot Nothing Then
                ' The returned format must contain a space, because FormatPrezzi keeps only the
                ' part of FormatTotali before the first space.
                FormatTotali = "#,##" & ClsGetPrezzi.FormatPrezzi()
                FormatPrezzi = "#,##" & FormatTotali.Substring(0, FormatTotali.IndexOf(" "c))
            End If

            ' The shipping block counts only when SpedNome is non-blank. Its phone/email line is
            ' added when either SpedTel or SpedEmail is non-blank.
            If drM.Item("SpedNome") IsNot DBNull.Value AndAlso CStr(drM.Item("SpedNome")).Trim <> "" Then
                IsSpedDiffRagSoc = True
                If (drM.Item("SpedTel") IsNot DBNull.Value AndAlso CStr(drM.Item("SpedTel")).Trim <> "") _
                        Or (drM.Item("SpedEmail") IsNot DBNull.Value AndAlso CStr(drM.Item("SpedEmail")).Trim <> "") Then
                    IsSpedTelefonoEmail = True
                End If

                ' Only the distributor's own customer gets this caption override; any other
                ' customer keeps the current CliBoxDesc(0).
                If IsDistributor And CInt(drM.Item("CliID")) = CfgDistributorID Then
                    ' Set specific title for the Distributor customer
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

        Dim BoxDestY, BoxDestH, DescH As Single

        ' BoxDestY is an offset from the top margin. With the envelope option the box top lands at
        ' absolute 550 units, since MargTop is added back when the rectangle is built. It is
        ' raised one LineH when a phone/email line is printed.
        BoxDestY = 0
        DescH = LineH * 0.625
        If CheckCliPosBusta.Checked Then
            BoxDestY = 550 - MargTop
            If IsTelefonoCliente Or IsEmailCliente Then
                BoxDestY -= LineH
            End If
        End If

        ' NumLinee counts the text lines in the recipient box: 2 in name-only mode, 5 in full
        ' mode, plus 1 for first and last name, 1 for phone/email, and 6 (+1) for the shipping
        ' block.
        Dim NumLinee As Short = 0
        If IsDocsNomeCognome Then NumLinee = 1

        If CheckCliOnlyName.Checked Then
            NumLinee += 2
        Else
            NumLinee += 5

            If IsTelefonoCliente Or IsEmailCliente Then NumLinee += 1

            If IsSpedDiffRagSoc Then
                NumLinee += 6
                If IsSpedTelefonoEmail Then NumLinee += 1

                ' With a shipping block the box moves up by five description lines, but never
                ' above the top margin.
                BoxDestY = Math.Max(0, BoxDestY - (DescH * 5))
            End If
        End If

        ' Example: full mode with no extras gives 5 × DescH plus one font height. DescH is 1.25
        ' font heights, so the total is 7.25 font heights; the extra font height pads the text,
        ' which starts half a font height down.
        BoxDestH = DescH * NumLinee + FontStd.GetHeight(e.Graphics)

        Dim BoxDestX As Single = 20
        Dim PrtDefaultGap0 As Single = 40

        Dim BoxDestW As Single
        Dim BoxDestRect As Rectangle
        Dim RectDestPrt As RectangleF
        Dim RectFoglioPosizione As Rectangle

        ' Italian layout: a 1150-unit box sits flush with the right margin, and the logo area is
        ' everything to its left minus a 20-unit gap. Other layouts put the box on the left, at
        ' least 120 units from the page edge and half the width minus 60 wide, and give the logo
        ' the right half.
        If PackageCountry = "IT" Then
            BoxDestW = 1150
            BoxDestRect = New Rectangle(MargLeft + MargWidth - BoxDestW, MargTop + BoxDestY, BoxDestW, BoxDestH)

            RectDestPrt = New RectangleF(BoxDestRect.X + BOXDEST_INSET, BoxDestRect.Y + FontStd.GetHeight(e.Graphics) / 2, BoxDestRect.Width - BOXDEST_INSET, DescH)

            RectFoglioPosizione = New Rectangle(0, 0, MargWidth - BoxDestRect.Width - BoxDestX + MargLeft, 0)
        Else
            BoxDestW = MargWidth / 2
            BoxDestRect = New Rectangle(Math.Max(MargLeft, 120), MargTop + BoxDestY, BoxDestW - PrtDefaultGap0 - 20, BoxDestH)

            RectDestPrt = New RectangleF(BoxDestRect.X + BOXDEST_INSET, BoxDestRect.Y + FontStd.GetHeight(e.Graphics) / 2, BoxDestRect.Width - BOXDEST_INSET, DescH)

            RectFoglioPosizione = New Rectangle(MargLeft + MargWidth / 2, MargTop, MargWidth / 2, 0)
        End If

        Dim PrtDefaultGap1 As Single = 40
        ' The order table starts 70 units below the recipient box.
        Dim BoxOrdiniY As Single = BoxDestY + BoxDestH + 70

        Dim BoxOrdiniColNumber As Int16 = 1
        If ShowPrezzi Then
            BoxOrdiniColNumber = 4
        End If

        Dim BoxRifClientWitdh As Integer = 800

        Dim GrPageNumber As Boolean = True
        Dim RectPageNumber = New RectangleF(1, 1, MargWidth - PrtDefaultGap1, 1)
        Dim PageNumberH As Single
        ' This call is used only for its returned height; the real page-number rectangle is then
        ' anchored to the bottom margin with that height.
        PageNumberH = PrtPageNumber(e, RectPageNumber, GrPageNumber)
        RectPageNumber = New RectangleF(MargLeft + PrtDefaultGap1, MargTop + MargHeight - PageNumberH, MargWidth - PrtDefaultGap1, PageNumberH) ' Detail(s)

        ' Stretches the logo area down to 20 units (BoxDestX reused as the gap) above the order
        ' table when the area starts at the page top.
        RectFoglioPosizione.Height = MargTop + BoxOrdiniY - BoxDestX

        ' *******************************************************************************************************

        Dim DetailLineH As Single = FontStd.GetHeight(e.Graphics) * DefDetailLineH

        ' Like the page-number call, the footer is measured here with no rectangle; it is drawn at
        ' the end of the document.
        Dim RectFooterH As Single = PrtFooter(e, Nothing, GrPageNumber)

        Dim FontTitoloDoc As Font = CType(FontStd.Clone(), Font)
        Dim TitoloDocH As Single = 16

        ' ==============
        Dim TestoDoc As String = ""
        ' The order's own text can be replaced by the customised default text for a confirmation
        ' or a remainder print when that text is non-empty.
        If drM.Item("TestoDoc") IsNot DBNull.Value AndAlso CStr(drM.Item("TestoDoc")).Trim > "" Then
            TestoDoc = CStr(drM.Item("TestoDoc")).Trim
        End If

        If RadioOrdineConferma.Checked And CustTestoDocDefOrdine(0) <> "" Then
            TestoDoc = CustTestoDocDefOrdine(0)
        ElseIf RadioRimanenzaCliente.Checked And CustTestoDocDefOrdine(1) <> "" Then
            TestoDoc = CustTestoDocDefOrdine(1)
        End If

        Dim TestoDocLenght As SizeF
        If TestoDoc <> "" Then
            TestoDocLenght = e.Graphics.MeasureString(TestoDoc, FontTitoloDoc)

            ' Shrinks the note font in 0.25-point steps until the text fits the table width. Its
            ' height is then capped to the space left below the order table's top.
            Dim IncrFontSize As Single = 0
            Do While TestoDocLenght.Width > (MargWidth - PrtDefaultGap1)
                IncrFontSize += 0.25
                FontTitoloDoc = New Font(FontStd.FontFamily, FontStd.Size - IncrFontSize)
                TestoDocLenght = e.Graphics.MeasureString(TestoDoc, FontTitoloDoc)
            Loop

            Dim TitoloDocAvailHeight As Single
            TitoloDocAvailHeight = MargHeight - BoxOrdiniY - PageNumberH - IntestazH - (TitoloDocH * 2)
            If TestoDocLenght.Height > TitoloDocAvailHeight Then TestoDocLenght.Height = TitoloDocAvailHeight
        End If
        ' ==============

        Dim BoxOrdiniH As Single = MargHeight - BoxOrdiniY - PageNumberH - BoxOrdiniColNumber * LineH - RectFooterH - IntestazH - GrLineWidth

        ' Column widths are scaled from ProdFieldWidth to the table width. ChkFitFieldWidth
        ' receives the widths of the columns listed in ChkFitFieldIdx.
        Dim ColWidth As Single()    ' Read fittings from Table
        ColWidth = FitToWidth(ProdFieldWidth, MargWidth - PrtDefaultGap1)

        For i = 0 To ChkFitFieldName.Length - 1
            ChkFitFieldWidth(i) = ColWidth(ChkFitFieldIdx(i))
        Next

        Dim RowFooterIdx As Int32
        Dim CurrDetail As DataRowView
        RowFooterIdx = 0
        ' Save-paper mode measures every remaining row, passing True to PrtDetail as the measuring
        ' call, then restores CurrRowDetail and adds the note box. If the total is smaller than
        ' BoxOrdiniH, MargHeight shrinks by the difference. Example: 2000 available and 1200 used
        ' gives MargHeight − 800, which pulls the page number and footer up.
        If CheckSavePaper.Checked Then
            ' Verifica quante pagine occupa ed eventualmente risparmia
            Dim DetailRect = New RectangleF(0, 0, MargWidth - PrtDefaultGap1, DetailLineH)
            Dim SpazioUsato As Single = 0
            Dim startRowDetail As Integer = CurrRowDetail
            Do While CurrRowDetail < TblCompressa.DefaultView.Count
                SpazioUsato += PrtDetail(e, DetailRect, RowFooterIdx, GrPageNumber)
                CurrRowDetail += 1
            Loop
            CurrRowDetail = startRowDetail

            If TestoDoc <> "" Then SpazioUsato += TestoDocLenght.Height + TitoloDocH * 2

            If SpazioUsato < BoxOrdiniH Then
                MargHeight -= CInt(BoxOrdiniH - SpazioUsato)
                BoxOrdiniH = SpazioUsato
            End If
        End If

        ' The header band is BoxOrdiniColNumber lines tall (4 with prices, 1 without). The detail
        ' area sits below it, and the footer box follows directly below the detail area.
        Dim BoxOrdiniRect = New Rectangle(MargLeft + PrtDefaultGap1, MargTop + BoxOrdiniY,
                                                  MargWidth - PrtDefaultGap1, MargHeight - BoxOrdiniY - PageNumberH)

        Dim BoxOrdiniColHRect As New Rectangle(BoxOrdiniRect.X, BoxOrdiniRect.Y, BoxOrdiniRect.Width, LineH * BoxOrdiniColNumber)
        Dim RectIntestaz = New RectangleF(BoxOrdiniColHRect.X, BoxOrdiniColHRect.Y, BoxOrdiniColHRect.Width, LineH)

        Dim RectOrdini = New Rectangle(BoxOrdiniRect.X, BoxOrdiniRect.Y + BoxOrdiniColHRect.Height,
                                       BoxOrdiniRect.Width, BoxOrdiniH + IntestazH + GrLineWidth) ' Detail(s)
        Dim BoxFooterRect As New RectangleF(BoxOrdiniRect.X, RectOrdini.Y + RectOrdini.Height,
                                            BoxOrdiniRect.Width, RectFooterH)

        Dim BoxRifClient = New RectangleF(BoxOrdiniRect.X + BoxOrdiniRect.Width - BoxRifClientWitdh, RectOrdini.Y + RectOrdini.Height,
                                          BoxRifClientWitdh, LineH)

        ' Detail areas narrower than 1910 units (about 6.4 inches) cancel the print job with a
        ' message.
        If RectOrdini.Width < 1910 Then
            MsgBox("Die eingestellte Druckfläche ist zu klein!")
            e.Cancel = True
            Exit Sub
        End If

        ' Boxes, logo and backgrounds are drawn only when SalesPrintGraphics is set; the text
        ' below is printed either way.
        If SalesPrintGraphics Then
            If CheckLogoDitta.Checked Then
                If OrdiniLogoPage Then
                    PrtLogoDittaFullPage(e)
                Else
                    PrtLogoDitta(e, RectFoglioPosizione)
                End If
            End If

            Dim DittaPen As New Pen(BrushStd.Color, GrLineWidth)
            e.Graphics.DrawRectangle(DittaPen, BoxDestRect)
            e.Graphics.DrawRectangle(DittaPen, BoxOrdiniColHRect)

            e.Graphics.DrawRectangle(DittaPen, RectOrdini)
            ' The background is inset by half the border width so the fills do not paint over the
            ' border lines.
            PrtSfondo(e, New Rectangle(RectOrdini.X + GrLineWidth / 2,
                                       RectOrdini.Y + GrLineWidth / 2,
                                       RectOrdini.Width - GrLineWidth,
                                       RectOrdini.Height - GrLineWidth))

            e.Graphics.DrawRectangle(DittaPen, New Rectangle(BoxFooterRect.X, BoxFooterRect.Y, BoxFooterRect.Width, BoxFooterRect.Height))
            DittaPen.Dispose()
        End If

        PrtCliente(e, RectDestPrt, IsSpedDiffRagSoc, IsSpedTelefonoEmail)

        PrtHeader(e, RectIntestaz)

        ' Se è l'ultima riga mostra il prezzo totale del documento
        ' =========================================================
        Dim RectDetail As New RectangleF(RectOrdini.X + GrLineWidth - 2, RectOrdini.Y, RectOrdini.Width - (GrLineWidth - 2) * 2, DetailLineH)

        RowFooterIdx = 0
        ' HasMorePages is cleared first and set only when a row or the note does not fit.
        e.HasMorePages = False
        Do While CurrRowDetail < TblCompressa.DefaultView.Count
            CurrDetail = TblCompressa.DefaultView.Item(CurrRowDetail)

            Dim DescrLen As Single

            ' Se le righe eccedono lo spazio passa alla nuova pagina
            DescrLen = PrtDetail(e, RectDetail, RowFooterIdx, True)
            If RectDetail.Y + DescrLen + IntestazH > RectOrdini.Y + RectOrdini.Height Then
                e.HasMorePages = True
                Exit Do
            End If

            DescrLen = PrtDetail(e, RectDetail, RowFooterIdx, False)

            RectDetail.Y += DescrLen
            RowFooterIdx += 1

            CurrRowDetail += 1

        Loop

        ' The note is printed only after the last row. If it does not fit, the next call sees
        ' CurrRowDetail equal to Count, skips the first-page block and the row loop, and prints
        ' the note alone on a new page.
        If CurrRowDetail = TblCompressa.DefaultView.Count Then ' E' l'ultima riga del documento

            ' ======= Stampa la nota/messaggio
            If TestoDoc <> "" Then
                Dim BoxTestoWidth As Single = TestoDocLenght.Width + (TitoloDocH * 2)
                Dim BoxTestoH As Single = TestoDocLenght.Height + TitoloDocH * 2

                If RectDetail.Y + BoxTestoH + IntestazH > RectOrdini.Y + RectOrdini.Height Then
                    e.HasMorePages = True
                Else
                    ' The note box is centred in the detail area, starts IntestazH below the last
                    ' row and is padded by TitoloDocH (16 units) on each side.
                    Dim BoxTestoX As Single = (RectOrdini.Width - BoxTestoWidth) / 2
                    Dim RectTestoBox = New Rectangle(RectOrdini.X + BoxTestoX, RectDetail.Y + IntestazH, BoxTestoWidth, BoxTestoH)
                    Dim RectTesto As RectangleF = New Rectangle(RectTestoBox.X + TitoloDocH, RectTestoBox.Y + TitoloDocH, TestoDocLenght.Width + TitoloDocH, TestoDocLenght.Height + TitoloDocH)

                    ' Stampa la nota in background dentro la cella
                    e.Graphics.FillRectangle(Brushes.WhiteSmoke, RectTestoBox)
                    Using GrayBrush As New SolidBrush(System.Drawing.Color.Gray)
                        Using GrayPen As New Pen(GrayBrush, GrLineWidth)
                            e.Graphics.DrawRectangle(GrayPen, RectTestoBox)
                        End Using
                    End Using

                    e.Graphics.DrawString(TestoDoc, FontTitoloDoc, Brushes.Black, RectTesto)

                End If
            End If
            ' ======= Fine Stampa Nota nell'ultima pagina

        End If

        GrPageNumber = False

        ' This second call places the page number in the bottom rectangle computed earlier.
        PrtPageNumber(e, RectPageNumber, GrPageNumber)

        ' Once a document is complete its footer is printed and the counters move to the next ID.
        ' Resetting CurrRowDetail to 0 makes the next call run the first-page block, and
        ' HasMorePages stays True only while IDs remain.
        If e.HasMorePages = False Then
            PrtFooter(e, BoxFooterRect, False)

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

    ''' <summary>
    ''' Columns are refitted to this rectangle's width, and only columns with a positive width
    ''' count. SfondoRighe draws a separator before every visible column except the first, and
    ''' SfondoRetino alternates light gray and light yellow fills by visible-column index.
    ''' </summary>
    Private Sub PrtSfondo(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                  ByVal DetailRect As Rectangle)


        Dim ColWidth As Single()    ' Read fittings from Table
        ColWidth = FitToWidth(ProdFieldWidth, DetailRect.Width)

        Dim ColX As Integer = 0
        Dim FieldIdx As Short = 0
        For fld As Short = 0 To ColWidth.Length - 1
            If ColWidth(fld) > 0 Then

                If SfondoRighe AndAlso FieldIdx > 0 Then
                    e.Graphics.DrawLine(PenStd, DetailRect.X + ColX, DetailRect.Y, DetailRect.X + ColX, DetailRect.Y + DetailRect.Height)
                End If

                If SfondoRetino Then
                    Dim DetailRectBGColor As Rectangle = DetailRect
                    DetailRectBGColor.Width = ColWidth(fld)
                    DetailRectBGColor.X += ColX

                    If FieldIdx Mod 2 = 0 Then
                        e.Graphics.FillRectangle(Brushes.LightGray, DetailRectBGColor)
                    Else
                        e.Graphics.FillRectangle(Brushes.LightYellow, DetailRectBGColor)
                    End If
                End If

                ColX += CInt(ColWidth(fld))
                FieldIdx += 1
            End If
        Next

        ' =================== Sfondo Watersign (Layer for Background image first instance)

        If SfondoWaterSign AndAlso isPrtWatersignNoBildMessage Then
            Dim DimImg As Single() = {0, 0}

            Dim PathBackFile As String = PicturePath & "\Logo" & DittaKeyNbr & "\LogoWatersign.jpg"
            Try
                Dim imgOriginal = Image.FromFile(PathBackFile)
                DimImg(0) = imgOriginal.Width
                DimImg(1) = imgOriginal.Height
                Dim RectImg = ResizeLogo(DimImg, DetailRect, True)

                Dim Opacity As Single = 0.25F

                ' An identity colour matrix except for the alpha term draws the image at 25% of
                ' its opacity.
                Dim array As Single()() =
                {New Single() {1, 0, 0, 0, 0},
                 New Single() {0, 1, 0, 0, 0},
                 New Single() {0, 0, 1, 0, 0},
                 New Single() {0, 0, 0, Opacity, 0},
                 New Single() {0, 0, 0, 0, 1}}
                Dim colorMatrix As ColorMatrix = New ColorMatrix(array)

                ' Create an ImageAttributes object array of 5 r,g,b,a,b values
                Dim imgAttribute As ImageAttributes = New ImageAttributes()
                imgAttribute.SetColorMatrix(colorMatrix, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)

                e.Graphics.DrawImage(imgOriginal, RectImg, 0, 0, imgOriginal.Width, imgOriginal.Height, GraphicsUnit.Pixel, imgAttribute)

                imgOriginal.Dispose()
            Catch ex As Exception
                isPrtWatersignNoBildMessage = False
                MsgBox("Bilddatei " & PathBackFile & " nicht mehr vorhanden!")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Writes the address one line at a time, moving PrtRect.Y down by the line height after each
    ''' line. PrtRect is a structure passed ByVal, so the caller's rectangle is unchanged.
    ''' </summary>
    Private Sub PrtCliente(ByVal e As System.Drawing.Printing.PrintPageEventArgs,
                           ByVal PrtRect As RectangleF, ByVal SpedDiffRagSoc As Boolean, ByVal SpedTelefonoEmail As Boolean)

        Dim FontCliTestata As New Font(FontStd, FontStyle.Bold Or FontStyle.Underline)

        ' ================ Stamp the destination customer
        Dim RectDest As RectangleF = New RectangleF(PrtRect.X, PrtRect.Y,
                                                     PrtRect.Width - 10, PrtRect.Height)
        e.Graphics.DrawString("" & drCli("Intestazione"), FontStd, Brushes.Black, RectDest)
        PrtRect.Y += PrtRect.Height         ' Step Down for next line

        e.Graphics.DrawString(CStr(drCli("RagioneSoc")), FontBold, Brushes.Black, PrtRect)
        If CheckCliOnlyName.Checked Then
            ' In name-only mode the customer ID is right-aligned on the same line as the company
            ' name.
            e.Graphics.DrawString("(#" & CStr(drCli("ID")) & ")", FontBold, Brushes.Black,
                                  New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 8, PrtRect.Height), FormatRight)
        End If
        PrtRect.Y += PrtRect.Height         ' Step Down for next line

        If CheckCliOnlyName.Checked = False Then
            If IsDocsNomeCognome Then
                e.Graphics.DrawString(drCli("Nome") & " " & drCli("Cognome"), FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
            End If
            e.Graphics.DrawString("" + drCli("Indirizzo"), FontStd, Brushes.Black, PrtRect)
            PrtRect.Y += PrtRect.Height         ' Step Down for next line

            Dim SCap As String = ""
            If drCli("Cap") IsNot DBNull.Value Then SCap = CStr(drCli("Cap")) & " - "
            Dim Sprov As String = ""
            If drCli("Provincia") IsNot DBNull.Value Then Sprov = " (" & CStr(drCli("Provincia")) & ")"
            e.Graphics.DrawString(SCap & drCli("Localita") & Sprov, FontBold, Brushes.Black, PrtRect)
            PrtRect.Y += PrtRect.Height         ' Step Down for next line

            e.Graphics.DrawString("" & drCli("Nazione"), FontStd, Brushes.Black, PrtRect)

            ' Phone (left) and email (right-aligned, 10 units in) share one line, and each appears
            ' only when its option is on and the field is non-empty.
            If IsTelefonoCliente Or IsEmailCliente Then
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
                If IsTelefonoCliente AndAlso drCli("Telefono") IsNot DBNull.Value AndAlso String.IsNullOrEmpty(CStr(drCli("Telefono"))) = False Then
                    e.Graphics.DrawString("(" & CStr(drCli("Telefono")) & ")", FontStd, Brushes.Black, PrtRect)
                End If
                If IsEmailCliente AndAlso drCli("EmailDitta") IsNot DBNull.Value AndAlso String.IsNullOrEmpty(CStr(drCli("EmailDitta"))) = False Then
                    e.Graphics.DrawString("(" & CStr(drCli("EmailDitta")) & ")", FontStd, Brushes.Black,
                                          New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height), FormatRight)
                End If
            End If

            If SpedDiffRagSoc Then

                ' Two steps move past the last customer line and leave one blank line before the
                ' shipping caption.
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
                e.Graphics.DrawString(CliBoxDesc(0), FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
                e.Graphics.DrawString("" & drM("SpedNome"), FontBold, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
                e.Graphics.DrawString("" & drM("SpedInd"), FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height         ' Step Down for next line

                SCap = ""
                If drM("SpedCap") IsNot DBNull.Value Then SCap = CStr(drM("SpedCap")) & " - "
                Sprov = ""
                If drM("SpedProv") IsNot DBNull.Value Then Sprov = " (" & CStr(drM("SpedProv")) & ")"
                e.Graphics.DrawString(SCap & drM("SpedLoc") & Sprov, FontBold, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height         ' Step Down for next line
                e.Graphics.DrawString("" & drM("SpedNaz"), FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height         ' Step Down for next line

                ' Only null values are checked here; SpedTelefonoEmail was already set from
                ' non-blank values in the page handler.
                If SpedTelefonoEmail Then
                    If drM("SpedTel") IsNot DBNull.Value Then
                        e.Graphics.DrawString("(" & CStr(drM("SpedTel")) & ")", FontStd, Brushes.Black, PrtRect)
                    End If
                    If drM("SpedEmail") IsNot DBNull.Value Then
                        e.Graphics.DrawString("(" & CStr(drM("SpedEmail")) & ")", FontStd, Brushes.Black,
                                              New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height), FormatRight)
                    End If
                End If

            End If

        End If

    End Sub

#End Region


End Class
