' Stand-in for the vendor's FatturaPA writer and reader E_Fattura.EfatturaXml: writes an
' electronic invoice (FatturaElettronica, filled by Fatture's E_FatturaForm) as a FatturaPA 1.2
' XML file in FE_FileXmlCartella, reads such files back (to send them, and for the archive of issued
' invoices) and reads the SDI's receipts and notices. The code tables it offers (document types, tax
' regimes, VAT exemption natures) are those of the FatturaPA specification. Problems go to msgBlocco
' ("! …", the file is not written or not read) and msgAvviso ("- …"); each call starts them anew.
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Namespace E_Fattura

    Public Class EfatturaXml

        Private Const NsFattura As String = "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2"
        Private Const NsFirma As String = "http://www.w3.org/2000/09/xmldsig#"

        Private ReadOnly F As FatturaElettronica

        Public hashTipoDocumento As Hashtable
        Public hashRegimeFiscale As Hashtable
        Public hashNaturaIva As Hashtable
        ''' <summary>The folder the XML file is written to.</summary>
        Public FE_FileXmlCartella As String
        Public msgAvviso As New List(Of String)
        Public msgBlocco As New List(Of String)

        ''' <summary>The invoice to write; Nothing to read files or only use the code tables.</summary>
        Public Sub New(ByVal F As FatturaElettronica)
            Me.F = F
        End Sub

        ''' <summary>Fills the code tables: code → description.</summary>
        Public Sub LoadHashTables()
            hashTipoDocumento = Table(
                "TD01", "Fattura", "TD02", "Acconto/anticipo su fattura", "TD03", "Acconto/anticipo su parcella", "TD04", "Nota di credito",
                "TD05", "Nota di debito", "TD06", "Parcella", "TD16", "Integrazione fattura reverse charge interno",
                "TD17", "Integrazione/autofattura per acquisto servizi dall'estero", "TD18", "Integrazione per acquisto di beni intracomunitari",
                "TD19", "Integrazione/autofattura per acquisto di beni ex art.17 c.2 DPR 633/72",
                "TD20", "Autofattura per regolarizzazione e integrazione delle fatture", "TD21", "Autofattura per splafonamento",
                "TD22", "Estrazione beni da Deposito IVA", "TD23", "Estrazione beni da Deposito IVA con versamento dell'IVA",
                "TD24", "Fattura differita di cui all'art.21, comma 4, lett. a)", "TD25", "Fattura differita di cui all'art.21, comma 4, terzo periodo lett. b)",
                "TD26", "Cessione di beni ammortizzabili e per passaggi interni", "TD27", "Fattura per autoconsumo o per cessioni gratuite senza rivalsa",
                "TD28", "Acquisti da San Marino con IVA")
            hashRegimeFiscale = Table(
                "RF01", "Ordinario", "RF02", "Contribuenti minimi", "RF04", "Agricoltura e attività connesse e pesca",
                "RF05", "Vendita sali e tabacchi", "RF06", "Commercio fiammiferi", "RF07", "Editoria", "RF08", "Gestione servizi telefonia pubblica",
                "RF09", "Rivendita documenti di trasporto pubblico e di sosta", "RF10", "Intrattenimenti, giochi e altre attività (DPR 640/72)",
                "RF11", "Agenzie viaggi e turismo", "RF12", "Agriturismo", "RF13", "Vendite a domicilio",
                "RF14", "Rivendita beni usati, oggetti d'arte, d'antiquariato o da collezione", "RF15", "Agenzie di vendite all'asta di oggetti d'arte, antiquariato o da collezione",
                "RF16", "IVA per cassa P.A.", "RF17", "IVA per cassa", "RF18", "Altro", "RF19", "Regime forfettario")
            hashNaturaIva = Table(
                "N1", "Escluse ex art.15", "N2", "Non soggette", "N2.1", "Non soggette ad IVA ai sensi degli artt. da 7 a 7-septies del DPR 633/72",
                "N2.2", "Non soggette - altri casi", "N3", "Non imponibili", "N3.1", "Non imponibili - esportazioni",
                "N3.2", "Non imponibili - cessioni intracomunitarie", "N3.3", "Non imponibili - cessioni verso San Marino",
                "N3.4", "Non imponibili - operazioni assimilate alle cessioni all'esportazione", "N3.5", "Non imponibili - a seguito di dichiarazioni d'intento",
                "N3.6", "Non imponibili - altre operazioni che non concorrono alla formazione del plafond", "N4", "Esenti",
                "N5", "Regime del margine / IVA non esposta in fattura", "N6", "Inversione contabile (reverse charge)",
                "N6.1", "Inversione contabile - cessione di rottami e altri materiali di recupero", "N6.2", "Inversione contabile - cessione di oro e argento",
                "N6.3", "Inversione contabile - subappalto nel settore edile", "N6.4", "Inversione contabile - cessione di fabbricati",
                "N6.5", "Inversione contabile - cessione di telefoni cellulari", "N6.6", "Inversione contabile - cessione di prodotti elettronici",
                "N6.7", "Inversione contabile - prestazioni comparto edile e settori connessi", "N6.8", "Inversione contabile - operazioni settore energetico",
                "N6.9", "Inversione contabile - altri casi", "N7", "IVA assolta in altro stato UE")
        End Sub

        Private Shared Function Table(ByVal ParamArray pairs() As String) As Hashtable
            Dim h As New Hashtable
            For i As Integer = 0 To pairs.Length - 2 Step 2
                h.Add(pairs(i), pairs(i + 1))
            Next
            Return h
        End Function

        '------------------------------------------------------------------------------------------------
        ' Writing

        ''' <summary>Writes the invoice as FE_FileXmlCartella\XMLFileName.</summary>
        Public Sub BuildFatturaXml()
            msgAvviso = New List(Of String)
            msgBlocco = New List(Of String)
            If F Is Nothing Then
                msgBlocco.Add("! Fattura elettronica non definita.")
                Return
            End If
            If String.IsNullOrEmpty(F.XMLFileName) Then msgBlocco.Add("! Nome del file XML non definito.")
            If String.IsNullOrEmpty(FE_FileXmlCartella) OrElse Not Directory.Exists(FE_FileXmlCartella) Then
                msgBlocco.Add("! Cartella dei file XML emessi """ & FE_FileXmlCartella & """ non trovata.")
            End If
            If F.DatiTrasmissione Is Nothing OrElse F.CedentePrestatore Is Nothing OrElse F.CessionarioCommittente Is Nothing OrElse F.DatiGenerali Is Nothing Then
                msgBlocco.Add("! Fattura elettronica incompleta: mancano dati di trasmissione, cedente, cessionario o dati generali.")
            End If
            If F.DettaglioLinee Is Nothing OrElse F.DettaglioLinee.Count = 0 Then msgBlocco.Add("! Fattura elettronica senza righe di dettaglio.")
            If F.DatiRiepilogo Is Nothing OrElse F.DatiRiepilogo.Count = 0 Then msgBlocco.Add("! Fattura elettronica senza riepilogo IVA.")
            If msgBlocco.Count > 0 Then Return

            Dim p As XNamespace = NsFattura
            Dim doc As New XDocument(New XDeclaration("1.0", "UTF-8", Nothing),
                New XElement(p + "FatturaElettronica",
                    New XAttribute("versione", If(F.DatiTrasmissione.FormatoTrasmissione, "FPR12")),
                    New XAttribute(XNamespace.Xmlns + "ds", NsFirma),
                    New XAttribute(XNamespace.Xmlns + "p", NsFattura),
                    New XAttribute(XNamespace.Xmlns + "xsi", "http://www.w3.org/2001/XMLSchema-instance"),
                    New XElement("FatturaElettronicaHeader", Trasmissione(), Cedente(), Cessionario()),
                    New XElement("FatturaElettronicaBody", Generali(), BeniServizi(), Pagamento(), Allegati())))
            Try
                Dim path As String = System.IO.Path.Combine(FE_FileXmlCartella, F.XMLFileName)
                Using w As XmlWriter = XmlWriter.Create(path, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False), .Indent = True})
                    doc.Save(w)
                End Using
            Catch ex As Exception
                msgBlocco.Add("! File XML " & F.XMLFileName & " non scritto: " & ex.Message)
            End Try
        End Sub

        ''' <summary>An element with its value, text cut to the length the format allows; Nothing when empty.</summary>
        Private Function E(ByVal name As String, ByVal value As String, Optional ByVal maxLen As Integer = 0) As XElement
            If String.IsNullOrEmpty(value) Then Return Nothing
            Dim v As String = value.Trim()
            If maxLen > 0 AndAlso v.Length > maxLen Then
                msgAvviso.Add("- " & name & " """ & v.Substring(0, Math.Min(v.Length, 30)) & "…"" troncato a " & maxLen & " caratteri.")
                v = v.Substring(0, maxLen)
            End If
            Return New XElement(name, v)
        End Function

        ''' <summary>An element holding its children, Nothing when they are all empty.</summary>
        Private Shared Function G(ByVal name As String, ByVal ParamArray children() As Object) As XElement
            Dim x As New XElement(name, children)
            Return If(x.HasElements, x, Nothing)
        End Function

        Private Function Anagrafica(ByVal denominazione As String, ByVal nome As String, ByVal cognome As String) As XElement
            If Not String.IsNullOrEmpty(denominazione) Then Return New XElement("Anagrafica", E("Denominazione", denominazione, 80))
            Return G("Anagrafica", E("Nome", nome, 60), E("Cognome", cognome, 60))
        End Function

        Private Function IdFiscale(ByVal idPaese As String, ByVal idCodice As String) As XElement
            If String.IsNullOrEmpty(idPaese) OrElse String.IsNullOrEmpty(idCodice) Then Return Nothing
            Return New XElement("IdFiscaleIVA", E("IdPaese", idPaese), E("IdCodice", idCodice, 28))
        End Function

        Private Function Sede(ByVal s As Soggetto) As XElement
            Return New XElement("Sede", E("Indirizzo", s.Indirizzo, 60), E("CAP", s.CAP), E("Comune", s.Comune, 60),
                                E("Provincia", s.Provincia), E("Nazione", s.Nazione))
        End Function

        Private Function Trasmissione() As XElement
            Dim t As DatiTrasmissione = F.DatiTrasmissione
            Dim prog As String = If(t.ProgressivoInvio, "")
            Return New XElement("DatiTrasmissione",
                New XElement("IdTrasmittente", E("IdPaese", t.IdPaese), E("IdCodice", t.IdCodice, 28)),
                E("ProgressivoInvio", prog.PadLeft(5, "0"c), 10),
                E("FormatoTrasmissione", t.FormatoTrasmissione),
                E("CodiceDestinatario", t.CodiceDestinatario),
                G("ContattiTrasmittente", E("Telefono", t.Telefono), E("Email", t.Email)),
                E("PECDestinatario", t.PECDestinatario))
        End Function

        Private Function Cedente() As XElement
            Dim c As CedentePrestatore = F.CedentePrestatore
            Return New XElement("CedentePrestatore",
                New XElement("DatiAnagrafici", IdFiscale(c.IdPaese, c.IdCodice), E("CodiceFiscale", c.CodiceFiscale),
                             Anagrafica(c.Denominazione, c.Nome, c.Cognome), E("RegimeFiscale", c.RegimeFiscale)),
                Sede(c),
                G("Contatti", E("Telefono", c.Telefono), E("Email", c.Email)))
        End Function

        Private Function Cessionario() As XElement
            Dim c As CessionarioCommittente = F.CessionarioCommittente
            Return New XElement("CessionarioCommittente",
                New XElement("DatiAnagrafici", IdFiscale(c.IdPaese, c.IdCodice), E("CodiceFiscale", c.CodiceFiscale),
                             Anagrafica(c.Denominazione, c.Nome, c.Cognome)),
                Sede(c))
        End Function

        Private Function Generali() As XElement
            Dim g0 As DatiGenerali = F.DatiGenerali
            Dim ddt As New List(Of XElement)
            If F.DatiDDT IsNot Nothing Then
                For Each d As DatiDDT In F.DatiDDT
                    ddt.Add(G("DatiDDT", E("NumeroDDT", d.NumeroDDT, 20), E("DataDDT", d.DataDDT)))
                Next
            End If
            Dim vettore As XElement = Nothing
            If Not String.IsNullOrEmpty(g0.IdCodice) Then
                vettore = New XElement("DatiAnagraficiVettore", IdFiscale(g0.IdPaese, g0.IdCodice), Anagrafica(g0.Denominazione, g0.Nome, g0.Cognome))
            End If
            Return New XElement("DatiGenerali",
                New XElement("DatiGeneraliDocumento",
                    E("TipoDocumento", g0.TipoDocumento), E("Divisa", g0.Divisa), E("Data", g0.Data), E("Numero", g0.Numero, 20),
                    G("DatiBollo", E("BolloVirtuale", g0.BolloVirtuale), E("ImportoBollo", g0.ImportoBollo)),
                    G("ScontoMaggiorazione", E("Tipo", g0.Tipo), E("Percentuale", g0.Percentuale), E("Importo", g0.Importo)),
                    E("ImportoTotaleDocumento", g0.ImportoTotaleDocumento), E("Causale", g0.Causale, 200)),
                G("DatiOrdineAcquisto", E("IdDocumento", g0.IdDocumento, 20), E("CodiceCUP", g0.CodiceCUP, 15), E("CodiceCIG", g0.CodiceCIG, 15)),
                ddt,
                G("DatiTrasporto", vettore, E("MezzoTrasporto", g0.MezzoTrasporto, 80), E("CausaleTrasporto", g0.CausaleTrasporto, 100),
                  E("NumeroColli", g0.NumeroColli), E("Descrizione", g0.Descrizione, 100), E("UnitaMisuraPeso", g0.UnitaMisuraPeso),
                  E("PesoLordo", g0.PesoLordo), E("DataInizioTrasporto", g0.DataInizioTrasporto)))
        End Function

        Private Function BeniServizi() As XElement
            Dim x As New XElement("DatiBeniServizi")
            For Each l As DettaglioLinee In F.DettaglioLinee
                x.Add(New XElement("DettaglioLinee",
                    E("NumeroLinea", l.NumeroLinea), E("TipoCessionePrestazione", l.TipoCessionePrestazione),
                    G("CodiceArticolo", E("CodiceTipo", l.CodiceTipo, 35), E("CodiceValore", l.CodiceValore, 35)),
                    E("Descrizione", l.Descrizione, 1000), E("Quantita", l.Quantita), E("PrezzoUnitario", l.PrezzoUnitario),
                    G("ScontoMaggiorazione", E("Tipo", l.Tipo), E("Percentuale", l.Percentuale)),
                    E("PrezzoTotale", l.PrezzoTotale), E("AliquotaIVA", l.AliquotaIVA), E("Natura", l.Natura),
                    G("AltriDatiGestionali", E("TipoDato", l.TipoDato, 10), E("RiferimentoTesto", l.RiferimentoTesto, 60), E("RiferimentoData", l.RiferimentoData))))
            Next
            For Each r As DatiRiepilogo In F.DatiRiepilogo
                x.Add(New XElement("DatiRiepilogo", E("AliquotaIVA", r.AliquotaIVA), E("Natura", r.Natura),
                    E("ImponibileImporto", r.ImponibileImporto), E("Imposta", r.Imposta), E("EsigibilitaIVA", r.EsigibilitaIVA),
                    E("RiferimentoNormativo", r.RiferimentoNormativo, 100)))
            Next
            Return x
        End Function

        Private Function Pagamento() As XElement
            If F.DatiPagamento Is Nothing OrElse F.DatiPagamento.Count = 0 Then Return Nothing
            Dim x As New XElement("DatiPagamento", E("CondizioniPagamento", F.DatiPagamento(0).CondizioniPagamento))
            For Each d As DatiPagamento In F.DatiPagamento
                x.Add(New XElement("DettaglioPagamento", E("ModalitaPagamento", d.ModalitaPagamento),
                    E("DataScadenzaPagamento", d.DataScadenzaPagamento), E("ImportoPagamento", d.ImportoPagamento),
                    E("IstitutoFinanziario", d.IstitutoFinanziario, 80), E("IBAN", d.IBAN), E("BIC", d.BIC)))
            Next
            Return x
        End Function

        Private Function Allegati() As List(Of XElement)
            Dim l As New List(Of XElement)
            If F.Allegati IsNot Nothing Then
                For Each a As Allegato In F.Allegati
                    l.Add(New XElement("Allegati", E("NomeAttachment", a.NomeAttachment, 60), E("FormatoAttachment", a.FormatoAttachment),
                                       New XElement("Attachment", Convert.ToBase64String(a.Attachment))))
                Next
            End If
            Return l
        End Function

        '------------------------------------------------------------------------------------------------
        ' Reading

        ''' <summary>The text of the first descendant with this name (namespaces ignored), Nothing if there is none.</summary>
        Private Shared Function V(ByVal parent As XElement, ByVal ParamArray path() As String) As String
            Dim x As XElement = parent
            For Each n As String In path
                If x Is Nothing Then Return Nothing
                x = x.Descendants().FirstOrDefault(Function(d) d.Name.LocalName = n)
            Next
            Return If(x Is Nothing, Nothing, x.Value.Trim())
        End Function

        Private Shared Function Child(ByVal parent As XElement, ByVal name As String) As XElement
            If parent Is Nothing Then Return Nothing
            Return parent.Descendants().FirstOrDefault(Function(d) d.Name.LocalName = name)
        End Function

        Private Shared Function Children(ByVal parent As XElement, ByVal name As String) As IEnumerable(Of XElement)
            If parent Is Nothing Then Return Enumerable.Empty(Of XElement)()
            Return parent.Descendants().Where(Function(d) d.Name.LocalName = name)
        End Function

        Private Shared Sub ReadSoggetto(ByVal x As XElement, ByVal s As Soggetto)
            s.IdPaese = V(x, "IdFiscaleIVA", "IdPaese")
            s.IdCodice = V(x, "IdFiscaleIVA", "IdCodice")
            s.CodiceFiscale = V(x, "CodiceFiscale")
            s.Denominazione = V(x, "Anagrafica", "Denominazione")
            s.Nome = V(x, "Anagrafica", "Nome")
            s.Cognome = V(x, "Anagrafica", "Cognome")
            Dim sede As XElement = Child(x, "Sede")
            s.Indirizzo = V(sede, "Indirizzo")
            s.CAP = V(sede, "CAP")
            s.Comune = V(sede, "Comune")
            s.Provincia = V(sede, "Provincia")
            s.Nazione = V(sede, "Nazione")
        End Sub

        ''' <summary>Reads an electronic invoice file (unsigned XML).</summary>
        Public Function ReadFatturaXml(ByVal path As String) As FatturaElettronica
            msgAvviso = New List(Of String)
            msgBlocco = New List(Of String)
            Dim r As New FatturaElettronica With {.XMLFileName = IO.Path.GetFileName(path), .DatiTrasmissione = New DatiTrasmissione,
                .CedentePrestatore = New CedentePrestatore, .CessionarioCommittente = New CessionarioCommittente, .DatiGenerali = New DatiGenerali}
            Dim root As XElement
            Try
                root = XDocument.Load(path).Root
            Catch ex As Exception
                msgBlocco.Add("! File XML " & path & " non leggibile: " & ex.Message)
                Return r
            End Try
            If root Is Nothing OrElse root.Name.LocalName <> "FatturaElettronica" Then
                msgBlocco.Add("! File " & path & ": non è una fattura elettronica.")
                Return r
            End If

            Dim t As XElement = Child(root, "DatiTrasmissione")
            With r.DatiTrasmissione
                .IdPaese = V(t, "IdTrasmittente", "IdPaese")
                .IdCodice = V(t, "IdTrasmittente", "IdCodice")
                .ProgressivoInvio = V(t, "ProgressivoInvio")
                .FormatoTrasmissione = V(t, "FormatoTrasmissione")
                .CodiceDestinatario = V(t, "CodiceDestinatario")
                .Telefono = V(t, "ContattiTrasmittente", "Telefono")
                .Email = V(t, "ContattiTrasmittente", "Email")
                .PECDestinatario = V(t, "PECDestinatario")
            End With
            Dim ced As XElement = Child(root, "CedentePrestatore")
            ReadSoggetto(ced, r.CedentePrestatore)
            r.CedentePrestatore.RegimeFiscale = V(ced, "RegimeFiscale")
            r.CedentePrestatore.Telefono = V(ced, "Contatti", "Telefono")
            r.CedentePrestatore.Email = V(ced, "Contatti", "Email")
            ReadSoggetto(Child(root, "CessionarioCommittente"), r.CessionarioCommittente)

            Dim doc As XElement = Child(root, "DatiGeneraliDocumento")
            With r.DatiGenerali
                .TipoDocumento = V(doc, "TipoDocumento")
                .Divisa = V(doc, "Divisa")
                .Data = V(doc, "Data")
                .Numero = V(doc, "Numero")
                .BolloVirtuale = V(doc, "DatiBollo", "BolloVirtuale")
                .ImportoBollo = V(doc, "DatiBollo", "ImportoBollo")
                .ImportoTotaleDocumento = V(doc, "ImportoTotaleDocumento")
                .Causale = V(doc, "Causale")
                Dim ord As XElement = Child(root, "DatiOrdineAcquisto")
                .IdDocumento = V(ord, "IdDocumento")
                .CodiceCUP = V(ord, "CodiceCUP")
                .CodiceCIG = V(ord, "CodiceCIG")
                Dim tr As XElement = Child(root, "DatiTrasporto")
                .IdPaese = V(tr, "IdFiscaleIVA", "IdPaese")
                .IdCodice = V(tr, "IdFiscaleIVA", "IdCodice")
                .Denominazione = V(tr, "Anagrafica", "Denominazione")
                .Nome = V(tr, "Anagrafica", "Nome")
                .Cognome = V(tr, "Anagrafica", "Cognome")
                .MezzoTrasporto = V(tr, "MezzoTrasporto")
                .CausaleTrasporto = V(tr, "CausaleTrasporto")
                .NumeroColli = V(tr, "NumeroColli")
                .Descrizione = V(tr, "Descrizione")
                .PesoLordo = V(tr, "PesoLordo")
                .UnitaMisuraPeso = V(tr, "UnitaMisuraPeso")
                .DataInizioTrasporto = V(tr, "DataInizioTrasporto")
            End With
            For Each d As XElement In Children(root, "DatiDDT")
                r.DatiDDT.Add(New DatiDDT With {.NumeroDDT = V(d, "NumeroDDT"), .DataDDT = V(d, "DataDDT")})
            Next
            For Each l As XElement In Children(root, "DettaglioLinee")
                r.DettaglioLinee.Add(New DettaglioLinee With {.NumeroLinea = V(l, "NumeroLinea"), .TipoCessionePrestazione = V(l, "TipoCessionePrestazione"),
                    .CodiceTipo = V(l, "CodiceTipo"), .CodiceValore = V(l, "CodiceValore"), .Descrizione = V(l, "Descrizione"), .Quantita = V(l, "Quantita"),
                    .PrezzoUnitario = V(l, "PrezzoUnitario"), .Tipo = V(l, "ScontoMaggiorazione", "Tipo"), .Percentuale = V(l, "ScontoMaggiorazione", "Percentuale"),
                    .PrezzoTotale = V(l, "PrezzoTotale"), .AliquotaIVA = V(l, "AliquotaIVA"), .Natura = V(l, "Natura"), .TipoDato = V(l, "TipoDato"),
                    .RiferimentoTesto = V(l, "RiferimentoTesto"), .RiferimentoData = V(l, "RiferimentoData")})
            Next
            For Each x As XElement In Children(root, "DatiRiepilogo")
                r.DatiRiepilogo.Add(New DatiRiepilogo With {.AliquotaIVA = V(x, "AliquotaIVA"), .Natura = V(x, "Natura"), .ImponibileImporto = V(x, "ImponibileImporto"),
                    .Imposta = V(x, "Imposta"), .EsigibilitaIVA = V(x, "EsigibilitaIVA"), .RiferimentoNormativo = V(x, "RiferimentoNormativo")})
            Next
            Dim condizioni As String = V(root, "DatiPagamento", "CondizioniPagamento")
            For Each x As XElement In Children(root, "DettaglioPagamento")
                r.DatiPagamento.Add(New DatiPagamento With {.CondizioniPagamento = condizioni, .ModalitaPagamento = V(x, "ModalitaPagamento"),
                    .DataScadenzaPagamento = V(x, "DataScadenzaPagamento"), .ImportoPagamento = V(x, "ImportoPagamento"),
                    .IstitutoFinanziario = V(x, "IstitutoFinanziario"), .IBAN = V(x, "IBAN"), .BIC = V(x, "BIC")})
            Next
            For Each x As XElement In Children(root, "Allegati")
                Dim a As New Allegato With {.NomeAttachment = V(x, "NomeAttachment"), .FormatoAttachment = V(x, "FormatoAttachment")}
                Try
                    a.Attachment = Convert.FromBase64String(If(V(x, "Attachment"), ""))
                Catch ex As FormatException
                    msgAvviso.Add("- Allegato " & a.NomeAttachment & " non leggibile.")
                End Try
                r.Allegati.Add(a)
            Next
            If String.IsNullOrEmpty(r.DatiGenerali.Numero) OrElse String.IsNullOrEmpty(r.DatiGenerali.Data) Then
                msgBlocco.Add("! File " & path & ": mancano numero o data del documento.")
            End If
            Return r
        End Function

        ''' <summary>Reads an issued invoice for the archive list (number, date, parties, total).</summary>
        Public Function ReadFatturaXmlxArchivio(ByVal path As String) As FatturaElettronica
            Return ReadFatturaXml(path)
        End Function

        '------------------------------------------------------------------------------------------------
        ' SDI receipts and notices

        ''' <summary>What each kind of SDI message is, by the code in its file name.</summary>
        Private Shared Function DescrizioneRicevuta(ByVal codice As String) As String
            Select Case codice.ToUpperInvariant()
                Case "RC" : Return "Ricevuta di consegna"
                Case "NS" : Return "Notifica di scarto"
                Case "MC" : Return "Notifica di mancata consegna"
                Case "NE" : Return "Notifica esito committente"
                Case "EC" : Return "Esito committente"
                Case "SE" : Return "Scarto esito committente"
                Case "DT" : Return "Notifica decorrenza termini"
                Case "AT" : Return "Attestazione di avvenuta trasmissione con impossibilità di recapito"
                Case Else : Return "Notifica " & codice
            End Select
        End Function

        ''' <summary>A date and time of the SDI (ISO 8601) as local time text, the text itself when unreadable.</summary>
        Private Shared Function DataOra(ByVal s As String) As String
            If String.IsNullOrEmpty(s) Then Return Nothing
            Dim d As DateTimeOffset
            If DateTimeOffset.TryParse(s, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                Return d.LocalDateTime.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            End If
            Return s
        End Function

        ''' <summary>Reads the SDI message in the file; codice is its kind (RC, NS, MC, …) from the file name.</summary>
        Public Function ReadRicevutaXml(ByVal path As String, ByVal codice As String) As Ricevute
            msgAvviso = New List(Of String)
            msgBlocco = New List(Of String)
            Dim r As New Ricevute With {.RicevutaDescrizione = DescrizioneRicevuta(If(codice, "")), .NomeFile = IO.Path.GetFileName(path)}
            Dim root As XElement
            Try
                root = XDocument.Load(path).Root
            Catch ex As Exception
                r.Note = "File " & path & " non leggibile: " & ex.Message
                msgBlocco.Add("! " & r.Note)
                Return r
            End Try
            r.IdentificativoSdI = V(root, "IdentificativoSdI")
            Dim nome As String = V(root, "NomeFile")
            If nome IsNot Nothing Then r.NomeFile = nome
            r.DataOraRicezione = DataOra(V(root, "DataOraRicezione"))
            r.DataOraConsegna = DataOra(V(root, "DataOraConsegna"))
            r.MessageId = V(root, "MessageId")
            r.PecMessageId = V(root, "PecMessageId")
            r.Note = V(root, "Note")
            For Each x As XElement In Children(root, "Errore")
                r.Errore.Add(New Errore With {.Codice = V(x, "Codice"), .Descrizione = V(x, "Descrizione"), .Suggerimento = V(x, "Suggerimento")})
            Next
            Return r
        End Function

    End Class

End Namespace
