' Turns the invoice currently loaded in the form (CurrFattura, CurrCliente, CurrVettore and the
' DsFatture1 detail rows) into the header, transport-document and line-item structures of the
' electronic invoice. Each builder reports problems without throwing: it fills a Msg list on the
' objects it returns and sets ErroreBlocco, with texts starting "!" for blocking problems and "-"
' for warnings. Amounts are formatted with the en-US culture, so decimals always use a dot.
' BuildDettaglioLinee sets the form-level FE_RoundValue and FE_FormatPrezzi that it then uses for
' rounding and formatting. Its year-dependent Natura rules apply only once
' F_Elettronica.DatiGenerali.Data is set.
Imports System.Data.SqlClient
Imports System.Globalization
Imports E_Fattura

Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    '-----------------------------------------
    ' Dati
    '-----------------------------------------

    '------------------------------------------
    Private Function BuildDatiGenerali(TipoDocumentoFE As String) As DatiGenerali
        ' Starts with an empty message list and no blocking error, so every check below can add
        ' its own message and all problems for the header come back together instead of stopping
        ' at the first.
        Dim DatiG As New DatiGenerali
        DatiG.Msg = New List(Of String)
        DatiG.ErroreBlocco = False
        ' When a self-invoice object is present, its reception date and self-invoice number
        ' override the invoice's own date and number below, but only for the fields that are not
        ' Nothing.
        Dim AF As E_Fattura.Autofattura = F_Elettronica.Autofattura
        '-------------------------
        'Tipo Documento
        '-------------------------
        DatiG.TipoDocumento = TipoDocumentoFE '"TD01" 'Fattura
        '-------------------------
        'Divisa
        '-------------------------
        Dim valuta() As String = GetValuta()
        ' GetValuta returns an array whose element 0 is the currency code and whose element 1 is
        ' read in BuildDettaglioLinee as the VAT-included flag; a missing currency is a blocking
        ' error.
        DatiG.Divisa = valuta(0)
        If DatiG.Divisa Is Nothing Then
            DatiG.Msg.Add("! Dati Generali: manca la Divisa. Controlla il listino prezzi nell'anagrafica Cliente.")
            DatiG.ErroreBlocco = True
        End If

        '-------------------------
        'Data e Numero Documento
        '-------------------------
        DatiG.Data = DataYYYYMMDD(CurrFattura("Data"))
        ' Date and number come from the invoice row by default and are replaced only by the
        ' self-invoice values checked next.
        DatiG.Numero = CurrFattura("Numero")
        If AF IsNot Nothing Then
            If AF.DataRicezione IsNot Nothing Then
                DatiG.Data = DataYYYYMMDD(AF.DataRicezione)
            End If
            If AF.NumeroAutofattura IsNot Nothing Then
                DatiG.Numero = AF.NumeroAutofattura
            End If
        End If

        '-------------------------
        'Dati Bollo
        '-------------------------
        Dim bollo As String = GetDatiBollo()
        ' GetDatiBollo yields an empty string when no stamp duty applies; any other value becomes
        ' the stamp amount and marks the stamp as virtual.
        If bollo <> "" Then
            DatiG.BolloVirtuale = "SI"
            DatiG.ImportoBollo = bollo
        End If

        '-------------------------
        'Dati Generali
        '-------------------------
        DatiG.ImportoTotaleDocumento = CDec(CurrFattura("TotFattura")).ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
        ' Default reason text, replaced only when a valid declaration of intent is found for an
        ' invoice dated 2021 or earlier.
        DatiG.Causale = "Fattura emessa"

        'Dichiarazione d'intento
        If CDate(CurrFattura("Data")).Year <= 2021 Then
            ' The declaration goes into the header reason only for invoices of 2021 or earlier.
            ' BuildDettaglioLinee separately attaches it to zero-rate lines without this year
            ' limit. It applies only when one of the three invoice VAT slots holds "N82" and the
            ' invoice year appears as text inside the declaration.
            If CurrCliente("DichIntento") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(CurrCliente("DichIntento")) Then
                Dim DichIntento As String = CStr(CurrCliente("DichIntento")).Trim
                For i As Int16 = 1 To 3
                    If CurrFattura("IvaID" & i) IsNot DBNull.Value AndAlso CStr(CurrFattura("IvaID" & i)) = "N82" Then
                        If DichIntento.IndexOf(CDate(CurrFattura("Data")).Year) > -1 Then
                            ' Dichiarazione di intento valida
                            ' Causale = "Fattura emessa con dichiarazione d'intento: 2007 PROT1234 DATARICEVUTA"
                            DatiG.Causale = "Fattura emessa con dichiarazione d'intento: " & DichIntento
                        Else
                            ' A declaration without the invoice year is only a warning here, so
                            ' the header is still built without it.
                            DatiG.Msg.Add("- La dichiarazione d'intento non contiene il riferimento all'anno della fattura. Dichiarazione d'intento ommessa.")
                        End If
                    End If
                Next
            End If
        End If

        'Sconto merce
        If CurrFattura("ScontoPagImp") IsNot DBNull.Value AndAlso CDec(CurrFattura("ScontoPagImp")) > 0 AndAlso CurrFattura("ScontoPag") IsNot DBNull.Value Then
            ' Percentage is discount amount divided by its base times 100, rounded to two places;
            ' for example 15 on a base of 300 gives "5.00". The base is checked to be above zero
            ' first, so the division never sees zero.
            Dim perc As Decimal = Math.Round(CDec(CurrFattura("ScontoPag")) / CDec(CurrFattura("ScontoPagImp")) * 100, 2)
            DatiG.Tipo = "SC"
            DatiG.Percentuale = perc.ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
            DatiG.Importo = CDec(CurrFattura("ScontoPag")).ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
        End If

        'ID Documento e CUP/CIG
        Dim CodicePA As String = F_Elettronica.DatiTrasmissione.CodiceDestinatario
        ' An invoice tied to a contract takes its order number, CUP and CIG from the billing plan.
        ' Otherwise the user may be asked for them in a dialog.
        Dim contrattoID As Object = CurrFattura("FA_ContrattoID")

        If contrattoID IsNot DBNull.Value Then
            'Fattura PA Contratto
            Dim sqlS As String = "SELECT  NumOrdineAcq, CodiceCUP, CodiceCIG FROM PianoFatturazione WHERE CliID = @CliID AND ContrattoID = @ContrattoID"
            ' Customer and contract are passed as parameters; the contract id is sent as a string.
            Dim sqlC As New SqlCommand(sqlS, SqlConn)
            sqlC.Parameters.AddWithValue("@CliID", CurrFattura("CliID"))
            sqlC.Parameters.AddWithValue("@ContrattoID", CStr(contrattoID))

            Try
                ' SqlConn is a shared form connection opened here and closed in Finally. It must
                ' be closed when this runs, since opening an already open SqlConnection throws.
                SqlConn.Open()
                ' SingleRow means only the first matching plan row is used. Read is called before
                ' HasRows, and when nothing matches none of the three fields is set.
                Dim rReader As SqlDataReader = sqlC.ExecuteReader(CommandBehavior.SingleRow)
                rReader.Read()

                If rReader.HasRows Then
                    ' Empty strings are treated like database nulls, so blank columns never
                    ' overwrite the fields with empty values.
                    If rReader("NumOrdineAcq") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(rReader("NumOrdineAcq")) Then DatiG.IdDocumento = rReader("NumOrdineAcq")

                    ' Nuovo da 16/05/2019
                    If rReader("CodiceCUP") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(rReader("CodiceCUP")) Then DatiG.CodiceCUP = rReader("CodiceCUP")
                    If rReader("CodiceCIG") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(rReader("CodiceCIG")) Then DatiG.CodiceCIG = rReader("CodiceCIG")

                End If
                rReader.Close()

            Catch ex As Exception
                ' A database error is only shown to the user; the header is still returned without
                ' these references and without a blocking flag.
                MsgBox(ex.Message)
            Finally
                SqlConn.Close()

            End Try
        ElseIf CheckCodiciCupCig.Checked AndAlso Not isTest Then
            ' Without a contract, the references are requested interactively only when the
            ' checkbox is ticked; test runs never show the dialog.
            Dim cliCaption As String = CurrCliente("RagioneSoc")
            Dim dlg As New E_Dialog
            dlg.ClienteCaption = cliCaption
            dlg.ShowDialog()
            Dim idDocumento As String = dlg.IdDocumento
            ' CUP and CIG are taken only together with a non-empty document id; if the user leaves
            ' the id empty, everything entered in the dialog is discarded.
            If idDocumento <> "" Then
                DatiG.IdDocumento = idDocumento
                Dim cup As String = dlg.CodiceCUP
                Dim cig As String = dlg.CodiceCIG
                If cup <> "" Then DatiG.CodiceCUP = cup
                If cig <> "" Then DatiG.CodiceCIG = cig
            End If
        End If


        ' Transport data is filled only for accompanying invoices, where IsFattAcc is set and
        ' true.
        If CurrFattura("IsFattAcc") IsNot DBNull.Value AndAlso CurrFattura("IsFattAcc") Then

            'Dati Trasporto
            If CurrVettore IsNot Nothing Then
                ' A carrier with both address and locality is sent with full registry data from
                ' DatiAnagraficiVettore. Its errors are copied here as "-" messages and do not set
                ' ErroreBlocco on the header. A carrier lacking either field is sent only by name
                ' as the means of transport.
                If CurrVettore("Indirizzo") IsNot DBNull.Value AndAlso CurrVettore("Localita") IsNot DBNull.Value Then
                    Dim DatiA As DatiAnagrafici = DatiAnagraficiVettore()
                    If DatiA.ErroreBlocco Then
                        For Each m As String In DatiA.Msg
                            DatiG.Msg.Add("- " & m)
                        Next
                    Else
                        DatiG.IdPaese = DatiA.IdPaese
                        DatiG.IdCodice = DatiA.IdCodice
                        DatiG.Denominazione = DatiA.Denominazione
                    End If
                Else
                    DatiG.MezzoTrasporto = CurrVettore("RagioneSoc")
                End If
            End If

            ' "-" stands for no delivery terms, so no transport reason is written in that case.
            If CurrFattura("Porto") <> "-" Then DatiG.CausaleTrasporto = CurrFattura("Porto")

            ' Packages must be numeric and at most four characters after trimming: "12" is
            ' accepted, while "12345" or a non-numeric text is a blocking error.
            If CurrFattura("Colli") IsNot DBNull.Value AndAlso CStr(CurrFattura("Colli")).Trim <> "" Then
                If IsNumeric(CStr(CurrFattura("Colli")).Trim) Then
                    If CStr(CurrFattura("Colli")).Trim.Length > 4 Then
                        DatiG.Msg.Add("! Dati Generali Numero Colli = " & CurrFattura("Colli") & ". Il numero colli va espresso in formato numerico.")
                        DatiG.ErroreBlocco = True
                    Else
                        DatiG.NumeroColli = CStr(CurrFattura("Colli")).Trim
                    End If
                Else
                    DatiG.Msg.Add("! DatiGenerali Generali Numero Colli = " & CurrFattura("Colli") & ": lunghezza max 4 cifre.")
                    DatiG.ErroreBlocco = True
                End If
            End If
            If CurrFattura("AspettoColli") IsNot DBNull.Value AndAlso CStr(CurrFattura("AspettoColli")).Trim <> "" Then DatiG.Descrizione = CStr(CurrFattura("AspettoColli")).Trim
            ' Weight must be numeric without a unit. It is written with two decimals and the unit
            ' "Kg" is added, so "7" becomes "7.00".
            If CurrFattura("Peso") IsNot DBNull.Value AndAlso CStr(CurrFattura("Peso")).Trim <> "" Then
                If IsNumeric(CStr(CurrFattura("Peso")).Trim) = True Then
                    DatiG.PesoLordo = CDec(CurrFattura("Peso")).ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
                    DatiG.UnitaMisuraPeso = "Kg"
                Else
                    DatiG.Msg.Add("! Dati Generali Peso = " & CurrFattura("Peso") & ". Il peso va espresso in formato numerico (senza Kg o altro).")
                    DatiG.ErroreBlocco = True
                End If
            End If
            ' Transport start date is optional and converted to YYYYMMDD only when present.
            If CurrFattura("InizioTrasporto") IsNot DBNull.Value Then DatiG.DataInizioTrasporto = DataYYYYMMDD(CurrFattura("InizioTrasporto"))

        End If
        Return DatiG
    End Function
    '
    Private Function BuildDatiDDT() As List(Of DatiDDT)
        ' Scans the detail rows for descriptions that begin with the DDTdesc prefix and returns
        ' one entry per such row. When DDTdesc is Nothing, the result is an empty list.
        Dim DatiDDTrighe As New List(Of DatiDDT)
        If DDTdesc IsNot Nothing Then
            For Each row As DataRow In DsFatture1.FattureDetail.Rows
                Dim DescMod As String = CStr(row("DescMod")).Trim
                If DescMod.StartsWith(DDTdesc) Then
                    Dim DatiD As New DatiDDT
                    DatiD.Msg = New List(Of String)
                    DatiD.ErroreBlocco = False
                    Dim cerca_n As String
                    Dim cerca_del As String
                    Dim ind_n As Integer
                    Dim ind_del As Integer
                    ' The markers around the delivery note number and date depend on the
                    ' customer's language: Italian " n. " and " del ", German " Nr. " and " vom ",
                    ' any other language " n. " and " date ".
                    Select Case CStr(CurrCliente("Lingua"))
                        Case "Ita"
                            cerca_n = " n. "
                            cerca_del = " del "
                        Case "Deu"
                            cerca_n = " Nr. "
                            cerca_del = " vom "
                        Case Else
                            cerca_n = " n. "
                            cerca_del = " date "
                    End Select

                    ind_n = DescMod.IndexOf(cerca_n)
                    ' The date marker is searched only when the number marker exists. Otherwise
                    ' the condition on the next line already fails through ind_n.
                    If ind_n > -1 Then ind_del = DescMod.IndexOf(cerca_del)
                    If ind_n > -1 AndAlso ind_del > -1 Then
                        Try
                            ' For "DDT n. 45 del " followed by a date, ind_n is 3 and the number
                            ' starts at 7. " del " is found at 9, so the number is the two
                            ' characters "45" and everything after " del " is the date text. If
                            ' the date marker comes before the number marker the length is
                            ' negative, Substring throws, and the Catch records a blocking error.
                            Dim NumeroDDT As String = DescMod.Substring(ind_n + cerca_n.Length, ind_del - (ind_n + cerca_n.Length))
                            Dim DataDDT As String = DescMod.Substring(ind_del + cerca_del.Length)

                            ' The number must be numeric and the rest must parse as a date; the
                            ' date is then converted to YYYYMMDD.
                            If IsNumeric(NumeroDDT) AndAlso IsDate(DataDDT) Then
                                DatiD.NumeroDDT = NumeroDDT
                                DatiD.DataDDT = DataYYYYMMDD(DataDDT)
                            Else
                                DatiD.Msg.Add("! Dati DDT: Numero DDT e/o Data DDT non identificabili: " & DescMod)
                                DatiD.ErroreBlocco = True
                            End If
                        Catch ex As Exception
                            DatiD.Msg.Add("! Dati DDT: errore nel riferimento: " & DescMod)
                            DatiD.ErroreBlocco = True
                        End Try

                    End If
                    ' A matching row is added even when neither marker is found. It then carries
                    ' no number, no date and no message.
                    DatiDDTrighe.Add(DatiD)
                End If
            Next
        End If
        Return DatiDDTrighe
    End Function
    '
    Private Function BuildDettaglioLinee() As List(Of DettaglioLinee)

        ' Per quanto segue fare riferimento alle regole per i codici articolo sui database clienti

        '
        Dim ProdSottoscorta As Boolean = False
        ' Sets CurrLayout from the invoice's layout. The line-item codes and product descriptions
        ' below depend on it.
        SetCurrInsegnaLayout(CurrFattura("LayoutInsegna"))

        If CurrLayout = "universal" Then
            ' A set first width entry for the current layout switches on the handling of codes
            ' that force quantity 1 and article codes.
            If ProdFieldWidthUniv(0) <> Nothing Then ProdSottoscorta = True
        ElseIf CurrLayout = "woodcarvings" Then
            If ProdFieldWidthWood(0) <> Nothing Then ProdSottoscorta = True
        End If

        ' Array Codici IVA inseriti nella fattura
        Dim ArrayIvaID As New ArrayList
        ' Collects the invoice-level VAT codes from the three slots. The first one is used as a
        ' fallback for zero-value rows below.
        For i As Int16 = 1 To 3
            If CurrFattura("IvaID" & i) IsNot DBNull.Value Then ArrayIvaID.Add(CurrFattura("IvaID" & i))
        Next

        ' Prezzi con IVA
        Dim ValutaID As String() = GetValuta()
        ' Element 1 of GetValuta is read as a Boolean telling whether prices include VAT.
        Dim PrezziIvati As Boolean = ValutaID(1)

        ' Formattazione prezzi
        If PrezziIvati Then
            ' VAT-included prices are later divided by the rate, so they keep eight decimals
            ' ("0.00000000"); net prices keep four ("0.0000"). Both rounding and output format
            ' follow from FE_RoundValue.
            FE_RoundValue = 8
            FE_FormatPrezzi = "0." & New String("0"c, FE_RoundValue)
        Else
            FE_RoundValue = 4
            FE_FormatPrezzi = "0." & New String("0"c, FE_RoundValue)
        End If

        ' Numero di riga
        Dim riga As Integer = 0
        ' Limits the unreadable-declaration message to the first zero-rate line, so it is not
        ' repeated on every line.
        Dim DichIntentoSegnalata As Boolean = False

        ' Righe Fattura
        Dim DatiDettaglioRighe As New List(Of DettaglioLinee)

        For Each row As DataRow In DsFatture1.FattureDetail.Rows

            ' Rows lacking quantity, price or amount become an error line with no line number,
            ' further down.
            If row("Quantita") IsNot DBNull.Value AndAlso row("Prezzo") IsNot DBNull.Value AndAlso row("Importo") IsNot DBNull.Value Then

                ' Estrae Qty, Desc, Importo e Prezzo

                Dim shortCod = CStr(row("CodControl"))
                Dim ProdQty As Decimal = CDec(row("Quantita"))
                Dim ProdDesc As String = CStr(row("DescMod")).Trim
                Dim ProdPrice As Decimal = CDec(row("Prezzo"))
                Dim ProdImpo As Decimal = CDec(row("Importo"))

                ' Nuovo 14-06-2023
                Dim RigaNonIncludi As Boolean = False
                ' Normal codes with zero quantity and zero amount are left out of the XML. A
                ' notice goes to ListBoxResult, but no blocking error is raised.
                Dim cc As New Config.CodControl(shortCod)
                If cc.CodNormale AndAlso ProdQty = 0 And ProdImpo = 0 Then
                    RigaNonIncludi = True
                    ListBoxResult.Items.Add("* Fattura " & CurrFattura("Numero") & " del " & CDate(CurrFattura("Data")).ToShortDateString & ": riga " & row("ModID") & "/" & row("MisID") & "/" & row("ColID") & " " & row("DescMod") & ": quantità e importo uguali a zero! Riga omessa!")
                End If

                ' --------------------------------------------------------------------------
                ' Casi dubbi:
                ' Prezzo = 0 AndAlso Importo = 0
                ' Prezzo <> 0 AndAlso Importo = 0
                ' Prezzo = 0 AndAlso Importo <> 0 <- Righe in piu da lasciare nel database, ma togliere dal calcolo del totale in fattura
                '
                ' Prezzo Iva esclusa:
                ' Prezzo = 26.92307692, PrezzoTot = 26.9231, Qty = 1, Impo = Prezzo x Qty = 26.9231
                ' --------------------------------------------------------------------------

                ' Gestione sconto quantita sul prezzo
                If row("Sconto") IsNot DBNull.Value AndAlso CDec(row("Sconto")) <> 0 Then
                    ' The row discount is a fraction applied to the unit price: price 100 with
                    ' Sconto 0.15 becomes 85.0000 in net mode.
                    ProdPrice = Math.Round(ProdPrice * (1 - CDec(row("Sconto"))), FE_RoundValue)
                End If

                ' A row with an amount but no price uses the amount as its unit price.
                If ProdPrice = 0 And ProdImpo <> 0 Then
                    ProdPrice = ProdImpo
                End If


                ' Note:
                ' Vedi codImport_doc_vendite.asp: quantita set a 1 AndAlso prezzo = prezzo x qty (ex-prTot)
                If ProdSottoscorta AndAlso cc.CodNoQtyPrezzo AndAlso ProdQty <> 1 Then ProdQty = 1

                ' New 2023-05-22
                ' Gestione Negativo: Qty negativa + prezzo positivo = prezzoUnit negativo e Qty positivo
                If ProdQty < 0 And ProdPrice > 0 Then
                    ' A negative quantity with a positive price is sent as a positive quantity
                    ' with a negative price: -2 at 10 becomes 2 at -10, and the amount is left as
                    ' stored.
                    ProdQty *= -1.0F
                    ProdPrice *= -1
                End If

                ' Rows without a VAT code or with an empty description are skipped without any
                ' message.
                If Not RigaNonIncludi Then
                    'Controllo scarta codIva non ammesso o non riconosciuto
                    If row("IvaID") IsNot DBNull.Value AndAlso ProdDesc <> "" Then

                        ' Nuovo dal 11/06/2019 per codicIVA non ammesso
                        Dim strTempIvaID As String = CStr(row("IvaID"))
                        ' A row VAT code missing from the invoice codes is replaced by the first
                        ' invoice code only when both price and amount are zero. Otherwise it is
                        ' kept as is and looked up in the VAT table.
                        If Not ArrayIvaID.Contains(strTempIvaID) Then
                            If ProdPrice = 0 AndAlso ProdImpo = 0 Then strTempIvaID = CStr(ArrayIvaID(0))
                        End If

                        ' A code that is not in the VAT table leads to a blocking error further
                        ' down, but the line is still emitted.
                        Dim rIva As DataRow = DsFatture1.TabIva.FindByID(strTempIvaID)
                        Dim DatiD As New DettaglioLinee
                        ' The line counter grows only for rows that are actually emitted, so line
                        ' numbers stay consecutive.
                        riga += 1
                        DatiD.Msg = New List(Of String)
                        DatiD.ErroreBlocco = False

                        'Dati Riga
                        DatiD.NumeroLinea = riga

                        If rIva IsNot Nothing Then

                            'Tipo Cessione Prestazione: modA75 --> SC
                            Dim strT As String = GetTipoModello(row("ModID"))
                            ' Models whose type starts with "75" are marked as SC. Any other type
                            ' sets nothing, while a missing type is a blocking error.
                            If strT IsNot Nothing Then
                                If strT.StartsWith("75") Then DatiD.TipoCessionePrestazione = "SC" 'modA75
                            Else
                                DatiD.Msg.Add("! Riga dettaglio: " & DatiD.NumeroLinea & ": TipoCessionePrestazione mancante. Controlla ""Art.Typ"" del modello " & row("ModID") & ".")
                                DatiD.ErroreBlocco = True
                            End If


                            'IdArticolo
                            If ProdSottoscorta AndAlso cc.ArtModello Then
                                ' The model id is sent as the article code only for layouts with
                                ' the extra handling and for codes flagged ArtModello.
                                DatiD.CodiceTipo = "COD"
                                DatiD.CodiceValore = row("ModID") ' ModCode
                            End If

                            'Valori Riga
                            Dim AliquotaIVA As Decimal = CDec(rIva("Aliquota"))
                            Dim Natura = CStr(rIva("NaturaIva"))
                            ' For header dates up to 2020 only the first two characters of the
                            ' nature code are kept, so "N2.2" becomes "N2".
                            If F_Elettronica.DatiGenerali.Data IsNot Nothing Then If CDate(F_Elettronica.DatiGenerali.Data).Year <= 2020 AndAlso Natura.Length > 2 Then Natura = Natura.Substring(0, 2)

                            If PrezziIvati Then

                                ' Prezzi con IVA

                                If AliquotaIVA = 0 AndAlso strTempIvaID.StartsWith("N") Then
                                    ' A zero-rate "N" code cannot be combined with VAT-included
                                    ' prices, but the price is still converted below.
                                    DatiD.Msg.Add("! Riga dettaglio: " & DatiD.NumeroLinea & ": Codice Iva " & strTempIvaID & " con prezzi ivati non ammesso.")
                                    DatiD.ErroreBlocco = True
                                End If

                                ' The net price is the gross price divided by one plus the rate.
                                ' For example, 32.80 at 22 percent gives 26.88524590. The amount
                                ' is then recomputed from that price and the quantity, also with
                                ' eight decimals.
                                ProdPrice = Math.Round(ProdPrice / (1 + (AliquotaIVA / 100)), FE_RoundValue)
                                ProdImpo = Math.Round(ProdPrice * ProdQty, FE_RoundValue)

                            End If


                            'Descrizione Prodotto
                            If CurrLayout = "woodcarvings" Then

                                Dim strMis As String = ""
                                Dim strCol As String = ""
                                If row("DescMis") IsNot DBNull.Value AndAlso CStr(row("DescMis")) <> "-" Then
                                    strMis = CStr(row("DescMis"))
                                    ' The "†" character in the size text is written as "+".
                                    strMis = strMis.Replace("†", "+")
                                End If
                                If row("DescCol") IsNot DBNull.Value AndAlso CStr(row("DescCol")) <> "-" Then strCol = CStr(row("DescCol"))
                                ' Description, size and colour are joined with spaces. Trim
                                ' removes only the outer spaces, so an empty size leaves two
                                ' spaces between description and colour.
                                DatiD.Descrizione = ProdDesc & " " & strMis & " " & strCol
                                DatiD.Descrizione = DatiD.Descrizione.Trim

                            Else
                                DatiD.Descrizione = ProdDesc
                            End If


                            'Quantità e Prezzi
                            If ProdQty <> 0 Then
                                ' A zero quantity leaves Quantita unset. Fractional quantities get
                                ' seven decimals and whole ones two: 2.5 gives "2.5000000" and 3
                                ' gives "3.00".
                                If ProdQty <> Math.Truncate(ProdQty) Then
                                    DatiD.Quantita = ProdQty.ToString("0.0000000", CultureInfo.CreateSpecificCulture("en-US"))
                                Else
                                    DatiD.Quantita = ProdQty.ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
                                End If
                            End If
                            DatiD.PrezzoUnitario = ProdPrice.ToString(FE_FormatPrezzi, CultureInfo.CreateSpecificCulture("en-US"))
                            ' When the amount differs from price times quantity by more than
                            ' FE_TolleranzaPrezzoTotale, the row discount is stated as a
                            ' percentage: 0.1 becomes "10.00". With no discount, the difference is
                            ' a blocking error.
                            If Math.Abs(ProdImpo - Math.Round(ProdPrice * ProdQty, FE_RoundValue)) > FE_TolleranzaPrezzoTotale Then
                                Dim sconto As Decimal = If(row("Sconto") Is DBNull.Value, 0D, CDec(row("Sconto")) * 100)
                                If sconto <> 0 Then
                                    DatiD.Tipo = "SC"
                                    DatiD.Percentuale = sconto.ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))
                                Else
                                    DatiD.Msg.Add("! Riga dettaglio: " & DatiD.NumeroLinea & ": PrezzoTotale diverso da PrezzoUnitario x Quantita senza indicazione dello sconto.")
                                    DatiD.ErroreBlocco = True
                                End If
                            End If
                            DatiD.PrezzoTotale = ProdImpo.ToString(FE_FormatPrezzi, CultureInfo.CreateSpecificCulture("en-US"))

                            'Aliquota e Iva
                            DatiD.AliquotaIVA = AliquotaIVA.ToString("0.00", CultureInfo.CreateSpecificCulture("en-US"))

                            ' A nature code is sent only for zero rates; the value "- " marks a
                            ' VAT code without a nature.
                            If CSng(AliquotaIVA) = 0 Then

                                If Natura <> "- " Then
                                    DatiD.Natura = Natura
                                Else
                                    DatiD.Msg.Add("! Riga dettaglio: " & DatiD.NumeroLinea & ": NaturaIva non definita per il Codice Iva " & strTempIvaID & ".")
                                    DatiD.ErroreBlocco = True
                                End If

                                ' Bugfix 2020/07/30
                                ' La codifica del codice natura iva N2 deve essere sostituita da N2.2 dal 1 gennaio 2021
                                ' [...] La codifica del codice natura iva N3 deve essere sostituita da N3.2 dal 1 gennaio 2021
                                If F_Elettronica.DatiGenerali.Data IsNot Nothing AndAlso CDate(F_Elettronica.DatiGenerali.Data).Year > 2020 Then If DatiD.Natura = "N2" OrElse DatiD.Natura = "N3" OrElse DatiD.Natura = "N6" Then DatiD.Msg.Add("! Riga dettaglio " & DatiD.NumeroLinea & " - " & ProdDesc & ": Codice Natura Iva " & DatiD.Natura & " a partire da 1.1.2021 non più ammesso.") : DatiD.ErroreBlocco = True
                                'Dichiarazione d'intento
                                If CurrCliente("DichIntento") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(CurrCliente("DichIntento")) Then
                                    ' The declaration is expected as "year protocol receipt-date"
                                    ' separated by single spaces. It is attached to each zero-rate
                                    ' line only when an invoice VAT slot holds "N82" and the
                                    ' invoice year appears in the declaration.
                                    Dim DichIntento As String = CStr(CurrCliente("DichIntento")).Trim
                                    For i As Int16 = 1 To 3
                                        If CurrFattura("IvaID" & i) IsNot DBNull.Value AndAlso CStr(CurrFattura("IvaID" & i)) = "N82" Then
                                            If DichIntento.IndexOf(CDate(CurrFattura("Data")).Year) > -1 Then
                                                ' Dichiarazione di intento valida
                                                ' DichIntento = "2007 PROT1234 DATARICEVUTA"
                                                Dim arrDichIntento As String() = DichIntento.Split(" "c)
                                                ' Exactly three parts with a valid date in the third
                                                ' are needed. In "2019 PROT1234" followed by a date,
                                                ' "PROT1234" becomes the reference text and the date
                                                ' is converted to YYYYMMDD.
                                                If arrDichIntento.Length = 3 AndAlso IsDate(arrDichIntento(2)) Then
                                                    DatiD.TipoDato = "Intento"
                                                    DatiD.RiferimentoTesto = arrDichIntento(1)
                                                    DatiD.RiferimentoData = DataYYYYMMDD(arrDichIntento(2))
                                                Else
                                                    ' Only the first zero-rated line reports a problem
                                                    ' with the declaration, so the message is not
                                                    ' repeated on every line.
                                                    If Not DichIntentoSegnalata Then
                                                        DichIntentoSegnalata = True
                                                        DatiD.Msg.Add("! Dichiarazione d'intento non leggibile. Formato richiesto 'anno numeroProtocollo dataRicevutaTelematica'. Dichiarazione d'intento ommessa.")
                                                        DatiD.ErroreBlocco = True
                                                    End If
                                                End If
                                            Else
                                                If Not DichIntentoSegnalata Then
                                                    DichIntentoSegnalata = True
                                                    DatiD.Msg.Add("! La dichiarazione d'intento non contiene il riferimento all'anno della fattura. Dichiarazione d'intento ommessa.")
                                                    DatiD.ErroreBlocco = True
                                                End If
                                            End If
                                        End If
                                    Next
                                End If

                            End If

                        Else
                            DatiD.Msg.Add("! Riga dettaglio " & DatiD.NumeroLinea & " - " & ProdDesc & ": Codice Iva " & strTempIvaID & " non trovato in tabella Iva.")
                            DatiD.ErroreBlocco = True
                        End If
                        ' Lines with errors are still added, so their messages reach the caller
                        ' together with the valid lines.
                        DatiDettaglioRighe.Add(DatiD)
                    End If

                End If

            Else
                ' This error line has no line number, and the counter is not increased for it.
                Dim DatiD As New DettaglioLinee
                DatiD.Msg = New List(Of String)
                DatiD.Msg.Add("! Errore nei dati: quantità, prezzo e/o importo non definiti.")
                DatiD.ErroreBlocco = True
                DatiDettaglioRighe.Add(DatiD)
            End If

        Next
        ' The list keeps the order of the detail rows, with skipped rows left out.
        Return DatiDettaglioRighe
    End Function

End Class
