' Draws the footer band of a printed invoice page and checks the invoice totals on the way.
' PrtFooter is called twice: first with SizeOnly to learn how tall the band is, then to draw it
' into the rectangle given. The "FATRIC" type draws only a totals box. Any other type draws an
' optional payment-discount strip, a due-date table (PrtPagamenti), a VAT table (PrtTabIva), a
' totals box (PrtTotFattura) and declaration lines underneath. The helpers share the invoice row
' drM, the client row drCli, LineH and the shared fonts; PrtTotFattura also sets SplitPayTotDoc
' and SplitPayIva, which PrtSplitPayTotale prints.
Imports System.Drawing.Printing

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the footer height when SizeOnly is True. In draw mode no Return is reached, so the
    ''' result is 0 and only the drawing matters. The measuring pass has to read the same drM and
    ''' client data as the drawing pass, or the reserved height will not match what is drawn.
    ''' </summary>
    Private Function PrtFooter(ByVal e As PrintPageEventArgs, ByVal PrtRect As Rectangle, ByVal SizeOnly As Boolean,
            ByVal IsPrezziIvatiNoIva As Boolean) As Single
        Select Case TipoFatturaID

            Case "FATRIC"

                ' The totals box takes the second width returned by FitToWidth and sits to the
                ' right of the first, which stays empty.
                Dim ColsW() As Single = {840, 160}
                ColsW = FitToWidth(ColsW, PrtRect.Width)

                ' A fixed height of two lines, because this layout has no payment or VAT tables.
                Dim RigaH As Single = LineH * 2
                If SizeOnly Then
                    Return RigaH
                Else
                    Dim PrtRectF As New RectangleF(PrtRect.X + ColsW(0), PrtRect.Y, ColsW(1), RigaH)
                    PrtTotFattura(e, PrtRectF, IsPrezziIvatiNoIva)
                End If

            Case Else

                ' Heights are counted in half-line units, because each table row advances by
                ' LineH/2. Both counters start at 1 to cover the header row of their table.
                Dim i As Int16
                Dim numPagScad As Integer = 1
                Dim numRigheIva As Integer = 1
                Dim numRigheDic As Integer = 0

                For i = 0 To 2
                    If Not drM("ScadData" & i + 1) Is System.DBNull.Value Then numPagScad += 1
                    If Not drM("IvaID" & i + 1) Is System.DBNull.Value Then
                        numRigheIva += 1
                    End If
                Next
                ' With two or more VAT rates numRigheIva exceeds 2, and PrtTabIva then prints an
                ' extra row with the summed taxable amounts and taxes, so one more row is
                ' reserved.
                If numRigheIva > 2 Then numRigheIva += 1

                Dim PrintDichExport As Boolean = False
                ' Each declaration block adds 2 half-line units, which is one full LineH. Export
                ' text is added only when the client's country is listed in
                ' NazioniDichiarazExport.
                If IsIntraStat Or IsDichIntento Then numRigheDic += 2
                If Not drCli("Nazione") Is System.DBNull.Value AndAlso
                        NazioniDichiarazExport.Contains(drCli("Nazione")) Then
                    numRigheDic += 2
                    PrintDichExport = True
                End If

                'determina altezza riga con massimo numero di righe tra pagamenti e imposte
                Dim ScontoPagH As Single = 0
                Dim IsScontoPag As Boolean = False
                If Not drM("ScontoPag") Is System.DBNull.Value AndAlso drM("ScontoPag") <> 0 Then
                    IsScontoPag = True
                    ' The discount strip is 0.65 of a line tall. It is only reserved when
                    ' ScontoPag holds a non-zero value.
                    ScontoPagH = LineH * 0.65
                End If
                ' Example: with LineH = 40, two due dates (numPagScad = 3), one VAT rate
                ' (numRigheIva = 2), one declaration (numRigheDic = 2) and a discount: (3+1)*40/2
                ' = 80, plus 2*40/2 = 40, plus 26 for the strip, giving FooterH = 146.
                Dim FooterPagTotH As Single = ((Math.Max(numPagScad, numRigheIva) + 1) * LineH) / 2
                Dim FooterH As Single = FooterPagTotH + ((numRigheDic * LineH) / 2) + ScontoPagH
                If SizeOnly Then
                    Return FooterH
                Else
                    'Stampa riquadri footer e totali
                    Dim ColsW() As Single = {304, 534, 162}
                    ' Three columns: payments, VAT table and the totals box on the right. The
                    ' later declaration text is kept out of the totals column by subtracting
                    ' ColsW(2) from its width.
                    ColsW = FitToWidth(ColsW, PrtRect.Width)
                    If IsScontoPag Then
                        Dim RectScontoF As New RectangleF(PrtRect.X, PrtRect.Y, ColsW(0) + ColsW(1), ScontoPagH)
                        PrtScontoPag(e, RectScontoF)
                        ' Moving Y down places the payment and VAT boxes below the strip. The
                        ' totals rectangle subtracts ScontoPagH again, so it starts at the
                        ' original top and runs the full FooterH beside the strip.
                        PrtRect.Y += ScontoPagH
                    End If
                    'pagamenti
                    Dim PrtRectPagF As New RectangleF(PrtRect.X, PrtRect.Y,
                        ColsW(0), FooterPagTotH)
                    'tabella iva con esigibilita ed oneri
                    Dim PrtRectIvaF As New RectangleF(PrtRectPagF.X + PrtRectPagF.Width, PrtRect.Y,
                             ColsW(1), FooterPagTotH)
                    'totali
                    Dim PrtRectTotF As New RectangleF(PrtRectIvaF.X + PrtRectIvaF.Width, PrtRect.Y - ScontoPagH,
                            ColsW(2), FooterH)

                    'Stampa totali e footer
                    e.Graphics.DrawLine(PenStd, PrtRect.X, PrtRect.Y + FooterPagTotH, PrtRect.X + PrtRectPagF.Width + PrtRectIvaF.Width, PrtRect.Y + FooterPagTotH)
                    ' The payments and VAT boxes are both FooterPagTotH tall, and the rule drawn
                    ' above marks their common bottom edge. PrtTotFattura also recomputes the
                    ' split-payment amounts each time it is called.
                    PrtPagamenti(e, PrtRectPagF)
                    PrtTabIva(e, PrtRectIvaF)
                    PrtTotFattura(e, PrtRectTotF, IsPrezziIvatiNoIva)
                    'Stampa commenti dichiarazione export e dich. intento
                    PrtRect.Y += FooterPagTotH
                    ' Declaration lines stack below the tables. Each one is drawn a quarter line
                    ' lower for spacing and then moves Y down a full LineH.
                    If IsIntraStat Then
                        Dim MyStr1 As String
                        ' Only "Deu" gets the German wording; every other language, "Ita"
                        ' included, gets the Italian wording.
                        Select Case CliForLingua
                            Case "Ita"
                                MyStr1 = "Cessione intracomunitaria. Nomenclatura combinata: " & drIntra("NomencComb")
                                Dim MyStr2 As String = ", Massa netta: kg "
                                ' When the net mass is missing, its label is left out as well, not
                                ' printed with an empty value.
                                If Not drIntra("MassaNetta") Is System.DBNull.Value Then
                                    MyStr2 &= drIntra("MassaNetta")
                                    MyStr1 &= MyStr2
                                End If
                            Case "Deu"
                                MyStr1 = "Innergemeinschaftlicher Verkauf. Zolltarifnummer: " & drIntra("NomencComb")
                                Dim MyStr2 As String = ", Nettogewicht: Kg "
                                If Not drIntra("MassaNetta") Is System.DBNull.Value Then
                                    MyStr2 &= drIntra("MassaNetta")
                                    MyStr1 &= MyStr2
                                End If
                            Case Else
                                MyStr1 = "Cessione intracomunitaria. Nomenclatura combinata: " & drIntra("NomencComb")
                                Dim MyStr2 As String = ", Massa netta: kg "
                                If Not drIntra("MassaNetta") Is System.DBNull.Value Then
                                    MyStr2 &= drIntra("MassaNetta")
                                    MyStr1 &= MyStr2
                                End If
                        End Select
                        e.Graphics.DrawString(MyStr1, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y + LineH / 4,
                                PrtRect.Width - ColsW(2), LineH))
                        PrtRect.Y += LineH
                    End If
                    If IsDichIntento Then
                        Dim MyStr3 As String
                        ' Only "Ita" gets the Italian label; any other language, including "Eng",
                        ' gets the German one.
                        Select Case CliForLingua
                            Case "Ita"
                                MyStr3 = "Dichiarazione d'intento: "
                            Case Else
                                MyStr3 = "Absicht Erklärung: "
                        End Select
                        ' When the client has no declaration text, the label is printed alone.
                        If Not drCli("DichIntento") Is System.DBNull.Value Then
                            MyStr3 &= drCli("DichIntento")
                        End If
                        e.Graphics.DrawString(MyStr3, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y + LineH / 4,
                                PrtRect.Width - ColsW(2), LineH))
                        PrtRect.Y += LineH
                    End If
                    If PrintDichExport Then
                        ' The export text uses a font 3.5 size units smaller than FontStd. The
                        ' font is created on each call and disposed right after drawing.
                        Dim FontStdSmall As New Font(FontStd.FontFamily, FontStd.Size - 3.5)
                        e.Graphics.DrawString(EsportatoreAutorizzatoTxt, FontStdSmall, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y,
                                PrtRect.Width - ColsW(2), LineH))
                        FontStdSmall.Dispose()
                    End If
                End If
        End Select

    End Function

    ''' <summary>
    ''' Draws a rule along the bottom of the strip and computes a padding that centres one FontStd
    ''' line vertically. The payment terms are looked up by drM("PagamentoID"); when no terms are
    ''' found, only the rule is drawn. The left text joins ScontoPagDesc(0), the ScontoCond
    ''' percentage to two decimals, ScontoPagDesc(1) and ScontoPagImp. The discount amount goes
    ''' right-aligned at the far right.
    ''' </summary>
    Private Sub PrtScontoPag(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF)
        e.Graphics.DrawLine(PenStd, PrtRect.X, PrtRect.Y + PrtRect.Height, PrtRect.X + PrtRect.Width, PrtRect.Y + PrtRect.Height)
        Dim Pad As Single = (PrtRect.Height - FontStd.GetHeight(e.Graphics)) / 2
        PrtRect.X += Pad
        PrtRect.Y += Pad

        Dim drP As DataRow = DsFatture1.TabPagamenti.FindByID(drM("PagamentoID"))
        If Not drP Is Nothing Then
            e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(PrtRect.X - GrLineWidth, PrtRect.Y - GrLineWidth, PrtRect.Width - GrLineWidth, PrtRect.Height - GrLineWidth))
            Dim MyStr As String = ScontoPagDesc(0) & CSng(drP("ScontoCond")).ToString("0.00") & ScontoPagDesc(1)
            MyStr &= CDec(drM("ScontoPagImp")).ToString(FormatPrezzi)
            Dim MyStr2 As String = ScontoPagDesc(0) & "   " & CDec(drM("ScontoPag")).ToString(FormatPrezzi)
            e.Graphics.DrawString(MyStr, FontStd, Brushes.Black, PrtRect)
            ' Example: with a width of 600, the amount rectangle starts 420 units in and is 177
            ' wide, which leaves a 3-unit margin before the right edge.
            PrtRect.X += PrtRect.Width * 0.7
            PrtRect.Width *= 0.295
            e.Graphics.DrawString(MyStr2, FontStd, Brushes.Black, PrtRect, FormatRight)
        End If

    End Sub

    ''' <summary>
    ''' Draws three header cells from FootPagamDesc and a vertical rule after every column, the last
    ''' one included. Up to three due dates (ScadData1..3, with amounts in Scad1..3) go into the
    ''' first two columns; this method puts no data in the third column.
    ''' </summary>
    Private Sub PrtPagamenti(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF)

        Dim HeaderH As Single = LineH / 2
        Dim ColsW() As Single = {435, 435, 130}
        ColsW = FitToWidth(ColsW, PrtRect.Width)

        Dim PrtRowF() As RectangleF = GetLineRectF(e, PrtRect, ColsW, HeaderH)
        Dim i As Int16
        'header delle scadenze
        For i = 0 To ColsW.Length - 1
            e.Graphics.DrawString(FootPagamDesc(i), FontIntestaz, Brushes.Black, PrtRowF(i), FormatCenter)
            e.Graphics.DrawLine(PenStd, PrtRowF(i).X + PrtRowF(i).Width, PrtRect.Y,
                        PrtRowF(i).X + PrtRowF(i).Width, PrtRect.Y + PrtRect.Height)
        Next
        e.Graphics.DrawLine(PenStd, PrtRect.X, PrtRect.Y + HeaderH, PrtRect.X + PrtRect.Width, PrtRect.Y + HeaderH)

        'scadenze
        For i = 0 To 2
            ' Y moves down half a line before each row, so the first row sits just under the
            ' header. A slot with no date still uses its position, so it is left blank.
            PrtRect.Y += HeaderH
            PrtRowF = GetLineRectF(e, PrtRect, ColsW, LineH)
            If Not drM("ScadData" & i + 1) Is System.DBNull.Value Then
                e.Graphics.DrawString(CDate(drM("ScadData" & i + 1)).ToShortDateString, FontStd, Brushes.Black, PrtRowF(0))
                e.Graphics.DrawString(CDec(drM("Scad" & i + 1)).ToString(FormatTotali), FontStd, Brushes.Black, PrtRowF(1), FormatRight)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Columns hold the taxable amount, the tax and the rate description, with vertical rules
    ''' between columns but not after the last. Unlike the payments table, rows are packed: Y moves
    ''' only for VAT slots that are present.
    ''' </summary>
    Private Sub PrtTabIva(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF)

        Dim HeaderH As Single = LineH / 2
        Dim ColsW() As Single = {210, 200, 590}
        ColsW = FitToWidth(ColsW, PrtRect.Width)

        Dim PrtRowF() As RectangleF = GetLineRectF(e, PrtRect, ColsW, HeaderH)
        Dim i As Int16
        For i = 0 To ColsW.Length - 1
            e.Graphics.DrawString(FootIvaDesc(i), FontIntestaz, Brushes.Black, PrtRowF(i), FormatCenter)
            If i < ColsW.Length - 1 Then
                e.Graphics.DrawLine(PenStd, PrtRowF(i).X + PrtRowF(i).Width, PrtRect.Y,
                        PrtRowF(i).X + PrtRowF(i).Width, PrtRect.Y + PrtRect.Height)
            End If
        Next
        e.Graphics.DrawLine(PenStd, PrtRect.X, PrtRect.Y + HeaderH, PrtRect.X + PrtRect.Width, PrtRect.Y + HeaderH)

        'aliquote iva
        Dim ContAgg As Integer = 0
        Dim TotImp As Decimal = 0
        Dim TotIva As Decimal = 0
        For i = 0 To 2
            If Not drM("IvaID" & i + 1) Is System.DBNull.Value Then
                PrtRect.Y += HeaderH
                PrtRowF = GetLineRectF(e, PrtRect, ColsW, LineH)
                ContAgg += 1
                TotImp += CDec(drM("Imponibile" & i + 1))
                TotIva += CDec(drM("Iva" & i + 1))
                Dim drIva As DataRow = DsFatture1.TabIva.FindByID(drM("IvaID" & i + 1))
                e.Graphics.DrawString(CDec(drM("Imponibile" & i + 1)).ToString(FormatPrezzi), FontStd, Brushes.Black, PrtRowF(0), FormatRight)
                ' A zero tax amount is left blank rather than printed as zero.
                If drM("Iva" & i + 1) <> 0 Then
                    e.Graphics.DrawString(CDec(drM("Iva" & i + 1)).ToString(FormatPrezzi), FontStd, Brushes.Black, PrtRowF(1), FormatRight)
                End If


                Dim LingaIva As String
                ' The description column is chosen by language as "Iva" plus the language code.
                ' Any language other than Ita, Deu or Eng falls back to the Italian column.
                If CliForLingua = "Ita" Or CliForLingua = "Deu" Or CliForLingua = "Eng" Then
                    LingaIva = CliForLingua
                Else
                    LingaIva = "Ita"
                End If

                If Not drIva Is Nothing Then
                    If Not drIva("Iva" & LingaIva) Is Nothing Then

                        Dim Msg As String = ""
                        ' When the rate ID matches an entry of ReverseChargeIDs after trimming
                        ' both sides, the description is prefixed with FootIvaDesc(3). Only the
                        ' first match is used.
                        If ReverseChargeIDs.Length > 0 Then
                            For j As Int16 = 0 To ReverseChargeIDs.Length - 1
                                If ReverseChargeIDs(j).Trim = CStr(drM("IvaID" & i + 1)).Trim Then
                                    Msg = FootIvaDesc(3) & " "
                                    Exit For
                                End If
                            Next
                        End If

                        e.Graphics.DrawString(Msg + drIva("Iva" & LingaIva), FontStd, Brushes.Black, PrtRowF(2))
                    End If
                End If
            End If
        Next

        'Stampa saldo imponibili e imposte se le aliquote totali sono maggiori di una
        If ContAgg > 1 Then
            ' A summary row is printed only with two or more rates; PrtFooter reserves room for it
            ' through its numRigheIva > 2 rule.
            PrtRect.Y += LineH
            PrtRowF = GetLineRectF(e, PrtRect, ColsW, HeaderH)
            e.Graphics.DrawString(TotImp.ToString(FormatPrezzi), FontStd, Brushes.Black, PrtRowF(0), FormatRight)
            e.Graphics.DrawString(TotIva.ToString(FormatPrezzi), FontStd, Brushes.Black, PrtRowF(1), FormatRight)
        End If


    End Sub

    ''' <summary>
    ''' Cross-checks the sum of the document lines against the stored VAT totals, then draws the
    ''' yellow totals box. Mismatches are shown in a message box, or are queued in
    ''' msgAvvisoFattDiretta and msgBloccoFattDiretta when isFattDiretta is set.
    ''' </summary>
    Private Sub PrtTotFattura(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF,
              ByVal IsPrezziIvatiNoIva As Boolean)
        'TotRighe aggiunto per ricarico prezzi con regalo riepilogativo 17/7/21
        Dim TotRighe As Decimal = 0
        Dim TotImpon As Decimal = 0
        ' The split-payment sums are reset on every call, so printing the same page again does not
        ' add them up twice.
        SplitPayTotDoc = 0
        SplitPayIva = 0
        ' TotRighe uses the rows visible through TblCompressa's default view, minus the payment
        ' discount.
        For Each drv As DataRowView In TblCompressa.DefaultView
            TotRighe += CDec(drv("Importo"))
        Next
        If Not drM("ScontoPag") Is System.DBNull.Value Then
            TotRighe -= CDec(drM("ScontoPag"))
        End If

        '8/3/22 calcola subito TotFattura perche' MsgBox prima dei totali stampa
        Dim TotFattura As Decimal = 0
        ' All three Imponibile and Iva slots are read without a DBNull check, so each one must
        ' hold a value, because CDec of DBNull throws. SplitPayIva builds up the negated tax.
        ' Example: taxable 100 and tax 22 give SplitPayTotDoc 122 and SplitPayIva -22.
        For i As Int16 = 1 To 3
            TotImpon += CDec(drM("Imponibile" & i))
            TotFattura += CDec(drM("Imponibile" & i)) + CDec(drM("Iva" & i))
            'modificato 26/4/16 per split payment
            SplitPayTotDoc += CDec(drM("Imponibile" & i)) + CDec(drM("Iva" & i))
            SplitPayIva -= CDec(drM("Iva" & i))
        Next

        Dim OssDesc As String = Nothing
        If OssEnabled AndAlso Not drM("OSS") Is System.DBNull.Value Then
            OssDesc = drM("OSS")
        End If

        '8/3/22
        'Test Imponibili con  divergenza >0.00
        'TotRighe Italiane e tedesche al netto di sconti e  merce/imballi, 
        '            senza agg. trasporto che puo' avere Iva mista
        'TotImpon   e TotFattura x Estera ricavati da Db (confrontare poi con xml importato)
        '            altrimenti forzare aggiungendo sconti dal Pagamento (ma non merce e agg.trasporto)


        TotRighe = Math.Round(TotRighe, 3)
        ' The check passes when the line sum equals either the taxable total or the grand total,
        ' which covers both net and VAT-inclusive line amounts. It is skipped entirely when
        ' IsPrezziIvatiNoIva is set.
        TotImpon = Math.Round(TotImpon, 3)
        TotFattura = Math.Round(TotFattura, 3)

        If Not IsPrezziIvatiNoIva AndAlso TotRighe <> TotImpon AndAlso TotRighe <> TotFattura Then

            Dim mgs As String() = {"", ""}
            ' A difference that still shows at two decimals is a real mismatch. Example: a line
            ' sum of 100.004 against a taxable total of 100.000 differs only in the third decimal,
            ' because both round to 100.00, so it takes the Info branch.
            If Math.Round(TotRighe, 2) <> Math.Round(TotImpon, 2) AndAlso Math.Round(TotRighe, 2) <> Math.Round(TotFattura, 2) Then
                If Not OssDesc Is Nothing Then
                    mgs(0) = "Zeilensumme und Rechnungsbetrag verschieden (" & (TotRighe - TotFattura).ToString(FormatTotali) & "), weil diese Rechnung mit dem Umsatzsteuersatz des Käufers anstatt des Verkäufers verrechnet wurde"
                    mgs(1) = "Vergleiche Zeilensumme mit Steuergrundlage+MwSt."
                Else
                    Dim MsgErr(1) As String
                    MsgErr(0) = "Achtung: Summe der Zeilen " & TotRighe & " verschieden von besteurbarer Betrag " & TotImpon & " und von Rechnungsbetrag " & TotFattura
                    MsgErr(1) = "Check Rechnungsbeträge"

                    If isFattDiretta Then
                        msgAvvisoFattDiretta.Add("! " & MsgErr(1) & ": " & MsgErr(0))
                        msgBloccoFattDiretta.Add("! " & MsgErr(1) & ": " & MsgErr(0))
                    Else
                        MessageBox.Show(MsgErr(0), MsgErr(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If


            Else
                mgs(0) = "Info: Summe der Zeilen " & TotRighe & " verschieden von besteurbarer Betrag " & TotImpon & " und von Rechnungsbetrag " & TotFattura & vbCrLf &
                       "Divergenz in der dritten Kommastelle: bei angeschlossener Buchhaltung sollte diese Meldung berichtet werden"
                mgs(1) = "Check Rechnungsbeträge"

            End If
            ' mgs is filled only in the OSS branch and the third-decimal branch, so the error
            ' branch above produces no second message here.
            If mgs(0) > "" Then
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("> " & mgs(1) & ": " & mgs(0))
                Else
                    MessageBox.Show(mgs(0), mgs(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

        Dim FontTotSmall As New Font(FontStd.FontFamily, FontStd.Size - 5)
        ' Puts thousands grouping in front of FormatTotali for the large total figure.
        Dim TotFormatString As String = "#,##" & FormatTotali

        'calcolo rettangoli di stampa (2 ridotta per incolonnamento 18/4/2023)
        Dim ColHeight As Single = LineH / 2

        ' Three slots: a label at the top, the amount centred vertically (half the height minus a
        ' quarter line), and a small note at the bottom.
        Dim RectsF() As RectangleF = {
                    New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, ColHeight),
                    New RectangleF(PrtRect.X, PrtRect.Y + PrtRect.Height / 2 - LineH / 4, PrtRect.Width, ColHeight),
                    New RectangleF(PrtRect.X, PrtRect.Y + PrtRect.Height - ColHeight, PrtRect.Width, ColHeight)
                    }

        'scrive riquadro
        e.Graphics.FillRectangle(Brushes.LightYellow, New RectangleF(PrtRect.X, PrtRect.Y + GrLineWidth / 2, PrtRect.Width - GrLineWidth, PrtRect.Height - GrLineWidth))
        '18/4/23 if tipofatturaid FATRIC
        If TipoFatturaID = "FATRIC" Then
            ' The "FATRIC" box uses a different label, FootTotDesc(1), and has no bottom note.
            e.Graphics.DrawString(FootTotDesc(1), FontIntestaz, Brushes.Black, RectsF(0), FormatCenter)
            e.Graphics.DrawString(TotFattura.ToString(TotFormatString), FontBold, Brushes.Black, RectsF(1), FormatCenter)
        Else
            e.Graphics.DrawString(FootTotDesc(0), FontIntestaz, Brushes.Black, RectsF(0), FormatCenter)
            e.Graphics.DrawString(TotFattura.ToString(TotFormatString), FontBold, Brushes.Black, RectsF(1), FormatCenter)
            e.Graphics.DrawString(FootTotDesc(2), FontTotSmall, Brushes.Black, RectsF(2), FormatCenter)
        End If

        ' Only the left border is drawn here; the other edges come from the fill and from the
        ' rules drawn by the caller.
        e.Graphics.DrawLine(PenStd, PrtRect.X, PrtRect.Y, PrtRect.X, PrtRect.Y + PrtRect.Height)
        FontTotSmall.Dispose()

    End Sub

    'Stampa totale in footer fattura elettronica verso PA per Split Payment
    Private Sub PrtSplitPayTotale(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF)

        ' Draws a frame widened 20 units to the left, then three amount rows: SplitPayTotDoc, the
        ' negative SplitPayIva, and in bold their sum, which is the taxable total. A closing
        ' SplitPayDesc(3) line follows. The amounts are the ones set by the last PrtTotFattura
        ' call.
        Dim MyPen As New Pen(BrushStd.Color, GrLineWidth)
        Dim FontSplitDesc As New Font(FontStd.FontFamily, FontStd.Size - 1)
        e.Graphics.DrawRectangle(MyPen, New Rectangle(PrtRect.X - 20, PrtRect.Y, PrtRect.Width + 20, PrtRect.Height))
        PrtRect.Y += LineH * 0.18

        Dim LineHR As Single = LineH / 2
        ' Only the first two widths hold text; the third just keeps the amounts away from the
        ' right edge.
        Dim ColsW() As Single = {680, 270, 40}
        ColsW = FitToWidth(ColsW, PrtRect.Width)

        Dim PrtRectsF() As RectangleF = GetLineRectF(e, PrtRect, ColsW, LineHR)
        Dim TotFormatString As String = "#,##" & FormatTotali

        e.Graphics.DrawString(SplitPayDesc(0), FontSplitDesc, Brushes.Black, PrtRectsF(0))
        e.Graphics.DrawString(SplitPayTotDoc.ToString(TotFormatString), FontStd, Brushes.Black, PrtRectsF(1), FormatRight)

        PrtRectsF(0).Y += LineHR
        PrtRectsF(1).Y += LineHR
        e.Graphics.DrawString(SplitPayDesc(1), FontSplitDesc, Brushes.Black, PrtRectsF(0))
        e.Graphics.DrawString(SplitPayIva.ToString(TotFormatString), FontStd, Brushes.Black, PrtRectsF(1), FormatRight)

        ' A quarter-line gap is added before the bold net row to set it apart from the rows above.
        PrtRectsF(0).Y += LineHR * 1.25
        PrtRectsF(1).Y += LineHR * 1.25
        e.Graphics.DrawString(SplitPayDesc(2), FontBold, Brushes.Black, PrtRectsF(0))
        e.Graphics.DrawString((SplitPayTotDoc + SplitPayIva).ToString(TotFormatString), FontBold, Brushes.Black, PrtRectsF(1), FormatRight)

        ' The closing description starts 3.5 half-lines below the top padding, under the three
        ' amount rows.
        PrtRect.Y += LineHR * 3.5
        PrtRect.Height = LineHR
        e.Graphics.DrawString(SplitPayDesc(3), FontSplitDesc, Brushes.Black, PrtRect)
        FontSplitDesc.Dispose()
        MyPen.Dispose()

    End Sub


End Class
