' Draws the parts of an invoice printout onto the page's Graphics: the client address block with
' an optional shipping destination, a header table of document type, date, number, client data,
' payment, agent and bank, and one row of the product table. FitToWidth scales nominal column
' widths to the printable width, and GetLineRect and GetLineRectF turn those widths into
' rectangles placed side by side. PrtDetail can first be called with SizeOnly to measure a row's
' height before it is drawn. The methods share form state: the drCli and drM rows, the DsFatture1
' lookup tables, fonts, pens and flags. Each method takes PrtRect by value and moves a local copy
' down one PrtRect.Height per printed line.
Imports System
Imports ClientiFornitori
Imports TabVendite
Imports Config
Imports System.Data
Imports System.Drawing.Printing
Imports Fatture.E_Fattura
Imports OutlookImport
Imports ContabFatture
Imports Impostazioni
Imports System.Configuration.ConfigurationManager
Imports Stat
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Net.Mail
Imports System.Net.Mime
Imports PackageList
Imports System.Drawing
Imports System.ComponentModel.ByteConverter
Imports ControlsDorribex

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

#Region " Fields "

#End Region


    ''' <summary>
    ''' Prints nothing when IsNoNameRicevuta is True. Each line sits one PrtRect.Height below the
    ''' previous one. RectangleF is a structure passed by value, so moving Y here never moves the
    ''' caller's rectangle. SpedDiffRagSoc adds the shipping block read from drM, and
    ''' SpedTelefonoEmail adds that block's contact line.
    ''' </summary>
    Private Sub PrtCliente(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SpedDiffRagSoc As Boolean, ByVal SpedTelefonoEmail As Boolean)
        Dim FontCliRagSoc As Font =
            New Font(FontStd, FontStyle.Underline Or FontStyle.Bold)

        If IsNoNameRicevuta = False Then

            ' The heading is narrowed by 10 units on the right. The "" & prefix makes a DBNull
            ' field print as empty text.
            Dim r As RectangleF = New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height)
            e.Graphics.DrawString("" & drCli("Intestazione"), FontStd, Brushes.Black, r)
            PrtRect.Y += PrtRect.Height

            ' ragione sociale
            e.Graphics.DrawString(drCli("RagioneSoc"), FontBold, Brushes.Black, PrtRect)

            PrtRect.Y += PrtRect.Height

            ' Adds one line with first name and surname. If both are missing, an empty line is
            ' still used up.
            If IsDocsNomeCognome = True Then
                Dim NomeCognome As String = ""
                If Not drCli("Nome") Is DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli("Nome")) Then
                    NomeCognome &= drCli("Nome")
                End If
                If Not drCli("Cognome") Is DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli("Cognome")) Then
                    ' The string comparison is true only for non-empty text, so the space goes in
                    ' only between two parts: N and C give "N C", while C alone gives "C".
                    If NomeCognome > "" Then NomeCognome &= " "
                    NomeCognome &= drCli("Cognome")
                End If
                e.Graphics.DrawString(NomeCognome, FontStd, Brushes.Black, PrtRect)
                PrtRect.Y += PrtRect.Height
            End If

            e.Graphics.DrawString("" & drCli("Indirizzo"), FontStd, Brushes.Black, PrtRect)

            PrtRect.Y += PrtRect.Height

            ' Cap and Provincia are optional. For example, Cap 20100, Localita Milano and
            ' Provincia MI give "20100 - Milano (MI)"; without Cap the line is "Milano (MI)".
            Dim cp As String = ""
            If Not drCli("Cap") Is DBNull.Value Then cp = drCli("Cap") & " - "
            Dim pr As String = ""
            If Not drCli("Provincia") Is DBNull.Value Then pr = " (" & drCli("Provincia") & ")"
            e.Graphics.DrawString(cp & "" & drCli("Localita") & pr, FontBold, Brushes.Black, PrtRect)
            PrtRect.Y += PrtRect.Height

            ' nazione
            e.Graphics.DrawString("" & drCli("Nazione"), FontStd, Brushes.Black, PrtRect)

            ' Y moves down only here, so the nation line is not followed by an advance unless a
            ' contact line is printed.
            If IsTelefonoCliente Or IsEmailCliente Then

                PrtRect.Y += PrtRect.Height

                'stampa telefono e e-mail su stessa riga
                If IsTelefonoCliente AndAlso drCli("Telefono") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli("Telefono")) Then
                    ' The phone is drawn left-aligned and the email right-aligned in a rectangle
                    ' narrowed by 10 units, so both fit on the same line.
                    e.Graphics.DrawString("(" & drCli("Telefono") & ")", FontStd, Brushes.Black, PrtRect)
                End If

                'stampa email allineata a destra
                If IsEmailCliente AndAlso drCli("EmailDitta") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli("EmailDitta")) Then
                    e.Graphics.DrawString("(" & drCli("EmailDitta") & ")", FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height), FormatRight)
                End If

            End If


            ' spedizione
            If SpedDiffRagSoc Then

                ' The first advance moves past the last printed line (the nation or contact line).
                ' The second leaves a blank gap before the shipping block.
                PrtRect.Y += PrtRect.Height
                PrtRect.Y += PrtRect.Height

                ' titolo destinazione diversa
                e.Graphics.DrawString(CliBoxDesc(0), FontStd, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height

                ' ragione sociale
                e.Graphics.DrawString("" & drM("SpedNome"), FontBold, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height

                ' indirizzo
                e.Graphics.DrawString("" & drM("SpedInd"), FontStd, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height

                cp = ""
                If Not drM("SpedCap") Is DBNull.Value Then cp = drM("SpedCap") & " - "
                pr = ""
                If Not drM("SpedProv") Is DBNull.Value Then pr = " (" & drM("SpedProv") & ")"
                e.Graphics.DrawString(cp & drM("SpedLoc") & pr, FontBold, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height

                ' nazione
                e.Graphics.DrawString("" & drM("SpedNaz"), FontStd, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height

                ' Mirrors the client contact line: phone on the left, email on the right, in the
                ' same row.
                If SpedTelefonoEmail Then
                    If Not drM("SpedTel") Is DBNull.Value Then
                        ' telefono
                        e.Graphics.DrawString("(" & drM("SpedTel") & ")", FontStd, Brushes.Black, PrtRect)
                    End If
                    If Not drM("SpedEmail") Is DBNull.Value Then
                        ' e-mail
                        e.Graphics.DrawString("(" & drM("SpedEmail") & ")", FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height), FormatRight)
                    End If
                End If

            End If

        End If
        FontCliRagSoc.Dispose()
    End Sub

    ''' <summary>
    ''' Prints three bands, each PrtRect.Height tall. The first holds document type, date and
    ''' number. The second holds client code, VAT, payment and agent, and is skipped for
    ''' IsNoNameRicevuta. The last is the bank band, which always follows.
    ''' </summary>
    Private Sub PrtHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal drM As DataRow)
        ' Only the proportions matter. These widths sum to 1000, so on a 500-unit width they
        ' become 240, 150 and 110.
        Dim ColWidth() As Single = {480, 300, 220}
        ColWidth = FitToWidth(ColWidth, PrtRect.Width)
        Dim LineRect() As Rectangle = GetLineRect(e, PrtRect, ColWidth)
        Dim LineRectF() As RectangleF = GetLineRectF(e, PrtRect, ColWidth)

        Dim FontStd1 As New Font(FontStd.FontFamily, FontStd.Size - 1, FontStyle.Regular)
        Dim FontBig As New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)

        If PrintGraphics Then
            For i As Int16 = 0 To ColWidth.Length - 1
                If i > 0 Then
                    ' Cells 1 and 2 are filled inset by half GrLineWidth on each side, and the
                    ' border is drawn afterwards. This order keeps the full outline visible over
                    ' the fill.
                    e.Graphics.FillRectangle(
                                Brushes.LightYellow,
                                New Rectangle(
                                    LineRect(i).X + GrLineWidth / 2,
                                    LineRect(i).Y + GrLineWidth / 2,
                                    LineRect(i).Width - GrLineWidth,
                                    LineRect(i).Height - GrLineWidth
                                ))
                End If
                e.Graphics.DrawRectangle(PenStd, LineRect(i))
            Next
        End If

        ' colonna 1
        Dim DocTipo As String = ""
        Dim CauPartiID As String = drM("CauPartiID")

        ' A negative total takes its caption from the TXTFATACR cause instead of the document's
        ' own. The later FATRIC check then also fails.
        If CDec(drM("TotFattura")) < 0 Then
            CauPartiID = "TXTFATACR"
        End If

        ' The caption column is picked by the client language suffix in "Cau" & CliForLingua. When
        ' the ID is not found, DocTipo stays empty.
        Dim drTB As DataRow = DsFatture1.TabCauParti.FindByID(CauPartiID)

        If Not drTB Is Nothing Then
            DocTipo = drTB("Cau" & CliForLingua)
        End If

        ' Drawn in a rectangle with the full band height rather than in LineRectF(0), which starts
        ' half a font line lower.
        e.Graphics.DrawString(DocTipo, FontBig, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, ColWidth(0), PrtRect.Height))
        ' ---------

        ' colonna 2
        e.Graphics.DrawString(HeadLine1Desc(1) & CType(drM("Data"), Date).ToShortDateString, FontBold, Brushes.Black, LineRectF(1), FormatCenter)

        ' colonna 3 
        Dim NumDoc As String = CInt(drM("Numero")).ToString & "-" & CType(drM("Data"), Date).Year.ToString
        ' By default the number is Numero, a dash and the year of Data. FattProgUnivoco drops the
        ' year, and a NumeroPrefix replaces both forms: prefix A and number 15 give "A/15".
        If FattProgUnivoco = True Then NumDoc = CInt(drM("Numero")).ToString
        If Not drM("NumeroPrefix") Is DBNull.Value Then NumDoc = drM("NumeroPrefix") & "/" & CInt(drM("Numero")).ToString

        ' per ricevuta
        If isRicevutaElettronicaActive AndAlso CauPartiID = "FATRIC" Then

            ' Electronic receipts use 8 zero-padded digits split 4+4: 123 becomes "00000123" and
            ' then "0000-0123".
            NumDoc = CInt(drM("Numero")).ToString.PadLeft(8, "0"c)
            NumDoc = NumDoc.Substring(0, 4) & "-" & NumDoc.Substring(4)

        End If

        e.Graphics.DrawString(HeadLine1Desc(2) & NumDoc, FontBold, Brushes.Black, LineRectF(2), FormatCenter)

        If Not IsNoNameRicevuta Then

            PrtRect.Y += PrtRect.Height

            ' Without an agent ("-") three columns are used. With an agent, four narrower ones
            ' leave room for the agent cell.
            Dim colw() As Single = {195, 285, 520}
            Dim colwTMP() As Single = {185, 250, 355, 210}
            If CStr(drM("AgenteID")) <> "-" Then
                colw = New Single(3) {}
                colw = colwTMP
            End If

            colw = FitToWidth(colw, PrtRect.Width)
            LineRect = GetLineRect(e, PrtRect, colw)
            LineRectF = GetLineRectF(e, PrtRect, colw)

            If PrintGraphics Then
                For i As Int16 = 0 To colw.Length - 1
                    e.Graphics.DrawRectangle(PenStd, LineRect(i))
                Next
            End If

            ' The client code is zero-padded to five digits: 42 prints as 00042.
            e.Graphics.DrawString(HeadLine2Desc(0) & CInt(drM("CliID")).ToString.PadLeft(5, "0"c), FontStd1, Brushes.Black, LineRectF(0), FormatCenter)

            ' For Italian clients, VAT and tax code are stacked in one cell. The first line is
            ' lifted by a quarter band height plus half a line width, and the second sits half a
            ' band height lower. Foreign clients get only the VAT number.
            If drCli("Nazione") IsNot DBNull.Value AndAlso CStr(drCli("Nazione")) = "ITALIA" Then
                Dim LineRectF1 As RectangleF = New RectangleF(LineRectF(1).X, LineRectF(1).Y - (PrtRect.Height / 4) + (GrLineWidth / 2), LineRectF(1).Width, LineRectF(1).Height)
                e.Graphics.DrawString(HeadLine2Desc(1) & drCli("Piva"), FontStd1, Brushes.Black, LineRectF1, FormatCenter)
                LineRectF1.Y += PrtRect.Height / 2
                Dim cf As String = ""
                If Not drCli("CodFiscale") Is DBNull.Value Then cf = drCli("CodFiscale")
                e.Graphics.DrawString(HeadLine2Desc(4) & cf, FontStd1, Brushes.Black, LineRectF1, FormatCenter)

                'cliente estero
            Else
                e.Graphics.DrawString(HeadLine2Desc(1) & drCli("Piva"), FontStd1, Brushes.Black, LineRectF(1), FormatCenter)
            End If

            ' "-" means no payment terms. The description column again follows the client
            ' language.
            If Not drM("PagamentoID") Is DBNull.Value AndAlso drM("PagamentoID") <> "-" Then
                Dim drPa As DataRow = DsFatture1.TabPagamenti.FindByID(drM("PagamentoID"))
                e.Graphics.DrawString(HeadLine2Desc(2) & drPa("Desc" & CliForLingua), FontStd1, Brushes.Black, LineRectF(2), FormatCenter)
            End If

            ' Uses the same condition as the four-column layout, so LineRectF(3) exists whenever
            ' it is written to.
            If CStr(drM("AgenteID")) <> "-" Then
                e.Graphics.DrawString(HeadLine2Desc(3) + drM("AgenteID"), FontStd1, Brushes.Black, LineRectF(3), FormatCenter)
            End If

        End If

        ' The bank band is printed even for no-name receipts, and then sits right below the first
        ' band.
        PrtRect.Y += PrtRect.Height

        ' colonna 4
        Dim BankCol() As Single = {370, 415, 215}
        BankCol = FitToWidth(BankCol, PrtRect.Width)
        LineRect = GetLineRect(e, PrtRect, BankCol)
        LineRectF = GetLineRectF(e, PrtRect, BankCol)

        If PrintGraphics Then
            For i As Int16 = 0 To BankCol.Length - 1
                e.Graphics.DrawRectangle(PenStd, LineRect(i))
            Next

        End If

        Dim drBanca As DataRow
        'banca è ricevuta
        Dim drBancaOrRicevuta As String = ""
        ' With IsBancaCliente, bank data comes from the client row and the presence check reads
        ' drM("RicevutaID"). Otherwise the bank is looked up in TabBanche by drM("BancaID").
        If IsBancaCliente Then
            drBanca = drCli
            drBancaOrRicevuta = "RicevutaID"
        Else
            drBanca = DsFatture1.TabBanche.FindByID(drM("BancaID"))
            drBancaOrRicevuta = "BancaID"
        End If

        ' Prints only when a bank row exists, it has a description, and the chosen drM field
        ' compares greater than "-". This skips "-" and empty values.
        If Not drBanca Is Nothing AndAlso Not drBanca("BancaDesc") Is DBNull.Value AndAlso CStr(drM(drBancaOrRicevuta)) > "-" Then


            Dim bankNameText As String = drBanca("BancaDesc")
            Dim bankNameLen As Double = e.Graphics.MeasureString(bankNameText, FontStd1).Width
            ' A name wider than its cell gets the full band height and is lifted by a quarter
            ' LineH minus the line width, so wrapped text fits on two lines inside the box. The
            ' other cells stay one text line high.
            If bankNameLen > LineRectF(0).Width Then
                'se il nome della banca è più lungo della colonna per abbassare solo la riga non uso height
                LineRectF(0).Y -= (LineH / 4) - GrLineWidth
                LineRectF(0).Height = PrtRect.Height
            End If

            e.Graphics.DrawString(HeadLine3Desc(0) & bankNameText, FontStd1, Brushes.Black, LineRectF(0), FormatCenter)
            e.Graphics.DrawString(HeadLine3Desc(1) & drBanca("BancaIBAN"), FontStd1, Brushes.Black, LineRectF(1), FormatCenter)
            ' The BIC is optional. IBAN and name print even without it.
            If drBanca("BancaBIC") IsNot DBNull.Value Then e.Graphics.DrawString(HeadLine3Desc(2) & drBanca("BancaBIC"), FontStd1, Brushes.Black, LineRectF(2), FormatCenter)
        End If

        FontStd1.Dispose()
        FontBig.Dispose()
    End Sub

    ''' <summary>
    ''' Builds integer rectangles left to right, each starting where the previous one ends, all with
    ''' PrtRect's Y and height. Widths 240, 150, 110 from X 50 give X values 50, 290 and 440. Each
    ''' value is rounded to Integer on its own.
    ''' </summary>
    Private Function GetLineRect(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos As Single()) As Rectangle()
        Dim LineRect(LinePos.Length - 1) As Rectangle

        For i As Int16 = 0 To LinePos.Length - 1
            LineRect(i) = New Rectangle(PrtRect.X, PrtRect.Y, PrtRect.Width, PrtRect.Height)
            LineRect(i).Width = LinePos(i)

            If i > 0 Then
                LineRect(i).X = LineRect(i - 1).X + LineRect(i - 1).Width
            End If
        Next

        Return LineRect
    End Function

    ''' <summary>
    ''' Passing NewRectHeight as 0 gives text rectangles one font line tall, starting half a font
    ''' line below the band top. Any other value keeps the band's Y and uses that height. Cells
    ''' follow each other with no gaps.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos As Single(), ByVal NewRectHeight As Single) As RectangleF()
        Dim LineRectF(LinePos.Length - 1) As RectangleF

        For i As Int16 = 0 To LinePos.Length - 1
            LineRectF(i) = PrtRect
            If NewRectHeight = 0 Then
                LineRectF(i).Y += FontStd.GetHeight(e.Graphics) / 2
                LineRectF(i).Height = FontStd.GetHeight(e.Graphics)
            Else
                LineRectF(i).Height = NewRectHeight
            End If
            LineRectF(i).Width = LinePos(i)
            If i > 0 Then
                LineRectF(i).X = LineRectF(i - 1).X + LineRectF(i - 1).Width
            End If
        Next

        Return LineRectF
    End Function

    ''' <summary>
    ''' The usual form used for text cells inside a band, using the half-line offset.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos As Single()) As RectangleF()

        Return GetLineRectF(e, PrtRect, LinePos, 0)
    End Function

    ''' <summary>
    ''' Scales the widths in place so their sum equals RectWidth. The array passed in is changed and
    ''' returned, so a shared array such as ProdFieldWidth keeps the scaled values. Ratios are kept,
    ''' so repeated calls are harmless, and zero-width columns stay zero. If the widths sum to zero,
    ''' the ratio is not finite and converting it to Decimal throws an OverflowException.
    ''' </summary>
    Private Function FitToWidth(ByVal LinePos As Single(), ByVal RectWidth As Single) As Single()
        Dim sLinePos As Single = 0

        For i As Int16 = 0 To LinePos.Length - 1
            sLinePos += LinePos(i)
        Next

        ' For example, 195, 285 and 520 fitted to 800 give a rate of 0.8 and widths of 156, 228
        ' and 416.
        Dim WidthRate As Decimal = RectWidth / sLinePos

        ' calcolo nuove larghezze colonne
        For i As Int16 = 0 To LinePos.Length - 1
            LinePos(i) *= WidthRate
        Next

        ' calcolo nuova larghezza totale
        sLinePos = 0

        For i As Int16 = 0 To LinePos.Length - 1
            sLinePos += LinePos(i)
        Next

        Return LinePos
    End Function

    ''' <summary>
    ''' Handles the view row at CurrRowDetail. With SizeOnly it only measures. Otherwise it also
    ''' draws the row, plus the column headings when LineCounter is 0. It returns the row height,
    ''' not counting IntestazH.
    ''' </summary>
    Private Function PrtDetail(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LineCounter As Integer, ByVal SizeOnly As Boolean) As Single
        Dim CurRow As DataRowView = TblCompressa.DefaultView(CurrRowDetail)

        If CheckArtInfo.Checked Then

            ' AddArtInfoToModID runs only in the sizing pass, never while drawing.
            If SizeOnly = True Then

                AddArtInfoToModID(CurRow)

            End If
        End If

        Dim printer As New Config.Printing
        ' GetFitRows gives the number of text lines the row needs, using the ChkFit* field
        ' settings.
        Dim RowHeight As Integer = printer.GetFitRows(e, FontStd, CurRow, ChkFitFieldName, ChkFitFieldWidth, ChkFitFieldIdx, SizeOnly)

        ' The height is the needed lines times the font height, but never less than the height
        ' passed in. For example, 3 lines of a 12-unit font give 36, and with a passed height of
        ' 40 the result stays 40.
        PrtRect.Height = Math.Max(FontStd.GetHeight(e.Graphics) * RowHeight, PrtRect.Height)

        If SizeOnly = False Then

            Dim ColWidth() As Single = FitToWidth(ProdFieldWidth, PrtRect.Width)
            Dim colstr() As String = ProdFieldDesc

            ' disegno prima linea con intestazione
            If LineCounter = 0 AndAlso PrintGraphics Then
                e.Graphics.DrawLine(
                            PenStd,
                            PrtRect.X,
                            PrtRect.Y + IntestazH,
                            PrtRect.X + PrtRect.Width,
                            PrtRect.Y + IntestazH
                )

                ' intestazioni colonne
                Dim ColDX As Single = 0
                For i As Int16 = 0 To ColWidth.Length - 1
                    ' Zero-width columns are skipped and do not move ColDX, so headings stay lined
                    ' up with the detail cells.
                    If ColWidth(i) > 0 Then
                        e.Graphics.DrawString(colstr(i), FontIntestaz, Brushes.Black, New RectangleF(PrtRect.X + ColDX, PrtRect.Y, ColWidth(i), IntestazH), FormatCenter)
                        ColDX += ColWidth(i)
                    End If
                Next
            End If

            ' Applied to every row, so detail text always starts IntestazH below the rectangle
            ' passed in, whether or not headings were drawn.
            PrtRect.Y += IntestazH

            ' disegno dettaglio
            Dim LineRectF() As RectangleF = New RectangleF(ColWidth.Length - 1) {}

            ' Cells keep the full row height here, unlike the half-line offset in GetLineRectF.
            ' Indexes 0 to 8 are used below, so ProdFieldWidth needs at least nine entries.
            For i As Int16 = 0 To ColWidth.Length - 1
                LineRectF(i) = PrtRect
                LineRectF(i).Width = ColWidth(i)

                If i > 0 Then
                    LineRectF(i).X = LineRectF(i - 1).X + LineRectF(i - 1).Width
                End If
            Next

            ' In base all'attributo rigo per controllo possono essere omessi i campi
            Dim sSep As String = "/"
            ' A text row hides the code, quantity, price, discount, amount and VAT.
            Dim EscludiCodice As Boolean = DirectCast(CurRow("rigo"), CodControl).CodTesto
            ' Besides the text flag, the rigo control marks cancelled articles, rows without
            ' quantity and price, and rows without price.
            Dim EscludiCancArt As Boolean = DirectCast(CurRow("rigo"), CodControl).CancArticolo
            Dim EscludiQuantita As Boolean = DirectCast(CurRow("rigo"), CodControl).CodNoQtyPrezzo
            Dim EscludiPrezzo As Boolean = DirectCast(CurRow("rigo"), CodControl).CodNoPrezzo

            ' The code column shows ModID only for model rows that are neither text nor cancelled.
            ' Size and colour are added by FattPrtCodiceArt level: at 3, M1 with 42 and 05 gives
            ' "M1/42/05", while at 2 it gives "M1/42".
            If LineRectF(0).Width > 0 Then
                If EscludiCodice = False AndAlso EscludiCancArt = False AndAlso DirectCast(CurRow("rigo"), CodControl).ArtModello Then
                    Dim ArtStr As String = CType(CurRow("ModID"), String)

                    If FattPrtCodiceArt > 1 AndAlso DirectCast(CurRow("rigo"), CodControl).ArtMisura Then
                        ArtStr += sSep & CurRow("MisID")
                    End If

                    ' Se non viene riportato "Codice Colore senza Descrizione Colore" devo accodare il Codice Colore 
                    '  at fatture commercianti con Artic. Taglia/Colore
                    If FattPrtCodiceArt > 2 AndAlso DirectCast(CurRow("rigo"), CodControl).ArtColore Then
                        ArtStr += sSep & CurRow("ColID")
                    End If

                    e.Graphics.DrawString(ArtStr, FontStd, Brushes.Black, LineRectF(0))
                End If
            End If

            ' The description field name is DescFldName, not a fixed column.
            If LineRectF(1).Width > 0 Then e.Graphics.DrawString(CurRow(DescFldName), FontStd, Brushes.Black, LineRectF(1))

            If LineRectF(2).Width > 0 AndAlso DirectCast(CurRow("rigo"), CodControl).ArtMisura Then e.Graphics.DrawString(CurRow("DescMis"), FontStd, Brushes.Black, LineRectF(2))
            If LineRectF(3).Width > 0 AndAlso DirectCast(CurRow("rigo"), CodControl).ArtColore Then e.Graphics.DrawString(CurRow("DescCol"), FontStd, Brushes.Black, LineRectF(3))

            If LineRectF(4).Width > 0 Then
                If EscludiCodice = False AndAlso EscludiQuantita = False Then e.Graphics.DrawString(CurRow("Quantita").ToString, FontStd, Brushes.Black, LineRectF(4), FormatCenter)
            End If

            If LineRectF(5).Width > 0 Then
                ' A zero price is left blank, as is any price on rows without quantity or price.
                If EscludiCodice = False AndAlso EscludiQuantita = False AndAlso EscludiPrezzo = False AndAlso CType(CurRow("Prezzo"), Decimal) <> 0 Then e.Graphics.DrawString(CType(CurRow("Prezzo"), Decimal).ToString(FormatPrezzi), FontStd, Brushes.Black, LineRectF(5), FormatRight)
            End If

            If LineRectF(6).Width > 0 Then
                ' The discount is stored as a fraction, and the percent format multiplies it by
                ' 100, so 0.15 prints as "15.0%". DBNull and zero are left blank.
                If EscludiCodice = False AndAlso EscludiQuantita = False AndAlso EscludiPrezzo = False AndAlso CurRow("Sconto") IsNot DBNull.Value AndAlso CurRow("Sconto") <> 0 Then e.Graphics.DrawString(CType(CurRow("Sconto"), Single).ToString("0.0%"), FontStd, Brushes.Black, LineRectF(6), FormatRight)
            End If

            If LineRectF(7).Width > 0 Then
                ' The amount is hidden only on text rows, so it still prints when quantity or
                ' price is hidden.
                If EscludiCodice = False Then e.Graphics.DrawString(CType(CurRow("Importo"), Decimal).ToString(FormatTotali), FontStd, Brushes.Black, LineRectF(7), FormatRight)
            End If
            If LineRectF(8).Width > 0 Then
                If EscludiCodice = False Then
                    e.Graphics.DrawString("" & CurRow("IvaID").ToString, FontStd, Brushes.Black, LineRectF(8), FormatRight)
                End If
            End If
        End If

        Return PrtRect.Height
    End Function


End Class
