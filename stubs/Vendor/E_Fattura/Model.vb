' Stand-in for the vendor's FatturaPA model (namespace E_Fattura): the parts of an Italian electronic
' invoice that Fatture's E_FatturaForm fills, as plain classes with the fields it sets and reads.
' All values are texts as they go into the XML (dates "yyyy-MM-dd", amounts with a point). Each part
' carries the messages of its checks (Msg: "!" blocking, "-" warning) and ErroreBlocco.
Namespace E_Fattura

    ''' <summary>One electronic invoice: header, body and the name of its XML file.</summary>
    Public Class FatturaElettronica
        Public Autofattura As Autofattura
        Public DatiTrasmissione As DatiTrasmissione
        Public CedentePrestatore As CedentePrestatore
        Public CessionarioCommittente As CessionarioCommittente
        Public DatiGenerali As DatiGenerali
        Public DatiDDT As New List(Of DatiDDT)
        Public DettaglioLinee As New List(Of DettaglioLinee)
        Public DatiRiepilogo As New List(Of DatiRiepilogo)
        Public DatiPagamento As New List(Of DatiPagamento)
        Public Allegati As New List(Of Allegato)
        Public XMLFileName As String
    End Class

    ''' <summary>What every part shares: the messages of its checks.</summary>
    Public MustInherit Class ParteFattura
        Public Msg As New List(Of String)
        Public ErroreBlocco As Boolean
    End Class

    ''' <summary>Header 1.1: the transmitter, the progressive number and the recipient's code or PEC.</summary>
    Public Class DatiTrasmissione
        Inherits ParteFattura
        Public IdPaese As String
        Public IdCodice As String
        Public ProgressivoInvio As String
        Public FormatoTrasmissione As String
        Public CodiceDestinatario As String
        Public Telefono As String
        Public Email As String
        Public PECDestinatario As String
    End Class

    ''' <summary>A self-invoice (TD17/TD18) for a foreign supplier: the supplier, its country and its document.</summary>
    Public Class Autofattura
        Inherits ParteFattura
        Public TipoDocumento As String
        Public CedenteIdCodice As String
        Public CedenteDenominazione As String
        Public CedenteIdPaese As String
        Public DataRicezione As String
        Public NumeroAutofattura As String
    End Class

    ''' <summary>The name, tax ids and address of a party.</summary>
    Public MustInherit Class Soggetto
        Inherits ParteFattura
        Public IdPaese As String
        Public IdCodice As String
        Public CodiceFiscale As String
        Public Denominazione As String
        Public Cognome As String
        Public Nome As String
        Public Indirizzo As String
        Public CAP As String
        Public Comune As String
        Public Provincia As String
        Public Nazione As String
    End Class

    ''' <summary>Header 1.2: the seller (the company itself, or the foreign supplier of a self-invoice).</summary>
    Public Class CedentePrestatore
        Inherits Soggetto
        Public RegimeFiscale As String
        Public Telefono As String
        Public Email As String
    End Class

    ''' <summary>Header 1.4: the customer.</summary>
    Public Class CessionarioCommittente
        Inherits Soggetto
    End Class

    ''' <summary>The tax id and name of a third party (the carrier).</summary>
    Public Class DatiAnagrafici
        Inherits ParteFattura
        Public IdPaese As String
        Public IdCodice As String
        Public Denominazione As String
    End Class

    ''' <summary>Body 2.1: document data, stamp duty, discount, purchase order and transport.</summary>
    Public Class DatiGenerali
        Inherits ParteFattura
        Public TipoDocumento As String
        Public Divisa As String
        Public Data As String
        Public Numero As String
        Public BolloVirtuale As String
        Public ImportoBollo As String
        Public ImportoTotaleDocumento As String
        Public Causale As String
        ' ScontoMaggiorazione of the document
        Public Tipo As String
        Public Percentuale As String
        Public Importo As String
        ' DatiOrdineAcquisto
        Public IdDocumento As String
        Public CodiceCUP As String
        Public CodiceCIG As String
        ' DatiTrasporto: the carrier and the goods
        Public IdPaese As String
        Public IdCodice As String
        Public Denominazione As String
        Public Cognome As String
        Public Nome As String
        Public MezzoTrasporto As String
        Public CausaleTrasporto As String
        Public NumeroColli As String
        Public Descrizione As String
        Public PesoLordo As String
        Public UnitaMisuraPeso As String
        Public DataInizioTrasporto As String
    End Class

    ''' <summary>Body 2.1.8: a delivery note the invoice refers to.</summary>
    Public Class DatiDDT
        Inherits ParteFattura
        Public NumeroDDT As String
        Public DataDDT As String
    End Class

    ''' <summary>Body 2.2.1: one invoice line.</summary>
    Public Class DettaglioLinee
        Inherits ParteFattura
        Public NumeroLinea As String
        Public TipoCessionePrestazione As String
        Public CodiceTipo As String
        Public CodiceValore As String
        Public Descrizione As String
        Public Quantita As String
        Public PrezzoUnitario As String
        ' ScontoMaggiorazione of the line
        Public Tipo As String
        Public Percentuale As String
        Public PrezzoTotale As String
        Public AliquotaIVA As String
        Public Natura As String
        ' AltriDatiGestionali (declaration of intent)
        Public TipoDato As String
        Public RiferimentoTesto As String
        Public RiferimentoData As String
    End Class

    ''' <summary>Body 2.2.2: the totals of one VAT rate or exemption.</summary>
    Public Class DatiRiepilogo
        Inherits ParteFattura
        Public AliquotaIVA As String
        Public Natura As String
        Public ImponibileImporto As String
        Public Imposta As String
        Public EsigibilitaIVA As String
        Public RiferimentoNormativo As String
    End Class

    ''' <summary>Body 2.4: one instalment; the terms (TP01/TP02) are set on the first.</summary>
    Public Class DatiPagamento
        Inherits ParteFattura
        Public CondizioniPagamento As String
        Public ModalitaPagamento As String
        Public DataScadenzaPagamento As String
        Public ImportoPagamento As String
        Public IstitutoFinanziario As String
        Public IBAN As String
        Public BIC As String
    End Class

    ''' <summary>Body 2.5: an attached file (the invoice PDF).</summary>
    Public Class Allegato
        Public NomeAttachment As String
        Public FormatoAttachment As String
        Public Attachment As Byte()
    End Class

    ''' <summary>A receipt or notice of the SDI about a sent invoice (RC, NS, MC, NE, DT, AT, …).</summary>
    Public Class Ricevute
        Public RicevutaDescrizione As String
        Public IdentificativoSdI As String
        Public NomeFile As String
        Public DataOraRicezione As String
        Public DataOraConsegna As String
        Public MessageId As String
        Public PecMessageId As String
        Public Note As String
        Public Errore As New List(Of Errore)
    End Class

    ''' <summary>One error of a rejection notice.</summary>
    Public Class Errore
        Public Codice As String
        Public Descrizione As String
        Public Suggerimento As String
    End Class

End Namespace
