' Builds the localized caption texts for the printed invoice and fills TblCompressa, the table of
' detail rows used for printing, from DataViewFattureDetail. Termini picks the caption set from
' CliForLingua. LoadTblCompressa either copies the rows unchanged or merges rows that share a
' compression code through CompressionePerCodComp. Merging reads model descriptions and component
' quantities through SqlConn, opening and closing it around each query, so SqlConn must be closed
' whenever these methods are called. ScaricaMisure and SortMisure turn a Hashtable of measures
' into the DescMis text and recompute Importo, and BeginPrint resets the paging counters before
' each print job.
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

#Region " Private Declarations"


    ' Keep track with following vars how much text of every DescLong fields were printed,
    ' because is wrapped the text and is possible to print only the fitting rows in the page
    'for this reason always initialized to zero in BeginPrint event

#End Region

#Region " Private Methods"

    ''' <summary>
    ''' Fills the caption arrays from CliForLingua. Ita, Deu, Esp and Fra get their own texts, and
    ''' any other value, Eng included, falls to the English set in Case Else. The arrays keep
    ''' whatever the last call wrote, so this must run again when the customer language changes.
    ''' </summary>
    Private Sub Termini()

        ' SplitPayDesc is written in Italian before the language switch. Only the Deu branch
        ' overwrites it, so every other language keeps these Italian texts.
        SplitPayDesc(0) = "Totale fattura"
        SplitPayDesc(1) = "Iva a Vs. carico ex art. 17-ter, DRP n. 633/72"
        SplitPayDesc(2) = "Netto da pagare"
        SplitPayDesc(3) = "Operazione con 'scissione dei pagamenti' DM 23.1.2015."
        Select Case CliForLingua
            Case "Ita"
                CliBoxDesc(0) = "Destinazione:"

                ProdFieldDesc(0) = "Articolo"
                ProdFieldDesc(1) = "Descrizione"
                ProdFieldDesc(2) = "Mis"
                ProdFieldDesc(3) = "Finitura"
                ProdFieldDesc(4) = "Pezzi"
                ProdFieldDesc(5) = "Prezzo"
                ProdFieldDesc(6) = "Sco."
                ProdFieldDesc(7) = "Importo"
                ProdFieldDesc(8) = "Iva"

                HeadLine1Desc(1) = "Data  "
                HeadLine1Desc(2) = "N°  "

                HeadLine2Desc(0) = "Cliente N°  "
                HeadLine2Desc(1) = "PIVA  "
                HeadLine2Desc(2) = "Pagamento: "
                HeadLine2Desc(3) = "Agente: "
                HeadLine2Desc(4) = "C.fiscale: "
                HeadLine3Desc(0) = "Banca: "
                HeadLine3Desc(1) = ""
                HeadLine3Desc(2) = "swift-bic: "

                FootPagamDesc(0) = "Scadenze"
                FootPagamDesc(1) = "Importo"
                FootPagamDesc(2) = "Ricevuta"

                FootIvaDesc(0) = "Imponibile"
                FootIvaDesc(1) = "IVA"
                FootIvaDesc(2) = "Aliquota/Titolo"
                FootIvaDesc(3) = "Reverse charge."

                FootTotDesc(0) = "Totale fattura"    'testo fisso del totale fattura
                FootTotDesc(1) = "da pagare"
                FootTotDesc(2) = "Per esigenze amministrative, non vengono accettati sconti o arrotondamenti"


                SpedLine1Desc(0) = "Vettore: "
                SpedLine1Desc(1) = "Firma: "

                SpedLine2Desc(0) = "Colli: "
                SpedLine2Desc(1) = "Peso: "
                SpedLine2Desc(2) = "Aspetto beni: "
                SpedLine2Desc(3) = "Inizio trasp: "


                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "Firma conducente"
                SpedLine3Desc(2) = "Firma destinatario"

                ScontoPagDesc(0) = "Sconto "
                ScontoPagDesc(1) = "% su importo merce "

            Case "Deu"
                CliBoxDesc(0) = "Bestimmungsort:"

                ProdFieldDesc(0) = "Artikel"
                ProdFieldDesc(1) = "Beschreibung"
                ProdFieldDesc(2) = "Mass"
                ProdFieldDesc(3) = "Ausführung"
                ProdFieldDesc(4) = "Menge"
                ProdFieldDesc(5) = "Preis"
                ProdFieldDesc(6) = "SKo."
                ProdFieldDesc(7) = "Betrag"
                ProdFieldDesc(8) = "MwSt"

                HeadLine1Desc(1) = "Datum  "
                HeadLine1Desc(2) = "Nr.  "

                HeadLine2Desc(0) = "Kunde Nr.  "
                HeadLine2Desc(1) = "MwSt-Nr.  "
                HeadLine2Desc(2) = "Zahlung: "
                HeadLine2Desc(3) = "Vertreter: "
                HeadLine2Desc(4) = "St.Kodex: "
                HeadLine3Desc(0) = "Bank: "
                HeadLine3Desc(1) = ""
                HeadLine3Desc(2) = "swift-bic: "

                FootPagamDesc(0) = "Fälligkeiten"
                FootPagamDesc(1) = "Betrag"
                FootPagamDesc(2) = "Bankeinz"

                FootIvaDesc(0) = "Besteuerbar"
                FootIvaDesc(1) = "MwSt."
                FootIvaDesc(2) = "Prozent/Titel"
                FootIvaDesc(3) = "Reverse charge."

                FootTotDesc(0) = "Rechnungsbetrag"
                FootTotDesc(1) = "zu bezahlen"
                FootTotDesc(2) = "Aus Buchhalterischen Gründen, werden keine Skonti oder Abrundungen erlaubt"

                SplitPayDesc(0) = "Rechnungsbetrag"
                SplitPayDesc(1) = "MwSt. zu Ihren Lasten ex Art. 17-ter, DRP n. 633/72"
                SplitPayDesc(2) = "Netto zu bezahlen"
                SplitPayDesc(3) = "Operation mit 'Split payment' DM 23.1.2015."


                SpedLine1Desc(0) = "Frächter: "
                SpedLine1Desc(1) = "Unterschrift: "

                SpedLine2Desc(0) = "Kolli: "
                SpedLine2Desc(1) = "Gewicht: "
                SpedLine2Desc(2) = "Verpackungsart: "
                SpedLine2Desc(3) = "Transp.Beginn: "


                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "Unterschrift Fahrer"
                SpedLine3Desc(2) = "Unterschrift Empfänger"

                ScontoPagDesc(0) = "Skonto "
                ScontoPagDesc(1) = "% auf Warenbetrag "

            Case "Esp"
                CliBoxDesc(0) = "Destino:"


                ProdFieldDesc(0) = "Artículo"
                ProdFieldDesc(1) = "Descripción"
                ProdFieldDesc(2) = "Tam."
                ProdFieldDesc(3) = "Acabado"
                ProdFieldDesc(4) = "Pieza"
                ProdFieldDesc(5) = "Precio"
                ProdFieldDesc(6) = "desc."
                ProdFieldDesc(7) = "importe"
                ProdFieldDesc(8) = "Iva"

                HeadLine1Desc(1) = "Fecha  "
                HeadLine1Desc(2) = "N°  "

                HeadLine2Desc(0) = "Cliente N°  "
                HeadLine2Desc(1) = "Nº de IVA  "
                HeadLine2Desc(2) = "modalidad de pago: "
                HeadLine2Desc(3) = "Representante: "
                HeadLine2Desc(4) = "C.fiscale: "
                HeadLine3Desc(0) = "Banco: "
                HeadLine3Desc(1) = ""
                HeadLine3Desc(2) = "swift-bic: "

                FootPagamDesc(0) = "Fecha de pago"
                FootPagamDesc(1) = "Importe"
                FootPagamDesc(2) = "Ricevuta"

                FootIvaDesc(0) = "Imponible"
                FootIvaDesc(1) = "IVA"
                FootIvaDesc(2) = "Por ciento/Título"
                FootIvaDesc(3) = "Reverse charge."

                FootTotDesc(0) = "Importe de factura"
                FootTotDesc(1) = "cantidad a pagar"
                FootTotDesc(2) = "Por razones de la contabilidad, los descuentos o los roundings manan para no ser aceptados"

                SpedLine1Desc(0) = "Portador: "
                SpedLine1Desc(1) = "Firma: "

                SpedLine2Desc(0) = "Colli: "
                SpedLine2Desc(1) = "Peso: "
                SpedLine2Desc(2) = "Aspecto merc.: "
                SpedLine2Desc(3) = "Comienzo trasp: "

                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "Firma conductor"
                SpedLine3Desc(2) = "Firma destinatario"

                ScontoPagDesc(0) = "Descuento "
                ScontoPagDesc(1) = "% su cantidad de las mercancías "

            Case "Fra"
                CliBoxDesc(0) = "Destination:"


                ProdFieldDesc(0) = "Article"
                ProdFieldDesc(1) = "Description"
                ProdFieldDesc(2) = "Mes"
                ProdFieldDesc(3) = "Finition"
                ProdFieldDesc(4) = "Pièces"
                ProdFieldDesc(5) = "Prix"
                ProdFieldDesc(6) = "esc."
                ProdFieldDesc(7) = "Montant"
                ProdFieldDesc(8) = "Tva"

                HeadLine1Desc(1) = "Date  "
                HeadLine1Desc(2) = "N°  "

                HeadLine2Desc(0) = "Client N°  "
                HeadLine2Desc(1) = "N° TVA "
                HeadLine2Desc(2) = "Paiement: "
                HeadLine2Desc(3) = "Agent: "
                HeadLine2Desc(4) = "C.fiscal: "
                HeadLine3Desc(0) = "Banque: "
                HeadLine3Desc(1) = ""
                HeadLine3Desc(2) = "swift-bic: "

                FootPagamDesc(0) = "Échéances"
                FootPagamDesc(1) = "Montant"
                FootPagamDesc(2) = "Ricevuta"

                FootIvaDesc(0) = "Assiette"
                FootIvaDesc(1) = "TVA"
                FootIvaDesc(2) = "Pourcentage/Titre"
                FootIvaDesc(3) = "Reverse charge."

                FootTotDesc(0) = "Total facture"    'testo fisso del totale fattura
                FootTotDesc(1) = "à payer"
                FootTotDesc(2) = "pour des exigences administratives, ils ne sont pas acceptés d'escomptes ou d'arrondissements"


                SpedLine1Desc(0) = "Vecteur: "
                SpedLine1Desc(1) = "Signature: "

                SpedLine2Desc(0) = "Cous: "
                SpedLine2Desc(1) = "Poids: "
                SpedLine2Desc(2) = "J'attends marchandise: "
                SpedLine2Desc(3) = "J'entame transport: "

                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "Signature menant"
                SpedLine3Desc(2) = "Signature destinataire"

                ScontoPagDesc(0) = "Échéances "
                ScontoPagDesc(1) = "% sur importe marchandise "

            Case Else
                CliBoxDesc(0) = "Destination:"


                ProdFieldDesc(0) = "Article"
                ProdFieldDesc(1) = "Description"
                ProdFieldDesc(2) = "Size"
                ProdFieldDesc(3) = "Finish"
                ProdFieldDesc(4) = "Quantity"
                ProdFieldDesc(5) = "Price"
                ProdFieldDesc(6) = "Disc."
                ProdFieldDesc(7) = "Amount"
                ProdFieldDesc(8) = "VAT"

                HeadLine1Desc(1) = "Date  "
                HeadLine1Desc(2) = "N°  "

                HeadLine2Desc(0) = "Customer N°  "
                HeadLine2Desc(1) = "VAT-N°  "
                HeadLine2Desc(2) = "Payment: "
                HeadLine2Desc(3) = "Agent: "
                HeadLine2Desc(4) = "C.fiscale: "
                HeadLine3Desc(0) = "Bank: "
                HeadLine3Desc(1) = ""
                HeadLine3Desc(2) = "swift-bic: "

                FootPagamDesc(0) = "Payments"
                FootPagamDesc(1) = "Amount"
                FootPagamDesc(2) = "Bank"

                FootIvaDesc(0) = "Taxable"
                FootIvaDesc(1) = "VAT"
                FootIvaDesc(2) = "Percent/Title"
                FootIvaDesc(3) = "Reverse charge."

                FootTotDesc(0) = "Invoice amount"    'testo fisso del totale fattura
                FootTotDesc(1) = "amount to pay"
                FootTotDesc(2) = "For accounting reasons, discounts or roundings will not be accepted"


                SpedLine1Desc(0) = "Carrier: "
                SpedLine1Desc(1) = "Signature: "

                SpedLine2Desc(0) = "Package: "
                SpedLine2Desc(1) = "Weight: "
                SpedLine2Desc(2) = "Goods aspect: "
                SpedLine2Desc(3) = "Shipment: "

                SpedLine3Desc(0) = "Porto: "
                SpedLine3Desc(1) = "Driver signature"
                SpedLine3Desc(2) = "Consignee signature"

                ScontoPagDesc(0) = "Discount "
                ScontoPagDesc(1) = "% over goods amount "

        End Select

    End Sub


    ''' <summary>
    ''' Rebuilds TblCompressa on each call, in the row order of DataViewFattureDetail. The universal
    ''' layout and an unchecked CheckCompressione copy the rows unchanged. When RadioCompPrezzo is
    ''' checked, CompressionePerPrezzo also copies the rows unchanged. Only the remaining case
    ''' merges rows by compression code.
    ''' </summary>
    Private Sub LoadTblCompressa()

        Dim objDR As DataRow

        ' Clearing first keeps rows from a previous call from being printed twice.
        TblCompressa.Clear()

        ' The universal layout ignores CheckCompressione and the radio buttons and takes every row
        ' as it is.
        If CurrLayout = "universal" Then

            For Each drV As DataRowView In DataViewFattureDetail

                objDR = TblCompressa.NewRow
                ' ItemArray copies the values column by column, so TblCompressa needs the same
                ' columns in the same order as the rows behind DataViewFattureDetail.
                objDR.ItemArray = drV.Row.ItemArray
                TblCompressa.Rows.Add(objDR)

            Next

            ' Exit Sub keeps the compression settings below from adding the same rows a second
            ' time.
            Exit Sub

        End If

        If CheckCompressione.Checked Then

            If RadioCompPrezzo.Checked Then

                CompressionePerPrezzo()

            Else

                CompressionePerCodComp()

            End If

        Else

            For Each drV As DataRowView In DataViewFattureDetail

                AddRowNoCompress(drV.Row)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Copies every row of DataViewFattureDetail into TblCompressa unchanged, one new row per view
    ''' row, with no merging and no price changes.
    ''' </summary>
    Private Sub CompressionePerPrezzo()

        Dim objDR As DataRow = Nothing

        For Each drV As DataRowView In DataViewFattureDetail

            objDR = TblCompressa.NewRow
            objDR.ItemArray = drV.Row.ItemArray
            TblCompressa.Rows.Add(objDR)

        Next

    End Sub

    ''' <summary>
    ''' Merges detail rows that share a compression code into one row per model, or per model, size
    ''' and colour, summing their quantities and amounts. Rows without a code pass through
    ''' unchanged. Rows are handled in view order, so the first row of a group supplies the copied
    ''' values of the merged row.
    ''' </summary>
    Private Sub CompressionePerCodComp()

        Dim objDR As DataRow = Nothing

        For Each drV As DataRowView In DataViewFattureDetail

            Dim drD As DataRow = drV.Row
            ' A null or empty CodCompress means the row is not compressed. OrElse stops before the
            ' string comparison when the value is DBNull.
            If drD("CodCompress") Is DBNull.Value OrElse drD("CodCompress") = "" Then
                'articolo senza compressione, lo aggiungo soltanto
                AddRowNoCompress(drD)
                Continue For
            End If

            ' Set to True when a row with a matching ModID is already in TblCompressa; when sizes
            ' and colours count, MisID and ColID must match as well.
            Dim RigaCompresaNonPresente As Boolean = False

            ' objDR is declared outside the loop, so after Exit For it still points at the
            ' matching row, which the Else branch below updates. The scan covers every row already
            ' in TblCompressa, including rows added uncompressed, so such a row whose ModID equals
            ' this CodCompress also counts as a match.
            For Each objDR In TblCompressa.Rows

                'Se si comprimono righe senza misure e colori, controllo solo il modello
                'altrimenti controllo anche misura e colore
                If RadioCompSenzaMisCol.Checked Then
                    ' With RadioCompSenzaMisCol checked only the model is compared, so rows with
                    ' one compression code but different sizes or colours end up in the same
                    ' merged row.
                    If drD("CodCompress") <> objDR("ModID") Then Continue For
                    RigaCompresaNonPresente = True
                    Exit For

                ElseIf drD("CodCompress") = objDR("ModID") AndAlso drD("MisID") = objDR("MisID") AndAlso drD("ColID") = objDR("ColID") Then

                    RigaCompresaNonPresente = True
                    Exit For

                End If

            Next

            ' No existing row matched. A new merged row is created only if the model named by
            ' CodCompress has a description in the customer's language; otherwise the row is added
            ' as it is.
            If Not RigaCompresaNonPresente Then

                'Leggo la descrizione del modello compreso:
                Dim strDescComp As String = ""
                Dim objCommand As New SqlCommand
                objCommand.Connection = SqlConn
                objCommand.CommandText = "SELECT Tipo, DescIta, DescDeu, DescEng, DescEsp, DescFra " & _
                "FROM Modelli WHERE (ID=@ID)"
                objCommand.Parameters.AddWithValue("@ID", CStr(drD("CodCompress")))
                SqlConn.Open()
                Try
                    ' One row is expected per ID. Read followed by HasRows leaves strDescComp
                    ' empty when Modelli has no such model.
                    Dim dr As SqlDataReader = objCommand.ExecuteReader(CommandBehavior.SingleRow)
                    dr.Read()
                    If dr.HasRows Then

                        ' The column name is built from CliForLingua, so only Ita, Deu, Eng, Esp
                        ' or Fra name one of the columns selected above.
                        strDescComp = dr("Desc" & CliForLingua)

                    End If
                    dr.Close()
                Finally
                    SqlConn.Close()
                End Try

                If strDescComp <> "" Then
                    Dim QtyOrig As Single
                    'articolo con compressa
                    'Aggiungo una riga con i dati dell'articolo compresso. Se vengono compresse
                    'righe senza misure e colori, li azzero su questa riga della compressa
                    objDR = TblCompressa.NewRow
                    ' The merged row starts as a full copy of the first source row. ModID and
                    ' DescMod are then replaced by the compression model's code and description.
                    objDR.ItemArray = drD.ItemArray
                    objDR("ModID") = drD("CodCompress")
                    objDR("DescMod") = strDescComp
                    If RadioCompSenzaMisCol.Checked Then
                        ' Sizes and colours become "*" and their descriptions are cleared, because
                        ' this row may gather rows with different sizes and colours.
                        objDR("MisID") = "*"
                        objDR("ColID") = "*"
                        objDR("DescMis") = ""
                        objDR("DescCol") = ""

                    End If

                    ' QtyCompress returns the row quantity unchanged unless the CodControl flags
                    ' ask for component quantities. When the result differs from Quantita, the
                    ' unit price no longer fits the quantity, so Prezzo is set to 0.
                    QtyOrig = QtyCompress(drD)
                    objDR("Quantita") = QtyOrig
                    If QtyOrig <> CType(drD("Quantita"), Single) Then
                        'Se la riga Compressa contiene articoli su misure e colori diversi,
                        'il prezzo viene inserito a zero:
                        objDR("Prezzo") = 0D
                    Else
                        objDR("Prezzo") = drD("Prezzo")
                    End If

                    objDR("CodCompress") = ""
                    TblCompressa.Rows.Add(objDR)

                Else
                    'articolo senza compressa
                    AddRowNoCompress(drD)
                End If


            Else
                'Articolo già presente, ne aggiorno la quantità della compressa sulla
                'quantità totale della compressa
                Dim sngQty As Single
                ' Merges into the row the scan found, summing quantity and amount. For example, an
                ' existing Quantita 2 and Importo 20 plus a row with Quantita 3 and Importo 36
                ' gives Quantita 5 and Importo 56.
                sngQty = QtyCompress(drD)

                objDR("Quantita") += sngQty

                ' Prezzo is zeroed when the prices differ or component quantities were used, e.g.
                ' 10.00 merged with 12.00 gives 0. Once it is 0 no later merge restores it,
                ' because only 0 is ever assigned here.
                If (CType(objDR("Prezzo"), Decimal) <> CType(drD("Prezzo"), Decimal)) Or (sngQty <> CType(drD("Quantita"), Single)) Then
                    objDR("Prezzo") = 0D
                End If
                objDR("Importo") += drD("Importo")

            End If
        Next

    End Sub

    ''' <summary>
    ''' Appends a value-for-value copy of drD to TblCompressa, leaving drD itself in its own table.
    ''' </summary>
    Private Sub AddRowNoCompress(ByVal drD As DataRow)
        Dim objDR As DataRow
        objDR = TblCompressa.NewRow
        objDR.ItemArray = drD.ItemArray
        TblCompressa.Rows.Add(objDR)
    End Sub

    ''' <summary>
    ''' Example: components with QCompo 2 and 3 and a row Quantita 4 give (2 + 3) * 4 = 20, and a
    ''' model with no component rows gives 0. The component branch opens SqlConn, so SqlConn must be
    ''' closed on entry.
    ''' </summary>
    Private Function QtyCompress(ByVal drD As DataRow) As Single
        'Calcola e restituisce, se previste componenti nella compressa, le quantità da conteggiare
        'per tali componenti, altrimenti restituisce la quantità di drD
        Dim Qty As Single = 0
        ' Components are counted only when CodRaggrArticoli is set and GestPrezzi is not. Any
        ' other combination returns Quantita as it is.
        If New Config.CodControl(drD("CodControl")).CodRaggrArticoli AndAlso Not New Config.CodControl(drD("CodControl")).GestPrezzi Then

            'calcolo le quantità delle componenti compresse. Entrambi i campi di query
            'hanno stesso nome e stesso tipo di dato per cui vengono letti e sommati con Object
            Dim objCommand As New SqlCommand
            objCommand.Connection = SqlConn
            objCommand.CommandText = "SELECT QCompo " & _
            "FROM TabArtComponenti WHERE (ModID=@ModID)"
            objCommand.Parameters.AddWithValue("@ModID", CStr(drD("ModID")))


            SqlConn.Open()
            Try
                Using dr As SqlDataReader = objCommand.ExecuteReader
                    While dr.Read
                        ' Each QCompo value is added to the Single total through late binding, one
                        ' reader row at a time.
                        Qty += dr("QCompo")
                    End While
                    dr.Close()
                End Using
            Finally
                SqlConn.Close()
            End Try
            Qty *= drD("Quantita")
        Else

            Qty = drD("Quantita")

        End If

        Return Qty
    End Function

    ''' <summary>
    ''' Appends the article's Info text to ModID in brackets, so ModID "A100" with Info "blu"
    ''' becomes "A100 (blu)". It does so only when CodControl has CodTesto and CancArticolo off and
    ''' ArtModello on. The change is written through drV into the underlying row, so calling it
    ''' twice on one row appends the text twice.
    ''' </summary>
    Private Sub AddArtInfoToModID(ByRef drV As DataRowView)
        'Se la fattura non prevede componenti in compressa, l'articolo non è un servizio e contiene 
        'il campo Info nell'articolo, lo visualizzo su riga aggiuntiva sotto la descr. mod.
        If Not New Config.CodControl(drV("CodControl")).CodTesto AndAlso Not New Config.CodControl(drV("CodControl")).CancArticolo _
        AndAlso New Config.CodControl(drV("CodControl")).ArtModello Then
            Dim CommandDetail As New SqlCommand
            CommandDetail.Connection = SqlConn
            CommandDetail.CommandText = "SELECT Info " & _
                        "FROM ArtDetail WHERE (ModID=@ModID AND MisID = @MisID AND ColID = @ColID)"
            CommandDetail.Parameters.AddWithValue("@ModID", CStr(drV("ModID")))
            CommandDetail.Parameters.AddWithValue("@MisID", CStr(drV("MisID")))
            CommandDetail.Parameters.AddWithValue("@ColID", CStr(drV("ColID")))
            SqlConn.Open()
            Try
                ' The lookup uses ModID, MisID and ColID as they stand before the append. A
                ' missing ArtDetail row, a null Info or an empty Info leaves ModID unchanged.
                Dim drD As SqlDataReader = CommandDetail.ExecuteReader
                drD.Read()
                If drD.HasRows Then
                    If drD("Info") Is DBNull.Value Then
                    ElseIf drD("Info") <> "" Then
                        drV("ModID") = drV("ModID") & " (" & drD("Info") & ")"
                    End If
                End If
                drD.Close()
            Finally
                SqlConn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes DescMis from HashMisure, whose keys are matched against the Mis columns of
    ''' TabTipoMisure, and recomputes Importo from price, discount and quantity. If drT or
    ''' HashMisure is null it returns without changing anything.
    ''' </summary>
    Private Sub ScaricaMisure(ByRef drT As DataRow, ByVal HashMisure As Hashtable)
        Dim NewDescMis As String = ""

        If drT Is Nothing OrElse HashMisure Is Nothing Then Exit Sub

        Dim strUnitaMis As String = ""

        ' A separate connection built from SqlConn's connection string is used, so this query does
        ' not depend on whether SqlConn is open.
        Dim SqlConnMis As New SqlConnection
        SqlConnMis.ConnectionString = SqlConn.ConnectionString

        'leggo la tipologia di misura registrata sul modello, che servirà per l'ordinamento    
        Dim CommandMis As New SqlCommand
        CommandMis.Connection = SqlConnMis
        CommandMis.CommandText = "SELECT UnitaMis FROM Modelli WHERE (ID = @ID)"
        CommandMis.Parameters.AddWithValue("@ID", CStr(drT("ModID")))
        SqlConnMis.Open()
        Try
            Dim drDMis As SqlDataReader = CommandMis.ExecuteReader(CommandBehavior.SingleRow)
            drDMis.Read()
            If drDMis.HasRows Then
                If Not drDMis("UnitaMis") Is DBNull.Value Then
                    strUnitaMis = drDMis("UnitaMis")
                End If
            End If
        Catch ex As Exception
            ' A failed query is only shown in a message box. strUnitaMis then stays empty and the
            ' measures are written unsorted below.
            MsgBox(ex.Message)
        Finally
            SqlConnMis.Close()
        End Try

        'Se esiste una tipologia di misura registrata sul modello e se il record esiste effettivamente
        'su TabTipoMisure, riordino la stringa delle misure ricevute da GetArticoloPrezzo in base
        'all'ordinamento di TipoMisure
        If Not strUnitaMis = "" AndAlso Not DsFatture1.TabTipoMisure.FindByID(strUnitaMis) Is Nothing Then

            ' The row found supplies the column order that SortMisure follows.
            Dim dr As DataRow = DsFatture1.TabTipoMisure.FindByID(strUnitaMis)

            SortMisure(dr, HashMisure, NewDescMis)

        Else
            'non essendoci Tipologia di misura registrata metto la stringa delle Misure in mano così com'è
            For Each m As DictionaryEntry In HashMisure

                ' Each entry is put in front of the string, so the result reverses the Hashtable's
                ' enumeration order, which Hashtable does not define, and it ends with two spaces.
                ' For example, entries L=100 then H=50 give "50*H  100*L  ".
                NewDescMis = m.Value & "*" & m.Key & "  " & NewDescMis

            Next

        End If

        'inserisco la stringa delle misure sull'apposito campo
        drT("DescMis") = NewDescMis
        ' Importo = Prezzo * (1 - Sconto) * Quantita rounded to 2 decimals, so Sconto is a
        ' fraction: Prezzo 10, Sconto 0.1 and Quantita 3 give 27.00. Math.Round rounds midpoints
        ' to the even digit.
        drT("Importo") = CDec(Math.Round(drT("Prezzo") * (1 - CType(drT("Sconto"), Double)) * drT("Quantita"), 2))

    End Sub

    ''' <summary>
    ''' Walks columns Mis1 to Mis20 of drtMis in order. For each non-null column it appends the
    ''' HashMisure entry whose key equals that column's value, as value*key separated by two spaces.
    ''' Entries whose key appears in no Mis column are left out. Example: Mis1 = L, Mis2 = H and
    ''' entries H=50, L=100 give "100*L  50*H".
    ''' </summary>
    Private Sub SortMisure(ByVal drtMis As DataRow, ByVal HashMisure As Hashtable, ByRef NewDescMis As String)
        'Se la tabella delle tipologie di misura esistono dati in essa, la uso quale ordinamento
        'delle misure forestiere contenute in NewDescMis
        'Riordino la stringa delle misure ricevute da GetArticoloPrezzo in base all'ordinamento
        'di TipoMisure

        For i As Int16 = 1 To 20


            If Not drtMis("Mis" & i) Is DBNull.Value Then

                For Each m As DictionaryEntry In HashMisure


                    If m.Key = CType(drtMis("Mis" & i), String) Then

                        'verifico se questa è la prima misura inserita
                        If NewDescMis = "" Then

                            ' NewDescMis arrives empty from ScaricaMisure, so the first match gets
                            ' no leading separator.
                            NewDescMis = NewDescMis & m.Value & "*" & m.Key

                        Else

                            NewDescMis = NewDescMis & "  " & m.Value & "*" & m.Key

                        End If

                        ' Exit For stops at the first matching key; all entries are scanned again
                        ' for the next Mis column.
                        Exit For
                    End If
                Next

            End If

        Next

    End Sub

#End Region

#Region " Events"
    ''' <summary>
    ''' Runs at the start of each print job, before any page is drawn. A second print or preview
    ''' therefore starts again from the first page and row, instead of continuing where the previous
    ''' job stopped.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint

        CurrHeaderPage = 0
        CurrRowMain = 0
        CurrRowDetail = 0
        CurrPage = 0

    End Sub


#End Region
End Class
