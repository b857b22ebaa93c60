' Builds the delivery-note list report and resolves customer, price-list and language data for
' printing. PrintDocListaDdt_BeginPrint resets the shared counters, and each PrintPage call
' rebuilds labels and columns, draws a title and column-header band, prints rows from
' DataViewListaDdt while they fit, and prints the totals footer once the last row is done. CurrRow
' is the state carried between pages, so a page that runs out of space leaves it pointing at the
' next row for the following page. RetriveCliente loads one customer into drCli and sets language,
' price-list table, discount column width and number formats. PrintDoc_BeginPrint and
' PrintDoc_EndPrint reset and then report the error text gathered during the other print job.
Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

#End Region

#Region "Variabili per la stampa"

#End Region

    ''' <summary>
    ''' Loads the customer named by the row's CliID into DsBolle1.Clienti, then picks the language,
    ''' price-list table and discount column width, and finally derives the price and total formats
    ''' from that price list.
    ''' </summary>
    Private Sub RetriveCliente(ByVal drM As DataRow)

        SqlSelectCommand3.Parameters(0).Value = drM.Item("CliID")
        DsBolle1.Clienti.Clear()
        daClienti.Fill(DsBolle1.Clienti)

        ' Exactly one customer row is expected; otherwise the user is warned and the method
        ' returns with drCli and every later setting left as they were, so callers that clear
        ' drCli first can detect the failure.
        If DsBolle1.Clienti.Rows.Count <> 1 Then
            MsgBox("Assertion failed(PrintDoc_PrintPage): retrived " & DsBolle1.Clienti.Rows.Count.ToString & "Clienti rows!")
            Exit Sub
        End If

        drCli = DsBolle1.Clienti.Rows(0)

        Dim TabListino As String = ""
        ' For the PREDIST and PRECASH document types, the language and price-list table come from
        ' the document's delivery notes rather than from the customer record.
        If TipoBollaID = "PREDIST" Or TipoBollaID = "PRECASH" Then
            ' ConsegnaNote must be non-null and hold at least two ';'-separated parts. For example
            ' "Deu;X" gives language "Deu" and table "X".
            Dim Notes() As String = CType(drM.Item("ConsegnaNote"), String).Split(";")
            CliForLingua = Notes(0)
            TabListino = Notes(1)
        Else
            CliForLingua = drCli.Item("Lingua")
            'Se non è definita la Valuta lo carica con la valuta Euro e avvisa l'utente
            Dim PreisKundeStr As String = ""
            ' A distributor's document with a non-zero pool customer uses that pool customer's
            ' price list. Otherwise the customer's own Listino is used, and in either case a
            ' missing value is recorded in PreisKundeStr for the warning below.
            If IsDistributor And (drM("PoolCliID") IsNot DBNull.Value AndAlso CInt(drM("PoolCliID")) <> 0) Then
                If drM("PoolCliListino") Is DBNull.Value Then
                    PreisKundeStr = "Poolkunde Nr. " & CStr(drM("PoolCliID"))
                Else
                    TabListino = CStr(drM("PoolCliListino"))
                End If
            ElseIf drCli.Item("Listino") Is DBNull.Value Then
                PreisKundeStr = "Kunde Nr. " & CStr(drM("CliID"))
            Else
                TabListino = drCli.Item("Listino")
            End If
            ' When no price list was found, the user is told and "BASE" is used so that price
            ' formatting can still go ahead.
            If PreisKundeStr <> "" Then
                MessageBox.Show("Keine Preislistendefinition " &
                                PreisKundeStr &
                                vbCrLf &
                                "fahre fort mit Währung ""Euro""", "Check Preisliste",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                TabListino = "BASE"
            End If

            ' Column 6 (discount) is shown only in modes 2 and 4. Mode 2 keeps whatever width the
            ' column already has, mode 4 shows it only for customers with a non-zero Sconto, and
            ' every other mode hides it with width 0.
            If ScontoActive = 2 Or ScontoActive = 4 Then
                If ScontoActive = 4 Then
                    If drCli.Item("Sconto") IsNot DBNull.Value AndAlso drCli.Item("Sconto") <> 0 Then
                        ProdFieldWidthCopy(6) = ScontoProdFieldWidth
                    Else
                        ProdFieldWidthCopy(6) = 0
                    End If
                End If
            Else
                ProdFieldWidthCopy(6) = 0
            End If

        End If

        'Imposta le proprieta per determinare il formato dei prezzi risultanti.
        Dim GP As New GetPrezzi.GetPrezzi
        ' GetPrezzi is pointed at the same SQL connection and at the chosen price-list table, so
        ' that the number format it returns matches that list.
        GP.ConnStr = SqlConn.ConnectionString
        GP.PrezziKeys.TabID = TabListino
        GP.DBType = "Sql"
        ' These defaults stay in effect when GetPrezzi returns no format.
        FormatTotali = "#,##0.00"
        FormatPrezzi = "#,##0.00"
        ' The returned format must contain a space, because IndexOf would give -1 and Substring
        ' would throw. The price format keeps only the text before the first space of the total
        ' format.
        If GP.FormatPrezzi() IsNot Nothing Then
            FormatTotali = "#,##" & GP.FormatPrezzi()
            FormatPrezzi = "#,##" &
                FormatTotali.Substring(0, FormatTotali.IndexOf(" "c))
        End If
        ' The grid's price and amount columns use the same formats as the printout.
        DataGridTextBoxColumn16.Format = FormatPrezzi
        DataGridTextBoxColumn17.Format = FormatTotali
    End Sub

    ''' <summary>
    ''' Fills the note's printed labels for the customer language set by RetriveCliente. "Ita" and
    ''' "Deu" get their own texts, and any other value, including an empty one, gets English.
    ''' </summary>
    Private Sub Termini()

        ' Index 0 of HeadLine1Desc is not set in any branch, so it keeps whatever value it already
        ' had.
        Select Case CliForLingua
            Case "Ita"
                CliBoxDesc(0) = "Destinazione:"

                ProdFieldDesc(0) = "Articolo"
                ProdFieldDesc(1) = "Descrizione"
                ProdFieldDesc(2) = "Misura"
                ProdFieldDesc(3) = "Finitura"
                ProdFieldDesc(4) = "Pezzi"
                ProdFieldDesc(5) = "Prezzo"
                ProdFieldDesc(6) = "Sco."
                ProdFieldDesc(7) = "Importo"
                ProdFieldDesc(8) = "Note"

                HeadLine1Desc(1) = "Data: "
                HeadLine1Desc(2) = "n.: "

                HeadLine2Desc(0) = "Cliente n.: "
                HeadLine2Desc(1) = "PIva: "
                HeadLine2Desc(2) = ": "
                HeadLine2Desc(3) = "causale trasporto: "

                SpedLine1Desc(0) = "Vettore: "
                SpedLine1Desc(1) = "firma: "

                SpedLine2Desc(0) = "colli: "
                SpedLine2Desc(1) = "peso: "
                SpedLine2Desc(2) = "aspetto beni: "
                SpedLine2Desc(3) = "inizio trasp: "

                SpedLine3Desc(0) = "porto: "
                SpedLine3Desc(1) = "firma conducente"
                SpedLine3Desc(2) = "firma destinatario"
            Case "Deu"
                CliBoxDesc(0) = "Bestimmungsort:"
                ProdFieldDesc(0) = "Artikel"
                ProdFieldDesc(1) = "Beschreibung"
                ProdFieldDesc(2) = "Mass"
                ProdFieldDesc(3) = "Ausführung"
                ProdFieldDesc(4) = "Stück"
                ProdFieldDesc(5) = "Preis"
                ProdFieldDesc(6) = "SKo."
                ProdFieldDesc(7) = "Betrag"
                ProdFieldDesc(8) = "Noten"

                HeadLine1Desc(1) = "Datum: "
                HeadLine1Desc(2) = "Nr.: "

                HeadLine2Desc(0) = "Kunde Nr.: "
                HeadLine2Desc(1) = "MWSt-Id: "
                HeadLine2Desc(2) = ": "
                HeadLine2Desc(3) = "Transportgrund: "

                SpedLine1Desc(0) = "Frächter: "
                SpedLine1Desc(1) = "Unterschrift: "

                SpedLine2Desc(0) = "Kolli: "
                SpedLine2Desc(1) = "Gewicht: "
                SpedLine2Desc(2) = "Verpackungsart: "
                SpedLine2Desc(3) = "Transp.Beginn: "

                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "Unterschrift Fahrer"
                SpedLine3Desc(2) = "Unterschrift Empfänger"
            Case Else
                CliBoxDesc(0) = "Destination:"
                ProdFieldDesc(0) = "Article"
                ProdFieldDesc(1) = "Description"
                ProdFieldDesc(2) = "Size"
                ProdFieldDesc(3) = "Color"
                ProdFieldDesc(4) = "pieces"
                ProdFieldDesc(5) = "Price"
                ProdFieldDesc(6) = "Disc."
                ProdFieldDesc(7) = "Amount"
                ProdFieldDesc(8) = "Notes"

                HeadLine1Desc(1) = "date: "
                HeadLine1Desc(2) = "n.: "

                HeadLine2Desc(0) = "Customer n.: "
                HeadLine2Desc(1) = "VAT-Id: "
                HeadLine2Desc(2) = ": "
                HeadLine2Desc(3) = "transport reason: "

                SpedLine1Desc(0) = "Carrier: "
                SpedLine1Desc(1) = "signature: "

                SpedLine2Desc(0) = "Package: "
                SpedLine2Desc(1) = "Weight: "
                SpedLine2Desc(2) = "goods aspect: "
                SpedLine2Desc(3) = "Shipment: "

                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "driver signature"
                SpedLine3Desc(2) = "consigne signature"
        End Select

    End Sub

    ''' <summary>
    ''' Sets the list title and the count label from VarCulture. "Deu" gives German, and every other
    ''' value gives Italian.
    ''' </summary>
    Private Sub TerminiListaDdt()

        Select Case VarCulture
            Case "Deu"
                ListaDdtDesc = "Transportdokumentliste für "
                TotListaDesc = "Anzahl: "
            Case Else
                ListaDdtDesc = "Lista DDT per "
                TotListaDesc = "Numero: "
        End Select

    End Sub

    ''' <summary>
    ''' Resets the counters at the start of each print run so that a reprint or preview starts again
    ''' from the first row and first page.
    ''' </summary>
    Private Sub PrintDocListaDdt_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocListaDdt.BeginPrint

        CurrHeaderPage = 0
        CurrRow = 0
        CurrPage = 0

    End Sub

    ''' <summary>
    ''' Prints one page of the list. CurrRow carries over between calls, so each page continues
    ''' where the previous one stopped.
    ''' </summary>
    Private Sub PrintDocListaDdt_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocListaDdt.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Document
        Dim marginCount As Integer = 3
        ' With PageUnit set to Document (1/300 inch), the MarginBounds values, which are in 1/100
        ' inch, are multiplied by 3 to keep the same physical positions.
        Dim leftMargin As Integer = e.MarginBounds.Left * marginCount
        Dim topMargin As Integer = e.MarginBounds.Top * marginCount
        Dim Width As Integer = e.MarginBounds.Width * marginCount
        Dim Height As Integer = e.MarginBounds.Height * marginCount

        ' The fonts and pen are created here for every page and disposed at its end. The header,
        ' detail and footer routines rely on them existing during the call.
        FontBold = New Font(FontStd, FontStyle.Bold)
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)
        ' The base row height is two lines of the standard font. The title band, the detail rows,
        ' the footer and the page-number band all use it.
        Dim PieFoglH As Single = FontStd.GetHeight(e.Graphics) * 2
        GrLineWidth = 4    'In points
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)

        Dim PieFoglLeft As Single = 0
        Dim PieFoglRectH As Single = PieFoglH
        Dim NewPageCreated As Boolean = True
        ' The page-number band takes the last PieFoglH of the printable area.
        Dim PieFoglRectF As New RectangleF(leftMargin + PieFoglLeft, topMargin + Height - PieFoglRectH, Width - PieFoglLeft, PieFoglRectH)

        ' MainRect leaves 2 × PieFoglH unused at the bottom. The footer row starts at most at
        ' MainRect's bottom edge, so one row of that reserve holds the footer and the other holds
        ' the page-number band.
        Dim MainRect As New Rectangle(leftMargin + PieFoglLeft, _
                                topMargin, _
                                Width - PieFoglLeft, Height - PieFoglRectH * 2)

        Dim currY As Integer
        Dim PrtRectF As RectangleF
        Dim RowBaseHeight As Single        'Dimensione base di una riga
        Const CHECK_PAGE As Boolean = True

        ' TerminiListaDdt must run before LoadHeaders. It resets TotListaDesc, to which
        ' LoadHeaders appends the row count, so each page's count label is built once from a fresh
        ' string.
        TerminiListaDdt()
        LoadHeaders()

        '*** Stampa Intestazione principale ***
        currY = MainRect.Y + PrtHeaderListaDdt(e, New RectangleF(MainRect.X, MainRect.Y, MainRect.Width, PieFoglH))

        '*** Inizializza righe Dettaglio e Piede della pagina ***
        RowBaseHeight = PieFoglH

        '*** Ciclo di stampa delle righe di dettaglio ***
        e.HasMorePages = False
        ' With an empty view the loop is skipped and the first page shows only the header and a
        ' footer with a count of 0.
        While CurrRow < DataViewListaDdt.Count

            ' Before each row, the page checks that it still fits. If it does not, more pages are
            ' requested and CurrRow is left unchanged so the next page prints that row first.
            If CHECK_PAGE AndAlso currY + RowBaseHeight > MainRect.Y + MainRect.Height Then
                e.HasMorePages = True
                Exit While
            End If

            PrtRectF = New RectangleF(MainRect.X, _
                            currY, _
                            MainRect.Width, _
                            RowBaseHeight)

            '*** Stampa dettaglio della tabella ***
            PrtDetailListaDdt(e, PrtRectF, MainRect.Y + MainRect.Height - currY - RowBaseHeight, MainRect.Height)

            ' PrtDetailListaDdt has already advanced CurrRow. Here only the vertical position
            ' moves down by one row height.
            currY += RowBaseHeight
        End While

        ' The footer is printed only on the page where the last row was printed.
        If CurrRow = DataViewListaDdt.Count Then
            PrtFooterListaDdt(e, New RectangleF(MainRect.X, _
                                             currY, _
                                             MainRect.Width, RowBaseHeight))
        End If

        NewPageCreated = False

        PrtPageNumber(e, PieFoglRectF, NewPageCreated)

        ' These objects are re-created on the next page, so releasing them here does not affect
        ' the later pages.
        FontBold.Dispose()
        FontIntestaz.Dispose()
        PenStd.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a grey title band with the list title and today's long date, then a row of column
    ''' headers half as tall beneath it. It returns the total height used. For example, a 40-unit
    ''' band returns 40 + 20 = 60.
    ''' </summary>
    Private Function PrtHeaderListaDdt(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As RectangleF) As Single
        Dim FontTitle As New Font(FontStd.FontFamily, FontStd.Size + 5, FontStyle.Bold)
        Dim CurrY As Single

        e.Graphics.FillRectangle(Brushes.LightGray, _
                        New Rectangle((PrtRectF.X), _
                                      (PrtRectF.Y), _
                                      (PrtRectF.Width), _
                                      (PrtRectF.Height)))

        e.Graphics.DrawRectangle(PenStd, _
                                 New Rectangle((PrtRectF.X), _
                                               (PrtRectF.Y), _
                                               (PrtRectF.Width), _
                                               (PrtRectF.Height)))

        e.Graphics.DrawString(ListaDdtDesc & " - " & Date.Now.ToLongDateString, FontTitle, Brushes.Black, PrtRectF, FormatCenter)
        FontTitle.Dispose()
        ' PrtRectF is a structure passed ByVal, so moving it down to the column-header row changes
        ' only this local copy.
        CurrY = PrtRectF.Height
        IntestazH = PrtRectF.Height / 2.0
        PrtRectF.Y = PrtRectF.Y + PrtRectF.Height
        PrtRectF.Height = IntestazH

        '*** Stampa Intestazioni delle colonne prodotti ***
        CurrY += IntestazH

        '*** Riadatta la stampa per stare sulla larghezza del foglio ***
        LinePos = CType(New Config.Printing, Config.Printing).FitToWidth(LinePos, PrtRectF.Width)

        '*** Calcolo delle posizioni delle celle ***
        Dim LineRect() As Rectangle = CType(New Config.Printing, Config.Printing).GetLineRect(PrtRectF, LinePos)
        ' The header text rectangles are given the smaller header font's height. The detail rows
        ' use the default call.
        Dim LineRectF() As RectangleF = CType(New Config.Printing, Config.Printing).GetLineRectF(PrtRectF, LinePos, FontIntestaz.GetHeight(e.Graphics))

        '*** Disegna rettangoli colonne e le intestazione *** 
        For iCol As Integer = 0 To LinePos.Length - 1
            e.Graphics.DrawRectangle(PenStd, LineRect(iCol))
            e.Graphics.DrawString(HeaderDesc(iCol), FontIntestaz, Brushes.Black, LineRectF(iCol), FormatCenter)
        Next

        ' The caller adds this height to the top of MainRect to get where the first detail row
        ' starts.
        Return CurrY

    End Function

    ''' <summary>
    ''' Prints the row at CurrRow across all columns and then advances CurrRow. It never checks the
    ''' index, so the caller must ensure CurrRow is less than DataViewListaDdt.Count.
    ''' </summary>
    Private Function PrtDetailListaDdt(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
            ByVal PrtRectF As RectangleF, ByVal HeightToBottom As Integer, ByVal MainRectHeight As Integer) As Single

        Dim drMrv As DataRowView
        Dim SpedLocIndLoc As String
        Dim SpedNome As String

        '*** Riadatta la stampa per stare sulla larghezza del foglio ***
        LinePos = CType(New Config.Printing, Config.Printing).FitToWidth(LinePos, PrtRectF.Width)

        '*** Calcolo delle posizioni delle celle ***
        Dim LineRect() As Rectangle = CType(New Config.Printing, Config.Printing).GetLineRect(PrtRectF, LinePos)
        Dim LineRectF() As RectangleF = CType(New Config.Printing, Config.Printing).GetLineRectF(PrtRectF, LinePos)

        drMrv = Me.DataViewListaDdt.Item(CurrRow)

        '*** Determina i dati da stampare ***
        drCli = Nothing
        SpedLocIndLoc = ""
        ' When the document has its own shipping name, the name and address come from its Sped
        ' fields. The address is joined from postal code, place, province and street, with a space
        ' between each non-null part.
        If drMrv.Item("SpedNome") IsNot DBNull.Value AndAlso CType(drMrv.Item("SpedNome"), String) <> "" Then
            SpedNome = CType(drMrv.Item("SpedNome"), String)
            Dim drs() As String = {"SpedCap", "SpedLoc", "SpedProv", "SpedInd"}
            For i As Integer = 0 To drs.Length - 1
                If drMrv.Item(drs(i)) IsNot DBNull.Value Then
                    If SpedLocIndLoc = "" Then
                        SpedLocIndLoc &= CType(drMrv.Item(drs(i)), String)
                    Else
                        SpedLocIndLoc &= " " & CType(drMrv.Item(drs(i)), String)
                    End If
                End If
            Next
        Else
            ' Otherwise the customer is loaded through RetriveCliente. drCli was cleared just
            ' above, so if the customer cannot be loaded, drCli stays Nothing and the recipient
            ' and address print empty.
            RetriveCliente(drMrv.Row)
            SpedNome = ""
            If drCli IsNot Nothing Then
                SpedNome = CType(drCli.Item("RagioneSoc"), String)
                Dim drs() As String = {"Cap", "Localita", "Provincia", "Indirizzo"}
                For i As Integer = 0 To drs.Length - 1
                    If drCli.Item(drs(i)) IsNot DBNull.Value Then
                        If SpedLocIndLoc = "" Then
                            SpedLocIndLoc &= drCli.Item(drs(i))
                        Else
                            SpedLocIndLoc &= " " & drCli.Item(drs(i))
                        End If
                    End If
                Next
            End If
        End If

        For iCol As Integer = 0 To LinePos.Length - 1

            e.Graphics.DrawRectangle(PenStd, LineRect(iCol))

            'Determina il valore della colonna
            Dim ValueToStamp As Object
            Dim FldName As String = FldMapName(iCol)

            ' Column 4 is always printed, even when the SpedInd field is null, because its text is
            ' the address built above. Other columns with null data are left blank inside their
            ' border.
            If iCol = 4 OrElse drMrv.Item(FldName) IsNot DBNull.Value Then
                ValueToStamp = drMrv.Item(FldName)

                ' Columns 0 and 5 are looked up in TabCauParti and TabPorto and shown in the
                ' current language. If no entry is found, the raw ID is printed.
                Select Case iCol
                    Case 0
                        'Documento
                        Dim drCau As DataRow = DsBolle1.TabCauParti.FindByID(ValueToStamp)
                        If drCau IsNot Nothing Then
                            ValueToStamp = drCau.Item("Cau" & VarCulture)
                        End If

                    Case 1
                        'Data 
                        ValueToStamp = CType(ValueToStamp, Date).ToShortDateString

                    Case 3
                        'Destinazione
                        ValueToStamp = SpedNome

                    Case 4
                        'Località - indirizzo
                        ValueToStamp = SpedLocIndLoc

                    Case 5
                        '*** Porto ***
                        Dim drPorto As DataRow = DsBolle1.TabPorto.FindByID(ValueToStamp)
                        If drPorto IsNot Nothing Then
                            ValueToStamp = drPorto.Item("Desc" & VarCulture)
                        End If

                    ' Column 8 is labelled as notes and its text is forced to empty, so only its
                    ' border appears.
                    Case 8
                        'Note
                        ValueToStamp = ""

                End Select

                ' The date, number, port, package and weight columns (indices 1, 2 and 5 to 7) are
                ' centred. The others are left-aligned.
                If (iCol >= 1 AndAlso iCol <= 2) OrElse _
                                                       (iCol >= 5 AndAlso iCol <= 7) Then
                    e.Graphics.DrawString(CStr(ValueToStamp), FontStd, Brushes.Black, LineRectF(iCol), FormatCenter)
                Else
                    e.Graphics.DrawString(CStr(ValueToStamp), FontStd, Brushes.Black, LineRectF(iCol))

                End If
            End If
        Next

        ' This increment is the only place CurrRow advances, which makes it what ends the page
        ' loop and carries the position over to the next page.
        CurrRow += 1

    End Function

    ''' <summary>
    ''' Rebuilds the column widths, header labels and field names, then adds up the packages for the
    ''' footer. Because it runs on every page, any resizing that FitToWidth applies to LinePos
    ''' always starts again from these base widths.
    ''' </summary>
    Private Sub LoadHeaders()

        Dim FieldList() As String = {"CauPartiID", "Data", "Numero", "CliID", "SpedInd", "Porto", _
                                     "Colli", "Peso", "Peso"}
        ' These are unscaled widths that add up to 1190. FitToWidth adapts them to the printable
        ' width before use.
        Dim FieldsWidth() As Integer = {110, 90, 60, 280, 280, 120, 60, 90, 100}
        Dim HeaderDescIta() As String = {"Documento", "Data", "Numero", "Destinatario", "Località - indirizzo", _
                               "Porto", "Colli", "Peso", "Note"}
        Dim HeaderDescDeu() As String = {"Dokument", "Datum", "Nummer", "Empfänger", "Ortschaft - Adresse", _
                               "Porto", "Kolli", "Gewicht", "Noten"}

        Dim i As Integer

        ' The three arrays share indexes, so column i uses LinePos(i), HeaderDesc(i) and
        ' FldMapName(i) together.
        ReDim LinePos(FieldList.Length - 1)
        ReDim HeaderDesc(FieldList.Length - 1)
        ReDim FldMapName(FieldList.Length - 1)

        '*** Imposta le intestazioni delle colonne e le dimensioni ***
        For i = 0 To FieldList.Length - 1
            LinePos(i) = FieldsWidth(i)
            If VarCulture = "Deu" Then
                HeaderDesc(i) = HeaderDescDeu(i)
            Else
                HeaderDesc(i) = HeaderDescIta(i)
            End If
            FldMapName(i) = FieldList(i)
        Next
        Dim ColliSom As Integer = 0
        For Each drv As DataRowView In DataViewListaDdt
            If drv.Item("Colli") IsNot DBNull.Value AndAlso IsNumeric(drv.Item("Colli")) Then
                ColliSom += CType(drv.Item("Colli"), Integer)
            Else
                ' A null or non-numeric package count stops the sum. The user is warned with the
                ' document number and the footer total shows 0. This check runs each time
                ' LoadHeaders is called.
                MessageBox.Show("ungültige Kollianzahl im Dokument Nr." &
                                        CStr(drv.Item("Numero")) & _
                                        vbCrLf & _
                                        "Summe der Kolli konnte nicht ermittelt werden!", _
                                    "Summe der Kolli", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ColliSom = 0
                Exit For
            End If
        Next
        ' Appends the row count to the label reset by TerminiListaDdt. For example, "Numero: " and
        ' 12 rows give "Numero:  12".
        TotListaDesc &= " " & DataViewListaDdt.Count.ToString
        TotColliDesc = ColliSom.ToString
    End Sub

    ''' <summary>
    ''' Draws the grey totals row after the last detail row, with the document count on the left and
    ''' the package sum under the package column.
    ''' </summary>
    Private Function PrtFooterListaDdt(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                 ByVal PrtRectF As RectangleF) As Single

        '*** Copia del rettangolo originale ***
        e.Graphics.FillRectangle(Brushes.LightGray, _
                        New Rectangle((PrtRectF.X), _
                                      (PrtRectF.Y), _
                                      (PrtRectF.Width), _
                                      (PrtRectF.Height)))

        e.Graphics.DrawRectangle(PenStd, _
                                 New Rectangle((PrtRectF.X), _
                                               (PrtRectF.Y), _
                                               (PrtRectF.Width), _
                                               (PrtRectF.Height)))

        ' The text is moved down by a quarter of the row height so it sits lower inside the band.
        PrtRectF.Y = PrtRectF.Y + PrtRectF.Height * 0.25

        '*** Riadatta la stampa per stare sulla larghezza del foglio ***
        LinePos = CType(New Config.Printing, Config.Printing).FitToWidth(LinePos, PrtRectF.Width)

        '*** Calcolo delle posizioni delle celle ***
        Dim LineRectF() As RectangleF = CType(New Config.Printing, Config.Printing).GetLineRectF(PrtRectF, LinePos)

        e.Graphics.DrawString(TotListaDesc, FontBold, Brushes.Black, LineRectF(0))
        ' Index 6 is the "Colli" column, so the package sum appears directly under the package
        ' counts.
        e.Graphics.DrawString(TotColliDesc, FontBold, Brushes.Black, LineRectF(6), FormatCenter)
    End Function

    ''' <summary>
    ''' Starts a print run of the main document at its first page and rows and clears the collected
    ''' error text. MaxPrintErrMsg is set to 30 here.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint

        CurrHeaderPage = 0
        CurrRowMain = 0
        CurrRowDetail = 0
        CurrPage = 0
        PrintErrMsg = ""
        NbrPrintErrMsg = 0
        MaxPrintErrMsg = 30

    End Sub

    ''' <summary>
    ''' Any error text gathered during the run is shown in a single message after printing ends, so
    ''' the output is not interrupted.
    ''' </summary>
    Private Sub PrintDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.EndPrint
        If PrintErrMsg <> "" Then
            MessageBox.Show(PrintErrMsg, "Druckinformationen", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

End Class
