' Assembles the data for one electronic invoice from the current invoice row (CurrFattura), the
' client and the lookup tables, then writes the XML and reports the outcome.
' BuildFatturaElettronica is the entry point. It fills F_Elettronica section by section, and the
' order matters: BuildDatiRiepilogo reads the document date and total from DatiGenerali and the
' lines from DettaglioLinee, so both must be built first. Every section carries its own Msg list
' and ErroreBlocco flag, and these are merged into one warning list and one blocking-error list.
' The XML is written, and the progressive counter advanced, only when no blocking error remains
' and the form is not in test mode.
Imports System.IO
Imports E_Fattura

Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one VAT summary for each filled VAT slot (IvaID1 to IvaID3) on the invoice. It also
    ''' checks that the line totals for that rate agree with the slot's taxable amount.
    ''' </summary>
    Private Function BuildDatiRiepilogo() As List(Of DatiRiepilogo)
        Dim isEuro As Boolean = GetValuta()(1)
        Dim SommaRiepiloghi As Decimal = 0
        Dim ItemList As New List(Of DatiRiepilogo)

        ' Slots are independent, so an empty middle slot is skipped and the following slots are
        ' still processed.
        For i As Short = 1 To 3
            If CurrFattura("IvaID" & i) Is DBNull.Value Then
                Continue For
            End If

            Dim Riepilogo As New DatiRiepilogo
            Riepilogo.Msg = New List(Of String)
            Riepilogo.ErroreBlocco = False

            Dim IvaID As String = CurrFattura("IvaID" & i)

            Dim aliquota As Single = 0
            Dim natura As String = Nothing
            Dim InvCont As String = Nothing
            Dim RiferimentoNormativo As String = Nothing

            ' A missing VAT code still produces a summary, with rate 0 and no nature, but it is
            ' flagged as blocking.
            Dim FindIva As DataRow = DsFatture1.TabIva.FindByID(IvaID)

            If FindIva IsNot Nothing Then
                aliquota = FindIva("Aliquota")
                natura = CType(FindIva("NaturaIva"), String).Trim
                RiferimentoNormativo = FindIva("IvaIta")
                ' dal 1 genenaio 2021 tutti N1-N7 diventano due cifre, Agenzia Entrate 17/2020
                If F_Elettronica.DatiGenerali.Data IsNot Nothing Then
                    Dim DataFattura As Date = CType(F_Elettronica.DatiGenerali.Data, Date)
                    ' For invoices dated in 2020 or earlier, only the first two characters of the
                    ' nature are kept, so N2.1 becomes N2. Later invoices keep the four-character
                    ' form.
                    If DataFattura.Year <= 2020 Then
                        If natura.Length > 2 Then
                            natura = natura.Substring(0, 2)
                        End If
                    End If
                End If
            Else
                Dim s As String
                s = "! Riepilogo " & i & ": Codice Iva " & IvaID & " non trovato in tabella Iva."
                Riepilogo.Msg.Add(s)
                Riepilogo.ErroreBlocco = True
            End If
            ' The en-US culture forces a dot as decimal separator, so a rate of 22 becomes
            ' "22.00". The matching of lines below relies on this same text form.
            Riepilogo.AliquotaIVA = aliquota.ToString("0.00", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))

            ' EsigibilitaIVA può avere 4 valori, ma solo 2 sono gestiobili 
            ' I con IVA corrente, S scissione pagamenti (tutto il resto). Non e' obbligatorio 
            If IvaID.StartsWith("IS") Then
                InvCont = "S"
            Else
                InvCont = "I"
            End If

            ' A nature is required only for zero-rate codes that were found in the table. Taxed
            ' rates never set Natura.
            If aliquota = 0 AndAlso FindIva IsNot Nothing Then
                If natura <> "- " Then
                    ' Nature N6 cannot be combined with split payment, so this pair is rejected
                    ' even though N6 has a valid length.
                    If natura = "N6" And InvCont = "S" Then
                        Dim s As String
                        s = "! Riepilogo " & i & ": NaturaIva = N6 inversione contabile non puó essere utilizzato nei Split Payment (scissione dei pagamenti)."
                        Riepilogo.Msg.Add(s)
                        Riepilogo.ErroreBlocco = True
                    ElseIf natura.Length = 2 Or natura.Length = 4 Then
                        Riepilogo.Natura = natura
                    Else
                        Dim s As String
                        s = "! Riepilogo " & i & ": codice NaturaIva: lunghezza diversa da 2 o 4" & IvaID & "."
                        Riepilogo.Msg.Add(s)
                        Riepilogo.ErroreBlocco = True
                    End If
                Else
                    Dim s As String
                    s = "! Riepilogo " & i & ": NaturaIva non definita per il Codice Iva " & IvaID & "."
                    Riepilogo.Msg.Add(s)
                    Riepilogo.ErroreBlocco = True
                End If
            End If

            ' The taxable amount and tax come from the matching numbered invoice columns
            ' (Imponibile1/Iva1 and so on) and are written as en-US text with two decimals.
            Riepilogo.ImponibileImporto = CType(CurrFattura("Imponibile" & i), Decimal).ToString("0.00", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
            Riepilogo.Imposta = CType(CurrFattura("Iva" & i), Decimal).ToString("0.00", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))

            ' The running sum adds the taxable amount and the tax of every summary. It is later
            ' compared with the document total.
            SommaRiepiloghi += Riepilogo.ImponibileImporto
            SommaRiepiloghi += Riepilogo.Imposta

            Riepilogo.EsigibilitaIVA = InvCont
            Riepilogo.RiferimentoNormativo = RiferimentoNormativo

            ' non importa ricavare da imponibile o dallíva, ma controllare la somma dei TotaleImporto delle righe che hannolo stesso AliquotaIVA
            ' per evitare differenti prezzi scontrini Documento vs Fattura elettronica
            Dim TotalePrezzoTotaleDettaglioLinee As Decimal = CType(CurrFattura("Imponibile" & i), Decimal)
            Dim TotalePrezzoTotaleLinee As Decimal = 0
            ' Lines are matched to this summary by rate text when the rate is non-zero, and by
            ' nature when it is zero. The lines must therefore already be in
            ' F_Elettronica.DettaglioLinee.
            For Each linea As DettaglioLinee In F_Elettronica.DettaglioLinee
                If (aliquota <> 0 And Riepilogo.AliquotaIVA = linea.AliquotaIVA) Or (aliquota = 0 And Riepilogo.Natura = linea.Natura) Then
                    ' PrezzoTotale is written with a decimal point (en-US), whatever the current culture.
                    TotalePrezzoTotaleLinee += Decimal.Parse(linea.PrezzoTotale, System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next
            ' Example: with a taxable amount of 100.00 and matching lines summing to 99.98, the
            ' difference is 0.02. It blocks only if it exceeds FE_TolleranzaPrezzoTotale.
            Dim differenceP As Decimal = Math.Abs(TotalePrezzoTotaleDettaglioLinee - TotalePrezzoTotaleLinee)
            If differenceP > FE_TolleranzaPrezzoTotale Then
                Dim s As String = "! Riepilogo " & i & ": somma ""PrezzoTotale"" righe " & TotalePrezzoTotaleLinee.ToString("N2") & " diverso da totale ""ImponibileImporto"" " & TotalePrezzoTotaleDettaglioLinee.ToString("N2") & " per l'aliquota Iva " & Riepilogo.AliquotaIVA & "%."
                Riepilogo.Msg.Add(s)
                Riepilogo.ErroreBlocco = True
            End If

            ItemList.Add(Riepilogo)
        Next

        ' DatiGenerali must already hold a numeric ImportoTotaleDocumento, because it is converted
        ' to Decimal here for the comparison.
        If SommaRiepiloghi <> CType(F_Elettronica.DatiGenerali.ImportoTotaleDocumento, Decimal) Then
            F_Elettronica.DatiGenerali.ImportoTotaleDocumento = (SommaRiepiloghi / 100).ToString("0.00", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
        End If

        Return ItemList
    End Function

    ''' <summary>
    ''' Builds the payment entries from up to three due dates on the invoice. If there are none, it
    ''' builds a single entry from the payment terms table.
    ''' </summary>
    Private Function BuildDatiPagamento() As List(Of DatiPagamento)
        Dim ItemList As New List(Of DatiPagamento)
        Dim FoundModPagFE As Object = Nothing
        Dim FindAtLeastScadenza As Boolean = False
        ' cerca modo di pagamento in pagamento
        If CurrFattura("PagamentoID") IsNot DBNull.Value AndAlso CType(CurrFattura("PagamentoID"), String) <> "-" Then
            Dim FindPagamento As DataRow = DsFatture1.TabPagamenti.FindByID(CType(CurrFattura("PagamentoID"), String))
            If FindPagamento IsNot Nothing Then
                If FindPagamento("FE_ModalitaPagamento") IsNot DBNull.Value AndAlso CType(FindPagamento("FE_ModalitaPagamento"), String) <> "-" Then
                    FoundModPagFE = FindPagamento("FE_ModalitaPagamento")
                End If
            End If
        End If

        For i As Short = 1 To 3
            If CurrFattura("ScadData" & i) IsNot DBNull.Value Then
                FindAtLeastScadenza = True
                ' Each filled due date (ScadData1 to 3) becomes one entry, paired with the amount
                ' column of the same number.
                Dim Pagamento As DatiPagamento = BuildPagamento(FoundModPagFE, CType(CurrFattura("ScadData" & i), Date), CType(CurrFattura("Scad" & i), Decimal))
                ItemList.Add(Pagamento)
            End If
        Next

        ' inserisce la singola scadenza solo se c'e' valorizzazione tab Pagamento
        If FindAtLeastScadenza = False AndAlso FoundModPagFE IsNot Nothing Then
            Dim Pagamento As DatiPagamento = BuildPagamento(FoundModPagFE, CType(CurrFattura("Data"), Date), CType(CurrFattura("TotFattura"), Decimal))
            ItemList.Add(Pagamento)
        End If

        ' Only the first entry carries the payment terms. TP01 marks more than one entry
        ' (instalments) and TP02 marks a single entry.
        If ItemList.Count > 0 Then
            With ItemList(0)
                If ItemList.Count > 1 Then
                    .CondizioniPagamento = "TP01"
                Else
                    .CondizioniPagamento = "TP02"
                End If
            End With
        End If
        Return ItemList
    End Function
    ''' <summary>
    ''' Fills one payment entry with method, due date, amount and, when the invoice names a bank
    ''' other than "-", the bank name, IBAN and BIC.
    ''' </summary>
    Private Function BuildPagamento(ModalitaPagamento As String, DataPagamento As Date, ImportoPagamento As Decimal) As DatiPagamento
        Dim Pagamento As New DatiPagamento
        Pagamento.Msg = New List(Of String)
        Pagamento.ErroreBlocco = False

        ' A missing method falls back to MP05.
        If ModalitaPagamento Is Nothing Then
            Pagamento.ModalitaPagamento = "MP05"
        Else
            Pagamento.ModalitaPagamento = ModalitaPagamento
        End If
        Pagamento.DataScadenzaPagamento = DataYYYYMMDD(DataPagamento)
        Pagamento.ImportoPagamento = ImportoPagamento.ToString("0.00", System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
        If CurrFattura("BancaID") IsNot DBNull.Value AndAlso CType(CurrFattura("BancaID"), String) <> "-" Then
            Dim FindBanca As DataRow = DsFatture1.TabBanche.FindByID(CType(CurrFattura("BancaID"), String))
            If FindBanca IsNot Nothing Then
                Pagamento.IstitutoFinanziario = CType(FindBanca("BancaDesc"), String)
                If FindBanca("BancaIBAN") IsNot DBNull.Value Then
                    ' The IBAN is normalised by trimming, removing spaces, upper-casing and
                    ' stripping "IBAN:" and then "IBAN". The "IBAN:" form is removed first so that
                    ' no colon is left behind.
                    Dim IBAN As String = CType(FindBanca("BancaIBAN"), String).Trim.Replace(" ", "").ToUpper
                    IBAN = IBAN.Replace("IBAN:", "")
                    IBAN = IBAN.Replace("IBAN", "")

                    ' Lengths from 15 to 34 characters are accepted after normalisation. Any other
                    ' length leaves the IBAN empty and blocks the invoice.
                    If IBAN.Length >= 15 And IBAN.Length <= 34 Then
                        Pagamento.IBAN = IBAN
                    Else
                        Pagamento.Msg.Add("! Pagamento IBAN """ & IBAN & """: lunghezza ammessa 15 - 34 caratteri.")
                        Pagamento.ErroreBlocco = True
                    End If
                End If
                If FindBanca("BancaBIC") IsNot DBNull.Value Then
                    ' Only spaces are removed from the BIC; its case is kept.
                    Dim BIC As String = CType(FindBanca("BancaBIC"), String).Trim.Replace(" ", "")
                    ' ammessi da 8 a 11 caratteri
                    If BIC.Length >= 8 And BIC.Length <= 11 Then               ' 2021-09-15
                        Pagamento.BIC = BIC
                    Else
                        Pagamento.Msg.Add("! Pagamento BIC """ & BIC & """: lunghezza ammessa 8 - 11 caratteri.")
                        Pagamento.ErroreBlocco = True
                    End If
                End If
            End If
        End If

        Return Pagamento
    End Function

    ''' <summary>
    ''' Attaches the invoice PDF only when the XML-plus-PDF option is checked and the PDF file
    ''' exists. In every other case the list is empty.
    ''' </summary>
    Private Function BuildAllegati() As List(Of Allegato)
        Dim ItemList As New List(Of Allegato)
        If CheckFE_XmlPdf.Checked Then
            Dim PdfFullFileName As String = BuildPDFFileName(CurrFattura, CurrCliente)
            ' The attachment name is the part after the last backslash, with "#" replaced by "n.".
            ' Example: "...\Fatt#12.pdf" becomes "Fattn.12.pdf".
            Dim PdfShortFile As String = PdfFullFileName.Substring(PdfFullFileName.LastIndexOf("\") + 1).Replace("#", "n.")

            If IO.File.Exists(PdfFullFileName) Then
                Dim PdfByte As Byte() = Nothing
                Using fs As New FileStream(PdfFullFileName, FileMode.Open)
                    ' The whole file is read into memory in a single call, sized by the stream
                    ' length.
                    PdfByte = New BinaryReader(fs).ReadBytes(CInt(fs.Length))
                End Using

                If PdfByte IsNot Nothing Then
                    Dim Allegato As New Allegato
                    Allegato.NomeAttachment = PdfShortFile
                    Allegato.FormatoAttachment = "PDF"
                    Allegato.Attachment = PdfByte
                    ItemList.Add(Allegato)
                End If
            End If
        End If

        Return ItemList
    End Function

    ''' <summary>
    ''' Returns two lists: index 0 holds warnings and index 1 holds blocking errors. Both are also
    ''' written to ListBoxResult. If the invoice or the client is missing, both lists come back
    ''' empty and nothing is shown.
    ''' </summary>
    Private Function BuildFatturaElettronica(isOverwrite As Boolean) As List(Of List(Of String))
        Dim RetVal As New List(Of List(Of String))
        Dim msg As New List(Of String)      ' info e avvertimenti
        Dim msgErr As New List(Of String)   ' errori 

        RetVal.Add(msg)
        RetVal.Add(msgErr)

        If CurrFattura Is Nothing OrElse CurrCliente Is Nothing Then
            Return RetVal
        End If

        ' A new FatturaElettronica replaces the previous one on every call, so no data is carried
        ' over between invoices.
        F_Elettronica = New FatturaElettronica
        F_Elettronica.Autofattura = BuildAutofattura()

        ' FE_XmlTipoDoc default. Tipo fattura elettronica.
        Dim FE_XmlTipoDoc As String = "TD01"        ' Fattura
        ' The document type defaults to TD01 and becomes TD04 for a negative total. A self-invoice
        ' type set on the client overrides both.
        If CType(CurrFattura("TotFattura"), Decimal) < 0 Then ' N.C. 
            FE_XmlTipoDoc = "TD04"
        End If
        If F_Elettronica.Autofattura IsNot Nothing Then
            ' imposta FE_XmlTipoDoc da cliente
            If F_Elettronica.Autofattura.TipoDocumento IsNot Nothing Then
                FE_XmlTipoDoc = F_Elettronica.Autofattura.TipoDocumento
            End If
            ' riporta messaggi msg Autofattura
            For Each s As String In F_Elettronica.Autofattura.Msg
                ' When a section is flagged blocking, every message of that section goes to the
                ' error list, including purely informational ones.
                If F_Elettronica.Autofattura.ErroreBlocco Then
                    msgErr.Add(s)
                Else
                    msg.Add(s)
                End If
            Next
        End If

        ' dati generali trasmissione fattura elettronica
        F_Elettronica.DatiTrasmissione = BuildDatiTrasmissione()
        For Each s As String In F_Elettronica.DatiTrasmissione.Msg
            If F_Elettronica.DatiTrasmissione.ErroreBlocco Then
                msgErr.Add(s)
            Else
                msg.Add(s)
            End If
        Next

        ' dati cedente
        F_Elettronica.CedentePrestatore = BuildCedentePrestatore()
        For Each s As String In F_Elettronica.CedentePrestatore.Msg
            If F_Elettronica.CedentePrestatore.ErroreBlocco Then
                msgErr.Add(s)
            Else
                msg.Add(s)
            End If
        Next

        ' dati cessionario
        F_Elettronica.CessionarioCommittente = BuildCessionarioCommittente()
        For Each s As String In F_Elettronica.CessionarioCommittente.Msg
            If F_Elettronica.CessionarioCommittente.ErroreBlocco Then
                msgErr.Add(s)
            Else
                msg.Add(s)
            End If
        Next

        ' Dati Generali
        F_Elettronica.DatiGenerali = BuildDatiGenerali(FE_XmlTipoDoc)
        For Each s As String In F_Elettronica.DatiGenerali.Msg
            If F_Elettronica.DatiGenerali.ErroreBlocco Then
                msgErr.Add(s)
            Else
                msg.Add(s)
            End If
        Next

        ' Dati DDT
        F_Elettronica.DatiDDT = BuildDatiDDT()
        For Each D As DatiDDT In F_Elettronica.DatiDDT
            For Each s As String In D.Msg
                If D.ErroreBlocco Then
                    msgErr.Add(s)
                Else
                    msg.Add(s)
                End If
            Next
        Next

        ' Build dettaglio linee testata e righe tabella dettaglio fattura
        ' le informazioni vanno accorpate e non sparese nel dettaglio della tabella
        F_Elettronica.DettaglioLinee = BuildDettaglioLinee()
        For Each D As DettaglioLinee In F_Elettronica.DettaglioLinee
            For Each s As String In D.Msg
                If D.ErroreBlocco Then
                    msgErr.Add(s)
                Else
                    msg.Add(s)
                End If
            Next
        Next

        ' build riepilogo te(piedino)
        F_Elettronica.DatiRiepilogo = BuildDatiRiepilogo()
        For Each R As DatiRiepilogo In F_Elettronica.DatiRiepilogo
            For Each s As String In R.Msg
                If R.ErroreBlocco Then
                    msgErr.Add(s)
                Else
                    msg.Add(s)
                End If
            Next
        Next

        ' dati pagmanettio
        F_Elettronica.DatiPagamento = BuildDatiPagamento()
        For Each D As DatiPagamento In F_Elettronica.DatiPagamento
            For Each s As String In D.Msg
                If D.ErroreBlocco Then
                    msgErr.Add(s)
                Else
                    msg.Add(s)
                End If
            Next
        Next

        ' allegati
        F_Elettronica.Allegati = BuildAllegati()

        If txbFE_FileXmlIdentificativo.Text <> "" Then
            ' The file name is the identifier plus the progressive number padded to five digits.
            ' Example: "ABC" with 42 gives "ABC_00042.xml". When overwriting, the name already
            ' stored on the invoice is reused.
            F_Elettronica.XMLFileName = txbFE_FileXmlIdentificativo.Text & "_" & NumericProgInvio.Value.ToString.PadLeft(5, "0"c) & ".xml"
            If isOverwrite Then
                F_Elettronica.XMLFileName = CType(CurrFattura("FE_XmlNome"), String)
            End If
        Else
            msgErr.Add("! Impostazioni Fatture Elettroniche: Identificativo univoco file fattura XML non definito.")
        End If

        ' ControlloFinale 
        Dim TotFattura As Decimal = CType(F_Elettronica.DatiGenerali.ImportoTotaleDocumento, Decimal)
        Dim TotRiepilogo As Decimal = 0
        For Each dr As DatiRiepilogo In F_Elettronica.DatiRiepilogo
            TotRiepilogo += CType(dr.ImponibileImporto, Decimal)
            TotRiepilogo += CType(dr.Imposta, Decimal)
        Next
        If TotFattura <> TotRiepilogo Then
            msg.Add("- Controllo finale: ImportoTotaleDocumento diverso da ImportoTotaleRiepilogo.")
        End If

        ' The error counter starts from the messages collected so far. The checks below increment
        ' it as they add new errors.
        Dim cntErr As Integer = 0
        For Each s As String In msgErr
            cntErr += 1
        Next

        Dim XMLFullFileName As String = txbFE_FileXmlEmesse.Text & "\" & F_Elettronica.XMLFileName
        ' An existing file of the same name blocks the invoice unless overwrite was requested.
        If isOverwrite = False AndAlso IO.File.Exists(XMLFullFileName) Then
            msgErr.Add("! Esiste giá file XML " & XMLFullFileName)
            cntErr += 1
        End If

        ' controllo numero progressivo invio <= a maxvalore del controllo
        If NumericProgInvio.Value + 1 > NumericProgInvio.Maximum Then
            msgErr.Add("! " & F_Elettronica.XMLFileName & ": numerazione progressiva fatture XML non può essere uguale o superiore a " & CType(NumericProgInvio.Maximum, String) & ".")
            cntErr += 1
        End If

        ' In test mode all checks run and are reported, but no XML is written and no counter is
        ' changed.
        If cntErr = 0 AndAlso isTest = False Then
            With New EfatturaXml(F_Elettronica)
                .FE_FileXmlCartella = txbFE_FileXmlEmesse.Text
                .BuildFatturaXml()

                For Each s As String In .msgAvviso
                    msg.Add(s)
                Next
                ' Blocking messages from the XML writer also count as errors. They prevent the
                ' invoice row from being updated.
                For Each s As String In .msgBlocco
                    msgErr.Add(s)
                    cntErr += 1
                Next
                If cntErr = 0 Then
                    ' aggiorna Fattura
                    CurrFattura("FE_XmlNome") = F_Elettronica.XMLFileName
                    ' aumenta indice progressivo
                    If isOverwrite = False Then
                        ' When overwriting, the progressive number is left unchanged because the
                        ' existing file name is reused.
                        NumericProgInvio.Value += 1
                    End If

                    ' aggiorna allegato
                    If AttivaAllegatiPdf Then
                        Dim PdfAllSource As String = BuildPDFFileName(CurrFattura, CurrCliente)
                        ' The PDF copy is named after the XML file. Example: "abc_00042.xml"
                        ' becomes "ABC_00042.pdf" in the Allegati subfolder, and any existing file
                        ' there is replaced.
                        Dim PdfAllName As String = CType(CurrFattura("FE_XmlNome"), String).ToUpper.Replace(".XML", ".pdf")
                        Dim PdfDdestAllDir As String = txbFE_FileXmlEmesse.Text & "\Allegati\" & PdfAllName
                        If IO.File.Exists(PdfAllSource) Then
                            Try
                                IO.File.Copy(PdfAllSource, PdfDdestAllDir, True)
                                CurrFattura("PdfStatus") = 1
                                SetAllegatoImage(CurrFattura)

                            Catch ex As Exception
                                ' A failed copy is only shown to the user. The XML and the new
                                ' name stay recorded, but PdfStatus is not set.
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End If

                End If
            End With
        End If

        ' intestazione messaggio sttampa su ListBOx
        Dim strFE As String = hashTipoDocumento(F_Elettronica.DatiGenerali.TipoDocumento) + " n. " + CType(CurrFattura("Numero"), String) + " del " + CDate(CurrFattura("Data")).ToShortDateString
        If msgErr.Count > 0 Then
            ListBoxResult.Items.Add("! " & strFE & " non creata causa " & msgErr.Count.ToString & " errori bloccanti. ----> ERR")
        Else
            If msg.Count > 0 Then
                If isTest Then
                    ListBoxResult.Items.Add("- " & strFE & " creata con " & msg.Count.ToString & " avvisi. --------------> TEST")
                Else
                    ListBoxResult.Items.Add("- " & strFE & " creata con " & msg.Count.ToString & " avvisi. --------------> !")
                End If
            Else
                If isTest Then
                    ListBoxResult.Items.Add("-> " & strFE & " creata correttamente. --------------> TEST")
                Else
                    ListBoxResult.Items.Add("-> " & strFE & " creata correttamente. --------------> OK")
                End If
            End If
        End If
        ' Warnings are listed before errors, under the header line.
        For Each s As String In msg
            ListBoxResult.Items.Add(s)
        Next
        For Each s As String In msgErr
            ListBoxResult.Items.Add(s)
        Next
        Return RetVal
    End Function

    ''' <summary>
    ''' Fills in preset PEC server settings. Only preset 0 sets the server name; presets 1 and 2
    ''' change only the port and the security type, keeping whatever server is already entered.
    ''' </summary>
    Private Sub ComboImpostDefaultSMTP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboImpostDefaultSMTP.SelectedIndexChanged
        ' tasti "default" configurazione pec
        Select Case ComboImpostDefaultSMTP.SelectedIndex
            Case 0  ' Aruba smtp.aruba.it (REQ SSL) Port: 465, SSL/TLS (Aruba servers encrypt automatically all emails with S/MIME)
                txbDittaPECServerSMTP.Text = "smtps.pec.aruba.it"
                txbDittaPECPortNbr.Text = "465"
                ' The security type is chosen by its list position: 1 goes with port 465, 2 with
                ' 587 and 0 with 25.
                ComboSslType.SelectedIndex = 1
            Case 1
                txbDittaPECPortNbr.Text = "587"
                ComboSslType.SelectedIndex = 2
            Case 2  ' Altro
                txbDittaPECPortNbr.Text = "25"
                ComboSslType.SelectedIndex = 0
        End Select
    End Sub

    ' prendi default da incollare
    Private Sub ComboImpostDefaultSMTPStd_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboImpostDefaultSMTPStd.SelectedIndexChanged
        ' tasti "default" configurazione email ordinaria
        Select Case ComboImpostDefaultSMTPStd.SelectedIndex
            Case 0  ' Port: 465, SSL/TLS
                txbEmailAccountServer.Text = "email.zcom.it"
                txbEmailPort.Text = "465"
                ComboSslTypeOrdinaria.SelectedIndex = 1
            Case 1
                txbEmailPort.Text = "587"
                ComboSslTypeOrdinaria.SelectedIndex = 2
            Case 2  ' Altro
                txbEmailPort.Text = "25"
                ComboSslTypeOrdinaria.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Builds the plain-text body of a test mail. It holds a timestamp, the configured server and
    ''' sender, and accented characters that show whether the encoding survives delivery.
    ''' </summary>
    Private Function MailBodyTest() As String
        Dim t As String
        t = "This is a Sendtest for Emails on: " & Date.Now.ToString & vbCrLf
        t &= "server: " & txbDittaPECServerSMTP.Text & vbCrLf
        t &= "from: " & txbDittaPECEmail.Text & vbCrLf
        t &= "to: support@vendor.example" & vbCrLf
        t &= "Localized characters: üöäß§ àèìòù ÀÈÌÓÙ"
        Return t
    End Function


End Class
