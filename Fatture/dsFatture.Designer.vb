' The typed DataSet dsFatture of the invoices part (no .xsd/.Designer.vb came with the code): its
' tables with the columns the forms, grids and TableAdapters use, their keys, the FindBy… methods,
' the relations, and the computed and joined columns the grids bind (TotFattura, RagioneSoc, …).
<System.ComponentModel.DesignerCategory("code"), System.Serializable()>
Partial Public Class dsFatture
    Inherits DataSet

    ''' <summary>Lingua codes that name the language columns (Desc…, Col…, Grup…, Prod…, Cau…, UM…).</summary>
    Friend Shared ReadOnly Lingue() As String = {"Ita", "Deu", "Eng", "Esp", "Fra"}

    Public Sub New()
        MyBase.New()
        DataSetName = "dsFatture"
        Tables.AddRange(New DataTable() {New FattureDataTable(), New FattureDetailDataTable(), New ClientiDataTable(), New TabArtGruppiDataTable(),
            New TabOperatoriDataTable(), New TabAgentiDataTable(), New TabVettoriDataTable(), New TabPortoDataTable(), New BolleDataTable(),
            New BolleDetailDataTable(), New TabIvaDataTable(), New TabNazioniDataTable(), New TabCauPartiDataTable(), New TabBancheDataTable(),
            New TabRicevuteDataTable(), New SelArtDataTable(), New SelCliPoolDataTable(), New TabAttribContiDataTable(), New TabPagamentiDataTable(),
            New IntraStatDataTable(), New PartiCliDataTable(), New PacchiListaDataTable(), New OfferteDataTable(), New OfferteDetailDataTable(),
            New OrdiniDataTable(), New OrdiniDetailDataTable(), New FattureAutoDataTable(), New PianoFatturazioneDataTable(),
            New PianoFattDetailDataTable(), New TabTipoMisureDataTable(), New ArchFattureXmlDataTable()})
        ' New invoices get negative IDs until saved; the insert refresh gives the invoice its database
        ' ID, which these relations carry over to its lines, its ledger row and its Intrastat row
        ' before they are inserted (the foreign keys cascade updates and deletes).
        Relations.Add(New DataRelation("FK_FattureDetail_Fatture", Fatture.Columns("ID"), FattureDetail.Columns("FatturaID"), True))
        Relations.Add(New DataRelation("FK_IntraStat_Fatture", Fatture.Columns("ID"), IntraStat.Columns("FatturaID"), True))
        Relations.Add(New DataRelation("FK_PartiCli_Fatture", Fatture.Columns("ID"), PartiCli.Columns("DocID"), True))
        Relations.Add(New DataRelation("FK_BolleDetail_Bolle", Bolle.Columns("ID"), BolleDetail.Columns("BollaID"), True))
        Relations.Add(New DataRelation("FK_OfferteDetail_Offerte", Offerte.Columns("ID"), OfferteDetail.Columns("OffertaID"), True))
        Relations.Add(New DataRelation("FK_OrdiniDetail_Ordini", Ordini.Columns("ID"), OrdiniDetail.Columns("OrdineID"), True))
        ' An offer's total is the sum of its lines.
        Offerte.Columns("TotOfferta").Expression = "Sum(Child(FK_OfferteDetail_Offerte).Importo)"
    End Sub

    Public ReadOnly Property Fatture As FattureDataTable
        Get
            Return CType(Tables("Fatture"), FattureDataTable)
        End Get
    End Property
    Public ReadOnly Property FattureDetail As FattureDetailDataTable
        Get
            Return CType(Tables("FattureDetail"), FattureDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property Clienti As ClientiDataTable
        Get
            Return CType(Tables("Clienti"), ClientiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabArtGruppi As TabArtGruppiDataTable
        Get
            Return CType(Tables("TabArtGruppi"), TabArtGruppiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabOperatori As TabOperatoriDataTable
        Get
            Return CType(Tables("TabOperatori"), TabOperatoriDataTable)
        End Get
    End Property
    Public ReadOnly Property TabAgenti As TabAgentiDataTable
        Get
            Return CType(Tables("TabAgenti"), TabAgentiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabVettori As TabVettoriDataTable
        Get
            Return CType(Tables("TabVettori"), TabVettoriDataTable)
        End Get
    End Property
    Public ReadOnly Property TabPorto As TabPortoDataTable
        Get
            Return CType(Tables("TabPorto"), TabPortoDataTable)
        End Get
    End Property
    Public ReadOnly Property Bolle As BolleDataTable
        Get
            Return CType(Tables("Bolle"), BolleDataTable)
        End Get
    End Property
    Public ReadOnly Property BolleDetail As BolleDetailDataTable
        Get
            Return CType(Tables("BolleDetail"), BolleDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property TabIva As TabIvaDataTable
        Get
            Return CType(Tables("TabIva"), TabIvaDataTable)
        End Get
    End Property
    Public ReadOnly Property TabNazioni As TabNazioniDataTable
        Get
            Return CType(Tables("TabNazioni"), TabNazioniDataTable)
        End Get
    End Property
    Public ReadOnly Property TabCauParti As TabCauPartiDataTable
        Get
            Return CType(Tables("TabCauParti"), TabCauPartiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabBanche As TabBancheDataTable
        Get
            Return CType(Tables("TabBanche"), TabBancheDataTable)
        End Get
    End Property
    Public ReadOnly Property TabRicevute As TabRicevuteDataTable
        Get
            Return CType(Tables("TabRicevute"), TabRicevuteDataTable)
        End Get
    End Property
    Public ReadOnly Property SelArt As SelArtDataTable
        Get
            Return CType(Tables("SelArt"), SelArtDataTable)
        End Get
    End Property
    Public ReadOnly Property SelCliPool As SelCliPoolDataTable
        Get
            Return CType(Tables("SelCliPool"), SelCliPoolDataTable)
        End Get
    End Property
    Public ReadOnly Property TabAttribConti As TabAttribContiDataTable
        Get
            Return CType(Tables("TabAttribConti"), TabAttribContiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabPagamenti As TabPagamentiDataTable
        Get
            Return CType(Tables("TabPagamenti"), TabPagamentiDataTable)
        End Get
    End Property
    Public ReadOnly Property IntraStat As IntraStatDataTable
        Get
            Return CType(Tables("IntraStat"), IntraStatDataTable)
        End Get
    End Property
    Public ReadOnly Property PartiCli As PartiCliDataTable
        Get
            Return CType(Tables("PartiCli"), PartiCliDataTable)
        End Get
    End Property
    Public ReadOnly Property PacchiLista As PacchiListaDataTable
        Get
            Return CType(Tables("PacchiLista"), PacchiListaDataTable)
        End Get
    End Property
    Public ReadOnly Property Offerte As OfferteDataTable
        Get
            Return CType(Tables("Offerte"), OfferteDataTable)
        End Get
    End Property
    Public ReadOnly Property OfferteDetail As OfferteDetailDataTable
        Get
            Return CType(Tables("OfferteDetail"), OfferteDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property Ordini As OrdiniDataTable
        Get
            Return CType(Tables("Ordini"), OrdiniDataTable)
        End Get
    End Property
    Public ReadOnly Property OrdiniDetail As OrdiniDetailDataTable
        Get
            Return CType(Tables("OrdiniDetail"), OrdiniDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property FattureAuto As FattureAutoDataTable
        Get
            Return CType(Tables("FattureAuto"), FattureAutoDataTable)
        End Get
    End Property
    Public ReadOnly Property PianoFatturazione As PianoFatturazioneDataTable
        Get
            Return CType(Tables("PianoFatturazione"), PianoFatturazioneDataTable)
        End Get
    End Property
    Public ReadOnly Property PianoFattDetail As PianoFattDetailDataTable
        Get
            Return CType(Tables("PianoFattDetail"), PianoFattDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property TabTipoMisure As TabTipoMisureDataTable
        Get
            Return CType(Tables("TabTipoMisure"), TabTipoMisureDataTable)
        End Get
    End Property
    Public ReadOnly Property ArchFattureXml As ArchFattureXmlDataTable
        Get
            Return CType(Tables("ArchFattureXml"), ArchFattureXmlDataTable)
        End Get
    End Property

    '------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' What every table of the set shares. Its columns come from a list "Name:t, Name:t, …" where t is
    ''' the type: s String (the default), i Integer, d Date, m Decimal, f Single, y Byte, b Boolean
    ''' (False by default), x Byte() (pictures), o Object. A list entry "Prefix*" adds one String column
    ''' per language code (e.g. "Desc*" gives DescIta … DescFra). Key columns are not nullable; an
    ''' identity key gives new rows -1, -2, … until the database gives them their ID.
    ''' </summary>
    Public MustInherit Class TableBase(Of TRow As DataRow)
        Inherits TypedTableBase(Of TRow)

        Protected Sub New(ByVal name As String, ByVal columns As String, ByVal identity As Boolean, ByVal ParamArray key() As String)
            TableName = name
            For Each spec As String In columns.Split(","c)
                Dim parts() As String = spec.Trim().Split(":"c)
                If parts(0).EndsWith("*") Then
                    For Each l As String In Lingue
                        Me.Columns.Add(parts(0).TrimEnd("*"c) & l, GetType(String))
                    Next
                    Continue For
                End If
                Dim c As DataColumn = Me.Columns.Add(parts(0), ColumnType(If(parts.Length > 1, parts(1), "s")))
                If c.DataType Is GetType(Boolean) Then c.DefaultValue = False
            Next
            If key.Length > 0 Then
                Dim cols(key.Length - 1) As DataColumn
                For i As Integer = 0 To key.Length - 1
                    cols(i) = Me.Columns(key(i))
                    cols(i).AllowDBNull = False
                Next
                PrimaryKey = cols
                If identity Then
                    cols(0).AutoIncrement = True
                    cols(0).AutoIncrementSeed = -1
                    cols(0).AutoIncrementStep = -1
                End If
            End If
        End Sub

        Private Shared Function ColumnType(ByVal t As String) As System.Type
            Select Case t
                Case "i" : Return GetType(Integer)
                Case "d" : Return GetType(Date)
                Case "m" : Return GetType(Decimal)
                Case "f" : Return GetType(Single)
                Case "y" : Return GetType(Byte)
                Case "b" : Return GetType(Boolean)
                Case "x" : Return GetType(Byte())
                Case "o" : Return GetType(Object)
                Case Else : Return GetType(String)
            End Select
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        Protected Function Find(ByVal ParamArray key() As Object) As TRow
            Return CType(Rows.Find(key), TRow)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(TRow)
        End Function
    End Class

    ' The columns of a document line (invoice, delivery note, order and offer lines).
    ' The order counts: the lines imported from other documents are copied by position, 2 to 15 (CodControl).
    Private Const LineCols As String = "ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita:f, Prezzo:m, Importo:m, Note, Sconto:m, Provvigione:m, CodControl, DescUnica"
    ' The header columns delivery notes, orders and offers share.
    Private Const DocCols As String = "ID:i, Data:d, Numero:i, CliID:i, MagID, ConsegnaData:d, ConsegnaNote, OperatoreID, PagamentoID, AgenteID, CausaleTraspID, VettoreID, Porto, Colli, Peso, " &
        "SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, SpedNaz, SpedTel, SpedEmail, Preparato:b, Evaso:b, PoolCliID:i, TestoDoc, LayoutInsegna"

    '------------------------------------------------------------------------------------------------
    Public Class FattureDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("Fatture", "ID:i, CauPartiID, Numero:i, Data:d, CliID:i, PartiID:i, Imponibile1:m, Imponibile2:m, Imponibile3:m, Iva1:m, Iva2:m, Iva3:m, " &
                "IvaID1, IvaID2, IvaID3, Conto1:m, Conto2:m, Conto3:m, ContoID1, ContoID2, ContoID3, Scad1:m, Scad2:m, Scad3:m, ScadData1:d, ScadData2:d, ScadData3:d, " &
                "RicBanca1:y, RicBanca2:y, RicBanca3:y, RicevutaID, OperatoreID, PagamentoID, AgenteID, BancaID, VettoreID, Porto, Colli, Peso, " &
                "SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, Contabilizzato:b, Evaso:b, ScontoPagImp:m, ScontoPag:m, PoolCliID:i, AspettoColli, InizioTrasporto:d, " &
                "IsFattAcc:b, IsCompress:b, SpedNaz, SpedTel, SpedEmail, TestoDoc, LayoutInsegna, FE_XmlNome, FE_trasmesso:b, FE_esito, OSS, NumeroPrefix, " &
                "FA_ContrattoID, FA_DataEsecuzione:d, FA_trasmesso:b, RagioneSoc, EmailPEC, PoolCliDesc, PoolCliListino, PdfStatus:i, AllegatoImage:o, TotFattura:m", True, "ID")
            ' Joined from Clienti by the fills, or set by the form: not saved.
            Columns("RagioneSoc").AllowDBNull = True
            ' The invoice total the grids show.
            Columns("TotFattura").Expression = "Imponibile1 + Imponibile2 + Imponibile3 + Iva1 + Iva2 + Iva3"
        End Sub
        Public Function FindByID(ByVal ID As Integer) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class FattureDetailDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("FattureDetail", "ID:i, FatturaID:i, " & LineCols & ", CodCompress, IvaID, ContoID, rigo:o", True, "ID")
        End Sub

        ' "rigo" is the line's CodControl read into a Config.CodControl, which the print layout asks
        ' for each line. It is kept in the print copies of the lines (FattureStampa.TblCompressa, a
        ' Clone outside the DataSet); the lines of the DataSet itself stay as loaded.
        Private Sub SetRigo(ByVal row As DataRow)
            If DataSet Is Nothing AndAlso row.RowState <> DataRowState.Deleted AndAlso row.RowState <> DataRowState.Detached Then
                row("rigo") = New Config.CodControl(row("CodControl"))
            End If
        End Sub

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            If e.Action = DataRowAction.Add AndAlso e.Row("rigo") Is DBNull.Value Then SetRigo(e.Row)
            MyBase.OnRowChanged(e)
        End Sub

        Protected Overrides Sub OnColumnChanged(ByVal e As DataColumnChangeEventArgs)
            If e.Column.ColumnName = "CodControl" Then SetRigo(e.Row)
            MyBase.OnColumnChanged(e)
        End Sub
    End Class

    Public Class ClientiDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("Clienti", "ID:i, DittaID, Piva, RagioneSoc, Cognome, Nome, Indirizzo, Localita, Cap, Provincia, Nazione, Intestazione, Lingua, Attivita, " &
                "Telefono, Telefono1, NoteTel1, Cellulare, Cellulare1, NoteCell1, Fax, EmailDitta, EmailPrivato, EmailPEC, Website, Listino, Sconto:m, Credito:m, " &
                "CodFiscale, Pagamento, DichIntento, Attributo, Lavorazione, BancaDesc, BancaDom, BancaIBAN, BancaBIC, Porto, SpedNome, SpedInd, SpedLoc, SpedCap, " &
                "SpedProv, SpedNaz, SpedTel, SpedEmail, PagamentoID, AgenteID, VettoreID, CliForSiglaID, Libero2ID, ContoID, Info1, Info2, Info3, Info4, Info5, " &
                "UserName, Password, Status:y, DataCreazione:d, DataVariazione:d, RagioneSoc1, Indirizzo1, Localita1, Cap1, Provincia1, Nazione1, EmailDitta1", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As Integer) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class TabArtGruppiDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabArtGruppi", "ID, Grup*, Prod*, VisVendita:b", False, "ID")
        End Sub
    End Class

    Public Class TabOperatoriDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabOperatori", "ID, Cognome, Nome, Status:y", False, "ID")
        End Sub
    End Class

    Public Class TabAgentiDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabAgenti", "ID, Cognome, Nome, Provvigione1:m, Provvigione2:m, Status:y", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class TabVettoriDataTable
        Inherits TableBase(Of TabVettoriRow)
        Public Sub New()
            MyBase.New("TabVettori", "ID, RagioneSoc, Indirizzo, Localita, Cap, Nazione, Piva, Telefono, Cellulare", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As TabVettoriRow
            Return Find(ID)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabVettoriRow(builder)
        End Function
    End Class

    Public Class TabVettoriRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TabPortoDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabPorto", "ID, Desc*, Flag:b", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    ''' <summary>Delivery notes: Testata marks the note whose header the invoice takes (SelBolle).</summary>
    Public Class BolleDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("Bolle", DocCols & ", FatturaID:i, Fattura, CauPartiID, RagioneSoc, PoolCliDesc, Selez:b, Testata:b", False, "ID")
        End Sub
    End Class

    Public Class BolleDetailDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("BolleDetail", "ID:i, BollaID:i, " & LineCols & ", QEvaso:f, QPreparato:f, IvaID, ContoID, OrdDetailID:i, OrdID:i", False, "ID")
        End Sub
    End Class

    Public Class TabIvaDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabIva", "ID, IvaIta, IvaDeu, IvaEng, Aliquota:m, PercIndetraibile:m, NaturaIva", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class TabNazioniDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabNazioni", "NazEUFormat, DescInternaz, IvaID", False, "NazEUFormat")
        End Sub
        Public Function FindByNazEUFormat(ByVal NazEUFormat As String) As DataRow
            Return Find(NazEUFormat)
        End Function
    End Class

    Public Class TabCauPartiDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabCauParti", "ID, Cau*, IsManual:b, IsHidden:b, Colonna:y", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class TabBancheDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabBanche", "ID, BancaDesc, BancaDom, BancaNaz, BancaIBAN, BancaBIC, RibaABI, RibaCAB, RibaConto, RibaMittente", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class TabRicevuteDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabRicevute", "ID, DescIta, DescDeu, DescEng", False, "ID")
        End Sub
    End Class

    Public Class SelArtDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("SelArt", "ModID, MisID, ColID, Gruppo, MisCm, MisInch, CodControl, Desc*, Col*, FotoIco:x, FotoCol:x, ForID:i, Provvigione:f, CodCompress, IvaID, ContoID",
                       False, "ModID", "MisID", "ColID", "Gruppo")
        End Sub
        Public Function FindByModIDMisIDColIDGruppo(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String, ByVal Gruppo As String) As DataRow
            Return Find(ModID, MisID, ColID, Gruppo)
        End Function
    End Class

    Public Class SelCliPoolDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("SelCliPool", "ID:i, RagioneSoc, Indirizzo, Localita, Cap, Provincia, SpedNome, Lingua, Listino", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As Integer) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class TabAttribContiDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabAttribConti", "ID:i, TipoAttrib, ForID:i, ModID, Gruppo, DescAttrib, ContoID, IvaID, Status:y", False, "ID")
        End Sub
    End Class

    Public Class TabPagamentiDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabPagamenti", "ID, Desc*, ScontoCond:m, FineMese:b, Bollo:b, Scadenze#:i, GiorniScad1:i, GiorniScad2:i, GiorniScad3:i, GiorniScad4:i, " &
                "RicevutaID, Status:y, ImportoForfait:m, FE_ModalitaPagamento", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    Public Class IntraStatDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("IntraStat", "FatturaID:i, Piva, Imponibile:m, Rettifiche:m, NaturaTrans, NomencComb, MassaNetta:f, UnitaMisura, ImponPiuSpese:m, CondConsegna, " &
                "ModalTrasp, PaeseDest, ProvOrig, DataFattura:d, Piva1, Imponibile1:m, Rettifiche1:m, NaturaTrans1, NomencComb1, MassaNetta1:f, UnitaMisura1, " &
                "ImponPiuSpese1:m, CondConsegna1, ModalTrasp1, PaeseDest1, ProvOrig1, DataFattura1:d, PerStampaRett, PaeseOrigine", False, "FatturaID")
        End Sub
        Public Function FindByFatturaID(ByVal FatturaID As Integer) As DataRow
            Return Find(FatturaID)
        End Function
    End Class

    Public Class PartiCliDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("PartiCli", "ID:i, Data:d, CliForID:i, CauID, DocID:i, DocNumero:i, DocDesc, RifDesc, Importo1:m, Importo2:m, Importo3:m, " &
                "IsManual:b, IsHidden:b, IsClosed:b, RifPag:i, RifScad:i", True, "ID")
        End Sub
    End Class

    Public Class PacchiListaDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("PacchiLista", "ID:i, VettoreID, DataLista:d, CliID:i, FatturaID:i, BollaID:i, Peso, Lunghezza:f, Larghezza:f, Altezza:f, VolumeKg:f, " &
                "Porto, Prezzo:m, Note, Evaso:b, Stampato:b, DataRitiro:d", True, "ID")
        End Sub
    End Class

    ''' <summary>Offers to invoice: Selez and Testata are the choices made in SelOrdiniOfferte.</summary>
    Public Class OfferteDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("Offerte", DocCols & ", OrdineID:i, TotOfferta:m, Selez:b, Testata:b", False, "ID")
        End Sub
    End Class

    Public Class OfferteDetailDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("OfferteDetail", "ID:i, OffertaID:i, " & LineCols & ", QEvaso:f, QPreparato:f, IvaID, ContoID, RifDetailID:i, RifID:i", False, "ID")
        End Sub
    End Class

    ''' <summary>Orders to invoice: Selez and Testata are the choices made in SelOrdiniOfferte.</summary>
    Public Class OrdiniDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("Ordini", DocCols & ", BollaID:i, Selez:b, Testata:b", False, "ID")
        End Sub
    End Class

    Public Class OrdiniDetailDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("OrdiniDetail", "ID:i, OrdineID:i, " & LineCols & ", QEvaso:f, QPreparato:f, IvaID, ContoID, OffDetailID:i, OffID:i", False, "ID")
        End Sub
    End Class

    Public Class FattureAutoDataTable
        Inherits TableBase(Of FattureAutoRow)
        Public Sub New()
            MyBase.New("FattureAuto", "DataEsecuzione:d, CliID:i, ContrattoID, FatturaID:i, FatturaNumero:i, PartiCliID:i, Periodicita, Selezionato:b, Importo:m",
                       False, "DataEsecuzione", "CliID", "ContrattoID")
        End Sub
        Public Function FindByDataEsecuzioneCliIDContrattoID(ByVal DataEsecuzione As Date, ByVal CliID As Integer, ByVal ContrattoID As String) As FattureAutoRow
            Return Find(DataEsecuzione, CliID, ContrattoID)
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New FattureAutoRow(builder)
        End Function
    End Class

    Public Class FattureAutoRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Billing plans: RagioneSoc and the status picture ContentImage are set by FattureAutoForm.</summary>
    Public Class PianoFatturazioneDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("PianoFatturazione", "CliID:i, ContrattoID, DataInizio:d, Periodicita, isAttivo:b, isRID:b, GiorniNotifica:i, RidInfo, DataUltimo:d, " &
                "NumOrdineAcq, DataOrdineAcq:d, CodiceCUP, CodiceCIG, RagioneSoc, ContentImage:o", False, "CliID", "ContrattoID")
        End Sub
        Public Function FindByCliIDContrattoID(ByVal CliID As Integer, ByVal ContrattoID As String) As DataRow
            Return Find(CliID, ContrattoID)
        End Function
    End Class

    ''' <summary>The lines of a billing plan; ModDesc is the article text FattureAutoForm shows.</summary>
    Public Class PianoFattDetailDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("PianoFattDetail", "ID:i, CliID:i, ContrattoID, ModID, Quantita:f, Prezzo:m, Importo:m, ModDesc", True, "ID")
        End Sub
    End Class

    Public Class TabTipoMisureDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("TabTipoMisure", "ID, UM*, Mis1, Mis2, Mis3, Mis4, Mis5, Mis6, Mis7, Mis8, Mis9, Mis10, Mis11, Mis12, Mis13, Mis14, Mis15, Mis16, " &
                "Mis17, Mis18, Mis19, Mis20", False, "ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As DataRow
            Return Find(ID)
        End Function
    End Class

    ''' <summary>The issued XML e-invoices found on disk (E_FatturaForm archive), by file name; never saved.</summary>
    Public Class ArchFattureXmlDataTable
        Inherits TableBase(Of DataRow)
        Public Sub New()
            MyBase.New("ArchFattureXml", "ID, NumeroDoc, DataDoc:d, Cedente, Committente, Totaledoc:m, isFatt_FileXml:b, PDFfilename", False, "ID")
        End Sub
    End Class

End Class
