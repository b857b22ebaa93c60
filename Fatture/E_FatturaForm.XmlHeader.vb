' Builds the header blocks of an electronic invoice (transmission data, optional self-invoice
' data, seller and buyer) from the form's transmitter fields, the current customer row
' CurrCliente, the current invoice row CurrFattura and the company registry array DittaAnagrafe.
' Each builder returns a fresh object whose Msg list collects messages and whose ErroreBlocco flag
' is set by any check that fails; messages starting with "!" come with the flag, and those
' starting with "-" are warnings only. BuildCedentePrestatore does not call BuildAutofattura
' itself but reads F_Elettronica.Autofattura, so any self-invoice data must be stored there before
' the seller block is built. When that value is set, the foreign supplier replaces the own company
' as seller.
Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    Private Function BuildDatiTrasmissione() As E_Fattura.DatiTrasmissione
        ' The customer's country is mapped through hashNazioni to the two-letter code that drives
        ' most later branches here and in BuildCessionarioCommittente.
        Dim IDPaese As String = hashNazioni(CurrCliente("Nazione"))
        ' Default recipient code when the customer has no code of its own; the PEC check below
        ' compares against this exact value.
        Dim IDCodice As String = "0000000"
        Dim CliForSiglaID As String = Nothing
        If CurrCliente("CliForSiglaID") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(CurrCliente("CliForSiglaID")) Then
            CliForSiglaID = CurrCliente("CliForSiglaID")
            ' CliForSiglaID keeps the raw value only as a marker that a code was entered, while
            ' IDCodice gets the trimmed text.
            IDCodice = CStr(CurrCliente("CliForSiglaID")).Trim()
        End If
        ' Foreign customers always get "XXXXXXX", whatever code is stored for them.
        If IDPaese <> "IT" Then IDCodice = "XXXXXXX"
        Dim FormatoTrasmissione As String = "FPR12"

        ' Only a 6-character code switches to FPA12; for example "ABC123" gives FPA12, while
        ' "ABC1234", "0000000" and "XXXXXXX" all stay FPR12.
        If IDCodice.Length = 6 Then
            FormatoTrasmissione = "FPA12"
        End If

        Dim IntermendiarioRichiesto As Boolean
        ' A PEC address is needed only when no code was stored and the code is still the default:
        ' an Italian customer whose Piva does not start with "PRIVAT". A customer with "0000000"
        ' typed in explicitly has CliForSiglaID set and needs no PEC.
        If CliForSiglaID Is Nothing And IDCodice = "0000000" Then
            IntermendiarioRichiesto = True
            If IDPaese <> "IT" OrElse CStr(CurrCliente("Piva")).ToUpper.StartsWith("PRIVAT") Then
                IntermendiarioRichiesto = False
            End If
        Else
            IntermendiarioRichiesto = False
        End If

        Dim DtrNew As New E_Fattura.DatiTrasmissione
        DtrNew.Msg = New List(Of String)
        DtrNew.ErroreBlocco = False

        ' Trasmittente
        If txbFE_TrasmittentePaese.Text <> "" Then
            DtrNew.IdPaese = txbFE_TrasmittentePaese.Text
        Else
            ' Every failed check below adds a message and sets ErroreBlocco, but building
            ' continues, so all problems are reported in a single pass.
            DtrNew.Msg.Add("! Manca il pease in formato ISO 3166-1 alpha-2 del trasmittente.")
            DtrNew.ErroreBlocco = True
        End If
        ' -------------------------------------------------------------------------
        If txbFE_TrasmittenteCodice.Text <> "" Then
            ' The transmitter code is accepted only from 1 to 28 characters; an empty field gets
            ' its own message in the Else branch.
            If txbFE_TrasmittenteCodice.Text.Length <= 28 Then
                DtrNew.IdCodice = txbFE_TrasmittenteCodice.Text
            Else
                DtrNew.Msg.Add("! Dati trasmittente, Codice fiscale-iva: lunghezza max. 28 caratteri.")
                DtrNew.ErroreBlocco = True
            End If
        Else
            DtrNew.Msg.Add("! Dati trasmittente: manca la partita IVA del trasmittente.")
            DtrNew.ErroreBlocco = True
        End If
        ' -------------------------------------------------------------------------
        DtrNew.ProgressivoInvio = NumericProgInvio.Value
        DtrNew.FormatoTrasmissione = FormatoTrasmissione
        DtrNew.CodiceDestinatario = IDCodice
        ' -------------------------------------------------------------------------
        If txbFE_TrasmittenteTel.Text <> "" Then
            ' Telephone is optional; if it is filled in, it must be 5 to 12 characters long, so
            ' "12345" passes and "1234" blocks.
            If txbFE_TrasmittenteTel.Text.Length >= 5 And txbFE_TrasmittenteTel.Text.Length <= 12 Then
                DtrNew.Telefono = txbFE_TrasmittenteTel.Text
            Else
                DtrNew.Msg.Add("! Dati trasmittente, Telefono - se immesso: lunghezza da 5 a 12 caratteri.")
                DtrNew.ErroreBlocco = True
            End If
        End If
        ' -------------------------------------------------------------------------
        If txbFE_TrasmittenteEmail.Text <> "" Then
            ' Email is optional; if it is filled in, it must be 7 to 256 characters long.
            If txbFE_TrasmittenteEmail.Text.Length >= 7 And txbFE_TrasmittenteEmail.Text.Length <= 256 Then
                DtrNew.Email = txbFE_TrasmittenteEmail.Text
            Else
                DtrNew.Msg.Add("! Dati trasmittente, Email - se immessa: lunghezza da 7 a 256 caratteri.")
                DtrNew.ErroreBlocco = True
            End If

        End If

        '<PECDestinatario - raccomandata se 1>
        If IntermendiarioRichiesto Then
            Dim PECDestinatario As String = Nothing
            ' Only a non-null PEC that is not blank after trimming is used, but the value stored
            ' is the untrimmed one.
            If CurrCliente("EmailPEC") IsNot DBNull.Value AndAlso CStr(CurrCliente("EmailPEC")).Trim <> "" Then
                PECDestinatario = CurrCliente("EmailPEC")
            End If
            ' In Visual Basic a string compared with Nothing also counts as equal when it is
            ' empty, so both cases reach the missing-PEC message.
            If PECDestinatario = Nothing Then
                DtrNew.Msg.Add("! " & CStr(CurrCliente("RagioneSoc")) & ": manca l'indizzo PEC a cui inviare la fattura.")
                DtrNew.ErroreBlocco = True
            Else
                ' Same 7 to 256 length window as the transmitter email.
                If PECDestinatario.Length >= 7 And PECDestinatario.Length <= 256 Then
                    DtrNew.PECDestinatario = PECDestinatario
                Else
                    DtrNew.Msg.Add("! Dati trasmittente, PEC - se immessa: lunghezza da 7 a 256 caratteri.")
                    DtrNew.ErroreBlocco = True
                End If
            End If
        End If
        ' The object is returned even when ErroreBlocco is set; callers must check the flag and
        ' Msg.
        Return DtrNew
    End Function


    ''' <summary>
    ''' Returns Nothing unless the invoice text starts with "AUTOFATTURA" (in any case) followed by
    ''' a document type TD17 or TD18 found in hashTipoDocumento. Otherwise it returns a self-invoice
    ''' object filled from comma- or semicolon-separated parameters in that text.
    ''' </summary>
    Private Function BuildAutofattura() As E_Fattura.Autofattura
        Dim Af As E_Fattura.Autofattura = Nothing
        Dim TipoDocumento As String = Nothing
        Dim TestoDoc As Object = CurrFattura("TestoDoc")
        If TestoDoc IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(TestoDoc) Then
            ' Line breaks are removed first, so parameters split across lines in the text still
            ' join into one string.
            Dim TestoDocStart As String = CStr(TestoDoc).Replace(vbCrLf, "")
            ' The minimum of 16 characters keeps Substring(12, 4) in range. "Autofattura " is 12
            ' characters, so in "Autofattura TD18,Fornitore Alfa,DE" the type is read as "TD18".
            If TestoDocStart.ToUpper.StartsWith("AUTOFATTURA") _
            AndAlso TestoDocStart.Length >= 16 Then

                If hashTipoDocumento(TestoDocStart.Substring(12, 4)) IsNot Nothing Then
                    TipoDocumento = TestoDocStart.Substring(12, 4)
                End If

                ' Any other type found in hashTipoDocumento leaves Af as Nothing, and the method
                ' returns Nothing.
                If TipoDocumento = "TD17" OrElse TipoDocumento = "TD18" Then
                    Af = New E_Fattura.Autofattura
                    Af.Msg = New List(Of String)
                    Af.ErroreBlocco = False
                    Af.TipoDocumento = TipoDocumento
                    ' Both separators count. "Autofattura TD18,Fornitore Alfa;DE" splits into 3
                    ' parts; part 0 is the prefix with the type and is skipped by the loop
                    ' starting at 1.
                    Dim ParametriAF() As String = TestoDocStart.Split(","c, ";"c)
                    ' With fewer than 3 parts, no supplier field is set, and the check after the
                    ' loop blocks.
                    If ParametriAF.Length >= 3 Then
                        For i1 As Short = 1 To ParametriAF.Length - 1
                            Select Case i1
                                Case 1
                                    ' The code is cut to 26 characters before spaces are removed,
                                    ' so "Fornitore Alfa" becomes "FornitoreAlfa"; the name keeps
                                    ' its spaces and is only trimmed.
                                    Af.CedenteIdCodice = ParametriAF(1).Substring(0, Math.Min(ParametriAF(1).Length, 26)).Replace(" ", "")
                                    Af.CedenteDenominazione = ParametriAF(1).Trim
                                Case 2
                                    ' The country part is not trimmed, so " DE" (3 characters) is
                                    ' rejected; "IT" is rejected because the supplier must be
                                    ' foreign.
                                    If ParametriAF(2).Length = 2 And ParametriAF(2).ToUpper <> "IT" Then
                                        Af.CedenteIdPaese = ParametriAF(2)
                                    Else
                                        Af.Msg.Add("! Autofattura : paese del fornitore estero " & Af.CedenteDenominazione & " non valido.")
                                        Af.ErroreBlocco = True
                                    End If
                                Case 3
                                    ' An invalid date blocks, while a missing date (only 3 parts)
                                    ' is allowed and leaves DataRicezione unset.
                                    If IsDate(ParametriAF(3)) Then
                                        Af.DataRicezione = ParametriAF(3)
                                    Else
                                        Af.Msg.Add("! Autofattura : data documento del fornitore estero " & Af.CedenteDenominazione & " non valida.")
                                        Af.ErroreBlocco = True
                                    End If
                                Case 4
                                    ' Parts after index 4 are ignored.
                                    Af.NumeroAutofattura = ParametriAF(4)
                            End Select
                        Next
                    End If

                    ' A rejected country leaves CedenteIdPaese as Nothing, so this message is
                    ' added on top of the country-specific one.
                    If Af.CedenteIdPaese Is Nothing Or Af.CedenteIdCodice Is Nothing Or Af.CedenteDenominazione Is Nothing Then
                        Af.Msg.Add("! Autofattura : manca Fornitore estero e/o Paese del fornitore estero.")
                        Af.Msg.Add("- Formato esempio: ""Autofattura TD17,Fornitore estero,US"" oppure ""Autofattura TD17,Fornitore estero,US,01.01.2021,4321""")
                        Af.ErroreBlocco = True
                    End If

                    Dim IvaInfattura As Boolean = False
                    ' Looks at the invoice's three VAT slots; a slot counts when its IvaID starts
                    ' with "I" and its Iva value converts to True, that is, it is non-zero.
                    For i As Short = 1 To 3
                        If CurrFattura("IvaID" & i) IsNot DBNull.Value Then
                            If CStr(CurrFattura("IvaID" & i)).StartsWith("I") AndAlso CurrFattura("Iva" & i) Then IvaInfattura = True
                        End If
                    Next
                    ' Only a warning: Msg gets a "-" line, and ErroreBlocco is left unchanged.
                    If Not IvaInfattura Then
                        Af.Msg.Add("- Autofattura avviso: la fattura dovrebbe contenere rige soggette ad Iva: controllare!")
                    End If

                End If
            End If
        End If
        ' Nothing when the text is not a TD17/TD18 self-invoice, so callers must test for Nothing
        ' before use.
        Return Af

    End Function

    Private Function BuildCedentePrestatore() As E_Fattura.CedentePrestatore
        Dim CedPres As New E_Fattura.CedentePrestatore
        CedPres.Msg = New List(Of String)
        CedPres.ErroreBlocco = False

        ' A stored self-invoice turns the seller into the foreign supplier taken from the invoice
        ' text, instead of the own company.
        Dim Af As E_Fattura.Autofattura = F_Elettronica.Autofattura
        If Af IsNot Nothing Then
            CedPres.IdPaese = Af.CedenteIdPaese
            CedPres.IdCodice = Af.CedenteIdCodice
            CedPres.Denominazione = Af.CedenteDenominazione
            ' A self-invoice seller is always given regime RF18 and a fixed placeholder address,
            ' since the invoice text carries no address.
            CedPres.RegimeFiscale = "RF18"

            ' 1426 <CedentePrestatore><Sede><Indirizzo><NumeroCivico>999999999 4 12 Numero civico. Vedi regole di compilazione
            CedPres.Indirizzo = "Indirizzo"
            ' 1427 <CedentePrestatore><Sede><Indirizzo><CAP>- 5 5 Codice di avviamento postale
            CedPres.CAP = "00000"
            ' 1428 <CedentePrestatore><Sede><Indirizzo><Comune>- 1 60 Comune
            CedPres.Comune = "Comune"
            ' 1430 <CedentePrestatore><Sede><Indirizzo><Nazione> 1 2 Stato in ISO 3166-1 ALPHA-2 CODE
            CedPres.Nazione = Af.CedenteIdPaese

        Else
            '<CedentePrestatore>
            CedPres.IdPaese = DittaAnagrafe(8)
            ' Dati con tracciato 1.2.1.2: 1423 <ase IdFiscaleIVA
            CedPres.IdCodice = DittaAnagrafe(0)
            ' An empty fiscal code in slot 10 leaves CodiceFiscale unset rather than set to an
            ' empty string.
            If DittaAnagrafe(10) <> "" Then
                CedPres.CodiceFiscale = DittaAnagrafe(10)
            End If
            ' A person is used only when the company name (slot 1) is empty and both surname (2)
            ' and name (3) are present. A non-empty slot 1 always wins, and a surname without a
            ' name blocks.
            If DittaAnagrafe(1) = "" And DittaAnagrafe(2) <> "" And DittaAnagrafe(3) <> "" Then
                CedPres.Cognome = DittaAnagrafe(2)
                CedPres.Nome = DittaAnagrafe(3)
            ElseIf DittaAnagrafe(1) <> "" Then
                CedPres.Denominazione = DittaAnagrafe(1)
            Else
                CedPres.Msg.Add("! Dati Ditta propria: mancano Denominazione o Cognome e Nome della ditta.")
                CedPres.ErroreBlocco = True
            End If
            ' The tax regime for the own company comes from the combo box, not from the registry.
            CedPres.RegimeFiscale = ComboRegimeFiscale.SelectedValue.ToString
            ' -------------------------------------------------------------------------
            '<Sede>
            'Obbligatorio
            If DittaAnagrafe(4) <> "" And DittaAnagrafe(5) <> "" And DittaAnagrafe(6) <> "" _
            And (DittaAnagrafe(7) <> "" Or DittaAnagrafe(8) <> "IT") Then
                ' 1426 <CedentePrestatore><Sede><Indirizzo><NumeroCivico>999999999 4 12 Numero civico. Vedi regole di compilazione
                CedPres.Indirizzo = DittaAnagrafe(4)
                ' 1427 <CedentePrestatore><Sede><Indirizzo><CAP>- 5 5 Codice di avviamento postale
                CedPres.CAP = DittaAnagrafe(5)
                ' 1428 <CedentePrestatore><Sede><Indirizzo><Comune>- 1 60 Comune
                CedPres.Comune = DittaAnagrafe(6)
                ' 1429 <CedentePrestatore><Sede><Indirizzo><Provincia>- 2 2 Sigla della Provincia.Obbligatorio se l’Informazione è riferita all'Italia.
                ' Valori ammessi: Sigle delle Province italiane + sigle ‘EE’, ‘ZZ’
                CedPres.Provincia = DittaAnagrafe(7)
            Else
                ' The address fields stay unset when this check fails, but Nazione below is still
                ' assigned.
                CedPres.Msg.Add("! Dati Ditta propria: mancano Indirizzo o CAP o Comune o Provincia della ditta.")
                CedPres.ErroreBlocco = True
            End If
            ' 1430 <CedentePrestatore><Sede><Indirizzo><Nazione> 1 2 Stato in ISO 3166-1 ALPHA-2 CODE
            CedPres.Nazione = DittaAnagrafe(8)
            ' ------------------------------------------------------------------------------------------------------------------------------------------------
            ' Contatti Ditta propria  1.2.4
            ' 1438 <CedentePrestatore><Contatti><Telefono>- 5 12 Numero di telefono.
            CedPres.Telefono = DittaAnagrafe(9)
            ' 1440 <CedentePrestatore><Contatti><Email>- 7 256 Indirizzo di posta elettronica
            If txbFE_TrasmittenteEmail.Text <> "" Then
                ' A transmitter email typed on the form overrides the registry email in slot 11.
                CedPres.Email = txbFE_TrasmittenteEmail.Text
            Else
                CedPres.Email = DittaAnagrafe(11)
            End If
        End If
        ' The seller object is returned with its messages; ErroreBlocco must be checked by the
        ' caller.
        Return CedPres
    End Function

    ''' <summary>
    ''' Builds the buyer from CurrCliente. The identifier is chosen from the Piva text and the
    ''' country, name fields depend on whether the buyer is private, and the address is checked with
    ''' Italy-specific rules for postcode and province.
    ''' </summary>
    Private Function BuildCessionarioCommittente() As E_Fattura.CessionarioCommittente
        Dim CesCom As New E_Fattura.CessionarioCommittente
        Dim Piva As String = CStr(CurrCliente("Piva")).Trim
        Dim ClienteFornitore As String = CStr(CurrCliente("RagioneSoc")).Trim
        ' Same country lookup as BuildDatiTrasmissione, so both blocks agree on the customer's
        ' country.
        Dim IDPaese As String = hashNazioni(CurrCliente("Nazione"))

        CesCom.Msg = New List(Of String)
        CesCom.ErroreBlocco = False

        CesCom.IdPaese = IDPaese

        ' IdCodice starts as Nothing and is filled only by the branches below; an Italian private
        ' customer with a fiscal code keeps it empty.
        CesCom.IdCodice = Nothing

        'Ver. 1.3.1
        'xxxxx <CessionarioCommittente><DatiAnagrafici><CodiceFiscale>
        CesCom.CodiceFiscale = Nothing
        ' Fiscal code, surname and name are each read only when non-null and not blank after
        ' trimming; otherwise they stay Nothing.
        If CurrCliente("CodFiscale") IsNot DBNull.Value AndAlso CStr(CurrCliente("CodFiscale")).Trim <> "" Then
            CesCom.CodiceFiscale = CStr(CurrCliente("CodFiscale")).Trim
        End If

        ' 1398 <CessionarioCommittente><DatiAnagrafici><Anagrafica><Nome>- 1 60 Nome del soggetto
        ' 1399 <CessionarioCommittente><DatiAnagrafici><Anagrafica><Cognome>- 1 60 Cognome
        ' E' possibile inserire la sola Denominazione oppure,
        ' in alternativa, solo Nome e Cognome oppure
        ' solo Codice EORI (Economic Operator Registration and Identification https://ec.europa.eu/taxation_customs/business/customs-procedures-import-and-export/customs-procedures/eu-customs-registration-and-identification-number-eori_en)

        CesCom.Cognome = Nothing
        If CurrCliente("Cognome") IsNot DBNull.Value AndAlso CStr(CurrCliente("Cognome")).Trim <> "" Then
            CesCom.Cognome = CStr(CurrCliente("Cognome")).Trim
        End If

        CesCom.Nome = Nothing
        If CurrCliente("Nome") IsNot DBNull.Value AndAlso CStr(CurrCliente("Nome")).Trim <> "" Then
            CesCom.Nome = CStr(CurrCliente("Nome")).Trim
        End If


        ' Private customers, "N.A." entries and customers in VA or SM are identified without their
        ' Piva.
        If Piva.ToUpper.StartsWith("PRIVAT") _
        Or Piva.ToUpper.StartsWith("N.A.") _
        Or IDPaese = "VA" _
        Or IDPaese = "SM" Then
            ' 1402 <IdFiscaleIVA>- 2 28 Identificativo del Paese che ha attribuito l'identificativo
            ' 1403 <IdentificativoPaese> 1 28 Codice unico che definisce il soggetto in ambito IVA. Valori del campo: <IdPaese> + <IdCodice>
            If CesCom.IdPaese <> "IT" Then
                ' Such foreign customers get a surrogate code of at most 26 characters from their
                ' name with spaces removed; "Cliente Estero Srl" becomes "ClienteEsteroSrl".
                CesCom.IdCodice = ClienteFornitore.Substring(0, Math.Min(ClienteFornitore.Length, 26))
                CesCom.IdCodice = CesCom.IdCodice.Replace(" ", "")

            Else
                If CesCom.CodiceFiscale IsNot Nothing Then
                    ' An Italian private customer with a fiscal code has IdPaese cleared, so the
                    ' fiscal code alone identifies them. Nazione at the end still uses the local
                    ' IDPaese.
                    CesCom.IdPaese = Nothing
                Else
                    CesCom.Msg.Add("! " & ClienteFornitore & ": Cliente Italiano privato senza Codice Fiscale.")
                    CesCom.ErroreBlocco = True
                End If
            End If
        Else
            ' When hashNazEU gives anything but "*", the first two characters of the Piva are
            ' taken as a country prefix and dropped, so "DE123456789" becomes "123456789". With
            ' "*", the Piva is used as is.
            If hashNazEU(CesCom.IdPaese) <> "*" Then
                CesCom.IdCodice = Piva.Substring(2)
            Else
                CesCom.IdCodice = Piva
            End If
        End If

        ' 1401 <CessionarioCommittente><DatiAnagrafici><CodiceFiscale>- 11 16 Codice fiscale del soggetto
        If Piva.ToUpper.StartsWith("PRIVAT") Then
            ' 1401 <CessionarioCommittente><DatiAnagrafici><CodiceFiscale>- 11 16 Codice fiscale del soggetto

            ' 1402 <IdFiscaleIVA>- 2 28 Identificativo del Paese che ha attribuito l'identificativo
            ' 1403 <IdentificativoPaese> 1 28 Codice unico che definisce il soggetto in ambito IVA. Valori del campo: <IdPaese> + <IdCodice>

            ' 1398 <CessionarioCommittente><DatiAnagrafici><Anagrafica><Nome>- 1 60 Nome del soggetto
            ' 1399 <CessionarioCommittente><DatiAnagrafici><Anagrafica><Cognome>- 1 60 Cognome
            ' E' possibile inserire la sola Denominazione oppure,
            ' in alternativa, solo Nome e Cognome oppure
            ' solo Codice EORI (Economic Operator Registration and Identification https://ec.europa.eu/taxation_customs/business/customs-procedures-import-and-export/customs-procedures/eu-customs-registration-and-identification-number-eori_en)

            CesCom.Denominazione = Nothing

            ' If either name part is missing, both are derived from the company name. Words of 3
            ' characters or fewer are joined to the following word, and each longer word closes a
            ' part.
            If CesCom.Cognome Is Nothing Or CesCom.Nome Is Nothing Then
                ' Example: "De La Cruz Maria" gives the parts "De La Cruz" and "Maria", hence
                ' Cognome "De La Cruz" and Nome "Maria". Short words left at the end are dropped,
                ' and parts after the second are ignored.
                Dim ListDen As String() = ClienteFornitore.Trim.Split(" "c)
                Dim ListCN As New List(Of String)
                Dim ParzNomeCognome As String = ""
                For i = 0 To ListDen.Length - 1
                    If ListDen(i).Length > 3 Then
                        If ParzNomeCognome > "" Then
                            ParzNomeCognome += " "
                        End If
                        ParzNomeCognome += ListDen(i)
                        ListCN.Add(ParzNomeCognome)
                        ParzNomeCognome = ""
                    Else
                        If ParzNomeCognome > "" Then
                            ParzNomeCognome += " "
                        End If
                        ParzNomeCognome += ListDen(i)
                    End If
                Next
                ' At least two parts are needed. "Mario" alone, or "Ugo Bo", yields fewer and
                ' blocks.
                If ListCN.Count >= 2 Then
                    CesCom.Cognome = ListCN(0)
                    CesCom.Nome = ListCN(1)
                Else
                    CesCom.Msg.Add("! " & ClienteFornitore & " cliente privato: manca Cognome o Nome (impossibile ricavare cognome nome da descrizione ditta).")
                    CesCom.ErroreBlocco = True
                End If
            End If
        Else
            ' Non-private buyers always use only the company name; surname and name read earlier
            ' are cleared so that the two forms never appear together.
            CesCom.Denominazione = ClienteFornitore
            CesCom.Cognome = Nothing
            CesCom.Nome = Nothing
        End If
        ' ------------------------------------------------------------------------------------------------------------------------------------------------
        ' Sede Cliente della fattura  1.4.1.2
        ' 1406 <CessionarioCommittente><Sede><Indirizzo><Indirizzo> 1 60 Indirizzo
        CesCom.Indirizzo = Nothing
        If CurrCliente("Indirizzo") IsNot DBNull.Value AndAlso CStr(CurrCliente("Indirizzo")).Trim <> "" Then
            ' An address longer than 60 characters after trimming blocks and leaves Indirizzo as
            ' Nothing rather than truncating it.
            If CStr(CurrCliente("Indirizzo")).Trim.Length > 60 Then
                CesCom.Msg.Add("! " & ClienteFornitore & ", indirizzo: lunghezza max. 60 caratteri.")
                CesCom.ErroreBlocco = True
            Else
                CesCom.Indirizzo = CStr(CurrCliente("Indirizzo")).Trim
            End If
        Else
            CesCom.Msg.Add("! " & ClienteFornitore & ": indirizzo Cliente rihiesto.")
            CesCom.ErroreBlocco = True
        End If

        ' 1408 <CessionarioCommittente><Sede><Indirizzo><CAP>- 5 5 Codice di avviamento postale
        CesCom.CAP = "00000"
        If CurrCliente("Cap") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(CStr(CurrCliente("Cap")).Trim) Then
            If IDPaese = "IT" Then
                ' An Italian postcode must be exactly 5 characters and numeric after trimming;
                ' "1234" or "ABCDE" blocks.
                If CStr(CurrCliente("Cap")).Trim.Length = 5 AndAlso IsNumeric(CStr(CurrCliente("Cap")).Trim) Then
                    CesCom.CAP = CStr(CurrCliente("Cap")).Trim
                Else
                    CesCom.Msg.Add("! " & ClienteFornitore & ": CAP """ & CStr(CurrCliente("Cap")) & """ non valido.")
                    CesCom.ErroreBlocco = True
                End If
            End If
        End If
        ' 1409 <CessionarioCommittente><Sede><Indirizzo><Comune>- 1 60 Comune

        CesCom.Comune = Nothing
        ' The town comes from the Localita column and is required for every country.
        If CurrCliente("Localita") IsNot DBNull.Value AndAlso CStr(CurrCliente("Localita")).Trim <> "" Then
            CesCom.Comune = CStr(CurrCliente("Localita")).Trim
        Else
            CesCom.Msg.Add("! " & ClienteFornitore & ": Localita-Comune Cliente richiesti.")
            CesCom.ErroreBlocco = True
        End If
        ' 1410 <CessionarioCommittente><Sede><Indirizzo><Provincia>- 2 2 Sigla della Provincia
        ' Obbligatorio se l’Informazione è riferita all'Italia.
        ' Obbligatorio se il Paese di appartenenza è uno degli stati dell’UE e se l'operazione non è ricompresa tra quelle destinate ad ignoti.

        ' Valori ammessi: Sigle delle Province italiane + sigle ‘EE’, ‘ZZ’
        CesCom.Provincia = Nothing
        ' The province is checked only for Italy, where exactly 2 characters after trimming are
        ' required. Foreign customers keep Provincia as Nothing even if one is stored.
        If IDPaese = "IT" Then
            If CurrCliente("Provincia") IsNot DBNull.Value AndAlso CStr(CurrCliente("Provincia")).Trim.Length = 2 Then
                CesCom.Provincia = CStr(CurrCliente("Provincia")).Trim
            Else
                ' The message shows whatever province was found, or empty text when the column is
                ' null.
                Dim SiglaProvincia = ""
                If CurrCliente("Provincia") IsNot DBNull.Value Then
                    SiglaProvincia = CStr(CurrCliente("Provincia")).Trim
                End If
                CesCom.Msg.Add("! " & ClienteFornitore & ": la provincia (" & SiglaProvincia & ") deve essere espressa con 2 caratteri.")
                CesCom.ErroreBlocco = True
            End If
        End If

        ' 1411 <CessionarioCommittente><Sede><Indirizzo><Nazione> 1 2 Stato in ISO 3166-1 ALPHA-2 CODE
        CesCom.Nazione = IDPaese
        ' As with the other builders, the caller must check ErroreBlocco and Msg before using the
        ' result.
        Return CesCom
    End Function

End Class
