Option Strict Off
Option Explicit On

''' <summary>
''' Typed DataSet of the statistics forms: the DataSet itself, the tables that no other piece of
''' dsStat declares, and the members the pieces in dsStat*.Designer.vb call but do not hold
''' (constructors, column fields and properties, row classes and row-change events).
''' </summary>
Partial Public Class dsStat
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Each table field is created once in InitClass and added to Tables. The read-only properties
    ''' below hand out these same instances, so a caller holding a table reference sees every row
    ''' later loaded into the DataSet.
    ''' </summary>
    Private tableClienti As ClientiDataTable
    Private tableFornitori As FornitoriDataTable
    Private tableTabArtGruppi As TabArtGruppiDataTable
    ''' <summary>
    ''' TabArtGruppiCli and TabArtGruppiArt reuse the TabArtGruppiDataTable class and differ from
    ''' tableTabArtGruppi only in TableName. The name must differ, because a DataSet refuses two
    ''' tables of the same name.
    ''' </summary>
    Private tableTabArtGruppiCli As TabArtGruppiDataTable
    Private tableTabArtGruppiArt As TabArtGruppiDataTable
    Private tableSelOrdFornitori As SelOrdFornitoriDataTable
    Private tableSelStatFatture As SelStatFattureDataTable
    Private tableArchivio As ArchivioDataTable
    Private tableSelArchivio As SelArchivioDataTable
    Private tableSelArcClienti As SelArcClientiDataTable
    Private tableSelArcArticoli As SelArcArticoliDataTable
    ''' <summary>
    ''' The four TabColoriDataTable fields share one column layout and one primary key on ID. Only
    ''' the name passed to the constructor sets them apart, and their rows are kept separately.
    ''' </summary>
    Private tableTabColori As TabColoriDataTable
    Private tableTabColoriCli As TabColoriDataTable
    Private tableTabColoriArt As TabColoriDataTable
    Private tableTabMisure As TabColoriDataTable
    Private tableTabArtComponenti As TabArtComponentiDataTable
    Private tableTabPagamenti As TabPagamentiDataTable
    Private tableTabAgenti As TabAgentiDataTable

    ''' <summary>
    ''' The DataSet constructor wraps InitClass in BeginInit and EndInit, the ISupportInitialize
    ''' pair, so the whole schema is built in one initialization pass before the object is returned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        BeginInit()
        InitClass()
        EndInit()
    End Sub

    Private Sub InitClass()
        ' DataSetName becomes the root element name when the DataSet is written to or read from
        ' XML.
        DataSetName = "dsStat"
        Prefix = ""
        ' With EnforceConstraints True, the unique and primary-key constraints declared by the
        ' tables below are checked as rows are added or changed. A duplicate key raises
        ' ConstraintException instead of being stored.
        EnforceConstraints = True
        ' IncludeSchema makes serialization carry the full schema together with the data, so the
        ' receiving side rebuilds every table and column from the stream.
        SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' Each line creates a table and adds it to Tables right away. The order of these lines is
        ' the order of the Tables collection, so any code that reads tables by index depends on
        ' it.
        tableClienti = New ClientiDataTable() : Tables.Add(tableClienti)
        tableFornitori = New FornitoriDataTable() : Tables.Add(tableFornitori)
        tableTabArtGruppi = New TabArtGruppiDataTable() : Tables.Add(tableTabArtGruppi)
        ' The name argument keeps these two copies apart from TabArtGruppi. Without it, Tables.Add
        ' would throw DuplicateNameException on the second table that carries the same TableName.
        tableTabArtGruppiCli = New TabArtGruppiDataTable("TabArtGruppiCli") : Tables.Add(tableTabArtGruppiCli)
        tableTabArtGruppiArt = New TabArtGruppiDataTable("TabArtGruppiArt") : Tables.Add(tableTabArtGruppiArt)
        tableSelOrdFornitori = New SelOrdFornitoriDataTable() : Tables.Add(tableSelOrdFornitori)
        tableSelStatFatture = New SelStatFattureDataTable() : Tables.Add(tableSelStatFatture)
        tableArchivio = New ArchivioDataTable() : Tables.Add(tableArchivio)
        tableSelArchivio = New SelArchivioDataTable() : Tables.Add(tableSelArchivio)
        tableSelArcClienti = New SelArcClientiDataTable() : Tables.Add(tableSelArcClienti)
        tableSelArcArticoli = New SelArcArticoliDataTable() : Tables.Add(tableSelArcArticoli)
        ' TabColori is named explicitly, although the parameterless constructor gives the same
        ' name. The next three lines give the Cli, Art and Misure copies their own names through
        ' the Friend constructor.
        tableTabColori = New TabColoriDataTable("TabColori") : Tables.Add(tableTabColori)
        tableTabColoriCli = New TabColoriDataTable("TabColoriCli") : Tables.Add(tableTabColoriCli)
        tableTabColoriArt = New TabColoriDataTable("TabColoriArt") : Tables.Add(tableTabColoriArt)
        tableTabMisure = New TabColoriDataTable("TabMisure") : Tables.Add(tableTabMisure)
        tableTabArtComponenti = New TabArtComponentiDataTable() : Tables.Add(tableTabArtComponenti)
        tableTabPagamenti = New TabPagamentiDataTable() : Tables.Add(tableTabPagamenti)
        tableTabAgenti = New TabAgentiDataTable() : Tables.Add(tableTabAgenti)
    End Sub

    ''' <summary>
    ''' Each table property returns the field set in InitClass, the same instance on every call.
    ''' Event handlers attached to a table therefore stay attached for the life of the DataSet.
    ''' </summary>
    Public ReadOnly Property Clienti As ClientiDataTable
        Get
            Return tableClienti
        End Get
    End Property
    Public ReadOnly Property Fornitori As FornitoriDataTable
        Get
            Return tableFornitori
        End Get
    End Property
    Public ReadOnly Property TabArtGruppi As TabArtGruppiDataTable
        Get
            Return tableTabArtGruppi
        End Get
    End Property
    ''' <summary>
    ''' Same columns and FindByID as TabArtGruppi, but a separate set of rows under its own name.
    ''' </summary>
    Public ReadOnly Property TabArtGruppiCli As TabArtGruppiDataTable
        Get
            Return tableTabArtGruppiCli
        End Get
    End Property
    Public ReadOnly Property TabArtGruppiArt As TabArtGruppiDataTable
        Get
            Return tableTabArtGruppiArt
        End Get
    End Property
    Public ReadOnly Property SelOrdFornitori As SelOrdFornitoriDataTable
        Get
            Return tableSelOrdFornitori
        End Get
    End Property
    Public ReadOnly Property SelStatFatture As SelStatFattureDataTable
        Get
            Return tableSelStatFatture
        End Get
    End Property
    Public ReadOnly Property Archivio As ArchivioDataTable
        Get
            Return tableArchivio
        End Get
    End Property
    Public ReadOnly Property SelArchivio As SelArchivioDataTable
        Get
            Return tableSelArchivio
        End Get
    End Property
    Public ReadOnly Property SelArcClienti As SelArcClientiDataTable
        Get
            Return tableSelArcClienti
        End Get
    End Property
    Public ReadOnly Property SelArcArticoli As SelArcArticoliDataTable
        Get
            Return tableSelArcArticoli
        End Get
    End Property
    ''' <summary>
    ''' Returns the table named "TabColori". Its rows are independent of those in TabColoriCli,
    ''' TabColoriArt and TabMisure.
    ''' </summary>
    Public ReadOnly Property TabColori As TabColoriDataTable
        Get
            Return tableTabColori
        End Get
    End Property
    Public ReadOnly Property TabColoriCli As TabColoriDataTable
        Get
            Return tableTabColoriCli
        End Get
    End Property
    Public ReadOnly Property TabColoriArt As TabColoriDataTable
        Get
            Return tableTabColoriArt
        End Get
    End Property
    ''' <summary>Sizes: the same columns as the colours (ID and a description per language).</summary>
    Public ReadOnly Property TabMisure As TabColoriDataTable
        Get
            Return tableTabMisure
        End Get
    End Property
    Public ReadOnly Property TabArtComponenti As TabArtComponentiDataTable
        Get
            Return tableTabArtComponenti
        End Get
    End Property
    ''' <summary>
    ''' The table is keyed on ID, so TabPagamenti.FindByID gives direct lookup of a payment row.
    ''' </summary>
    Public ReadOnly Property TabPagamenti As TabPagamentiDataTable
        Get
            Return tableTabPagamenti
        End Get
    End Property
    Public ReadOnly Property TabAgenti As TabAgentiDataTable
        Get
            Return tableTabAgenti
        End Get
    End Property

    ''' <summary>Adds columns given as pairs of name and type, in that order.</summary>
    Friend Shared Sub AddColumns(ByVal table As Global.System.Data.DataTable, ByVal ParamArray spec() As Object)
        ' Pairs are read two at a time, so spec must alternate a name and a Type. With 4 elements,
        ' i takes the values 0 and 2 and two columns are added. With 5 elements, Length - 2 is 3,
        ' so i is again 0 and 2 and the trailing element is ignored. An empty spec gives an upper
        ' bound of -2 and adds nothing.
        For i As Integer = 0 To spec.Length - 2 Step 2
            ' Columns get ordinals in the order of spec. For example, "ID", String, "GrupIta",
            ' String gives ID at ordinal 0 and GrupIta at ordinal 1. If the second element is not
            ' a Type, the CType throws InvalidCastException. A name already in the table makes
            ' Columns.Add throw DuplicateNameException.
            table.Columns.Add(CStr(spec(i)), CType(spec(i + 1), Global.System.Type))
        Next
    End Sub

    ' ------------------------------------------------------------------
    '  Members of the tables declared in dsStat*.Designer.vb
    ' ------------------------------------------------------------------

    Partial Public Class ClientiDataTable
        ''' <summary>
        ''' TableName is fixed before the schema is built. BeginInit and EndInit wrap InitClass in
        ''' the same way as in the DataSet constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "Clienti"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' These properties return the DataColumn objects held in the table's fields. Use them with
        ''' the row indexer or with column-based lookups to avoid repeating the column name as a
        ''' string.
        ''' </summary>
        Public ReadOnly Property IDColumn As Global.System.Data.DataColumn
            Get
                Return columnID
            End Get
        End Property
        Public ReadOnly Property DittaIDColumn As Global.System.Data.DataColumn
            Get
                Return columnDittaID
            End Get
        End Property
        Public ReadOnly Property PivaColumn As Global.System.Data.DataColumn
            Get
                Return columnPiva
            End Get
        End Property
        Public ReadOnly Property RagioneSocColumn As Global.System.Data.DataColumn
            Get
                Return columnRagioneSoc
            End Get
        End Property
        Public ReadOnly Property CognomeColumn As Global.System.Data.DataColumn
            Get
                Return columnCognome
            End Get
        End Property
        Public ReadOnly Property NomeColumn As Global.System.Data.DataColumn
            Get
                Return columnNome
            End Get
        End Property
        Public ReadOnly Property IndirizzoColumn As Global.System.Data.DataColumn
            Get
                Return columnIndirizzo
            End Get
        End Property
        Public ReadOnly Property LocalitaColumn As Global.System.Data.DataColumn
            Get
                Return columnLocalita
            End Get
        End Property
        Public ReadOnly Property CapColumn As Global.System.Data.DataColumn
            Get
                Return columnCap
            End Get
        End Property
        Public ReadOnly Property ProvinciaColumn As Global.System.Data.DataColumn
            Get
                Return columnProvincia
            End Get
        End Property
        Public ReadOnly Property NazioneColumn As Global.System.Data.DataColumn
            Get
                Return columnNazione
            End Get
        End Property
        Public ReadOnly Property IntestazioneColumn As Global.System.Data.DataColumn
            Get
                Return columnIntestazione
            End Get
        End Property
        Public ReadOnly Property LinguaColumn As Global.System.Data.DataColumn
            Get
                Return columnLingua
            End Get
        End Property
        Public ReadOnly Property AttivitaColumn As Global.System.Data.DataColumn
            Get
                Return columnAttivita
            End Get
        End Property
        Public ReadOnly Property TelefonoColumn As Global.System.Data.DataColumn
            Get
                Return columnTelefono
            End Get
        End Property
        Public ReadOnly Property Telefono1Column As Global.System.Data.DataColumn
            Get
                Return columnTelefono1
            End Get
        End Property
        Public ReadOnly Property NoteTel1Column As Global.System.Data.DataColumn
            Get
                Return columnNoteTel1
            End Get
        End Property
        Public ReadOnly Property CellulareColumn As Global.System.Data.DataColumn
            Get
                Return columnCellulare
            End Get
        End Property
        Public ReadOnly Property Cellulare1Column As Global.System.Data.DataColumn
            Get
                Return columnCellulare1
            End Get
        End Property
        Public ReadOnly Property NoteCell1Column As Global.System.Data.DataColumn
            Get
                Return columnNoteCell1
            End Get
        End Property
        Public ReadOnly Property FaxColumn As Global.System.Data.DataColumn
            Get
                Return columnFax
            End Get
        End Property
        Public ReadOnly Property EmailDittaColumn As Global.System.Data.DataColumn
            Get
                Return columnEmailDitta
            End Get
        End Property
        Public ReadOnly Property EmailPrivatoColumn As Global.System.Data.DataColumn
            Get
                Return columnEmailPrivato
            End Get
        End Property
        Public ReadOnly Property WebsiteColumn As Global.System.Data.DataColumn
            Get
                Return columnWebsite
            End Get
        End Property
        Public ReadOnly Property ListinoColumn As Global.System.Data.DataColumn
            Get
                Return columnListino
            End Get
        End Property
        Public ReadOnly Property ScontoColumn As Global.System.Data.DataColumn
            Get
                Return columnSconto
            End Get
        End Property
        Public ReadOnly Property CreditoColumn As Global.System.Data.DataColumn
            Get
                Return columnCredito
            End Get
        End Property
        Public ReadOnly Property CodFiscaleColumn As Global.System.Data.DataColumn
            Get
                Return columnCodFiscale
            End Get
        End Property
        Public ReadOnly Property PagamentoColumn As Global.System.Data.DataColumn
            Get
                Return columnPagamento
            End Get
        End Property
        Public ReadOnly Property DichIntentoColumn As Global.System.Data.DataColumn
            Get
                Return columnDichIntento
            End Get
        End Property
        Public ReadOnly Property AttributoColumn As Global.System.Data.DataColumn
            Get
                Return columnAttributo
            End Get
        End Property
        Public ReadOnly Property LavorazioneColumn As Global.System.Data.DataColumn
            Get
                Return columnLavorazione
            End Get
        End Property
        Public ReadOnly Property BancaDescColumn As Global.System.Data.DataColumn
            Get
                Return columnBancaDesc
            End Get
        End Property
        Public ReadOnly Property BancaDomColumn As Global.System.Data.DataColumn
            Get
                Return columnBancaDom
            End Get
        End Property
        Public ReadOnly Property BancaIBANColumn As Global.System.Data.DataColumn
            Get
                Return columnBancaIBAN
            End Get
        End Property
        Public ReadOnly Property BancaBICColumn As Global.System.Data.DataColumn
            Get
                Return columnBancaBIC
            End Get
        End Property
        Public ReadOnly Property PortoColumn As Global.System.Data.DataColumn
            Get
                Return columnPorto
            End Get
        End Property
        Public ReadOnly Property SpedNomeColumn As Global.System.Data.DataColumn
            Get
                Return columnSpedNome
            End Get
        End Property
        Public ReadOnly Property SpedIndColumn As Global.System.Data.DataColumn
            Get
                Return columnSpedInd
            End Get
        End Property
        Public ReadOnly Property SpedLocColumn As Global.System.Data.DataColumn
            Get
                Return columnSpedLoc
            End Get
        End Property
        Public ReadOnly Property SpedCapColumn As Global.System.Data.DataColumn
            Get
                Return columnSpedCap
            End Get
        End Property
        Public ReadOnly Property SpedProvColumn As Global.System.Data.DataColumn
            Get
                Return columnSpedProv
            End Get
        End Property
        Public ReadOnly Property PagamentoIDColumn As Global.System.Data.DataColumn
            Get
                Return columnPagamentoID
            End Get
        End Property
        Public ReadOnly Property AgenteIDColumn As Global.System.Data.DataColumn
            Get
                Return columnAgenteID
            End Get
        End Property
        Public ReadOnly Property VettoreIDColumn As Global.System.Data.DataColumn
            Get
                Return columnVettoreID
            End Get
        End Property
        Public ReadOnly Property CliForSiglaIDColumn As Global.System.Data.DataColumn
            Get
                Return columnCliForSiglaID
            End Get
        End Property
    End Class

    Partial Public Class ClientiRow
        ''' <summary>
        ''' The DataTable calls NewRowFromBuilder with a DataRowBuilder, and MyBase.New binds the
        ''' new row to that table. The owning Table, cast to ClientiDataTable, is then stored in
        ''' tableClienti. The cast throws InvalidCastException if the builder belongs to a table of
        ''' another type.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            tableClienti = CType(Table, ClientiDataTable)
        End Sub
    End Class

    Partial Public Class FornitoriDataTable
        ''' <summary>
        ''' One DataColumn field per Fornitori column, declared in a single statement. Each holds
        ''' Nothing until it is assigned a column of the table.
        ''' </summary>
        Private columnID, columnDittaID, columnPiva, columnRagioneSoc, columnCognome, columnNome,
            columnIndirizzo, columnLocalita, columnCap, columnProvincia, columnNazione, columnIntestazione,
            columnLingua, columnAttivita, columnTelefono, columnTelefono1, columnNoteTel1, columnCellulare,
            columnCellulare1, columnNoteCell1, columnFax, columnEmailDitta, columnEmailPrivato, columnWebsite,
            columnListino, columnSconto, columnCredito, columnCodFiscale, columnPagamento, columnDichIntento,
            columnAttributo, columnLavorazione, columnBancaDesc, columnBancaDom, columnBancaIBAN, columnBancaBIC,
            columnPorto, columnSpedNome, columnSpedInd, columnSpedLoc, columnSpedCap, columnSpedProv,
            columnPagamentoID, columnAgenteID, columnVettoreID, columnCliForSiglaID, columnLibero2ID, columnContoID,
            columnInfo1, columnInfo2, columnInfo3, columnInfo4, columnInfo5, columnUserName, columnPassword,
            columnStatus As Global.System.Data.DataColumn

        ''' <summary>
        ''' These events are typed with FornitoriRowChangeEventHandler. Their handlers receive a
        ''' FornitoriRowChangeEvent that carries the typed row and the DataRowAction.
        ''' </summary>
        Public Event FornitoriRowChanging As FornitoriRowChangeEventHandler
        Public Event FornitoriRowChanged As FornitoriRowChangeEventHandler
        Public Event FornitoriRowDeleting As FornitoriRowChangeEventHandler

        ''' <summary>
        ''' Same construction order as Clienti: the name is set first, then the columns are built
        ''' between BeginInit and EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "Fornitori"
            BeginInit()
            InitClass()
            EndInit()
        End Sub
    End Class

    Public Class FornitoriRow
        Inherits Global.System.Data.DataRow
        ''' <summary>
        ''' FornitoriRow adds nothing to DataRow. Its constructor is Friend, so only code in this
        ''' assembly creates rows directly; other code gets new rows from the table's NewRow.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class TabArtGruppiDataTable
        ''' <summary>The same table under another name (TabArtGruppiCli, TabArtGruppiArt).</summary>
        Friend Sub New(ByVal name As String)
            ' Me.New() runs first, so the columns, the ID constraint and the column fields exist
            ' before the name changes. Setting TableName afterwards replaces whatever name the
            ' parameterless constructor assigned.
            Me.New()
            TableName = name
        End Sub

        ''' <summary>
        ''' Returns the ProdFra field, which InitVars sets to the column named "ProdFra".
        ''' </summary>
        Public ReadOnly Property ProdFraColumn As Global.System.Data.DataColumn
            Get
                Return columnProdFra
            End Get
        End Property

        ''' <summary>
        ''' Rows.Find needs a primary key. The UniqueConstraint that InitClass adds with
        ''' isPrimaryKey True provides one on ID. When no row has the given ID, Find returns Nothing
        ''' and the cast passes Nothing through, so callers must test the result.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabArtGruppiRow
            Return CType(Rows.Find(New Object() {ID}), TabArtGruppiRow)
        End Function

        ''' <summary>
        ''' DataTable.Clone and Copy use CreateInstance to build the new table, so copies are
        ''' TabArtGruppiDataTable and not a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabArtGruppiDataTable()
        End Function

        ''' <summary>
        ''' Columns are looked up by name, and the DataColumnCollection indexer returns Nothing for
        ''' an unknown name. A misspelt name here leaves its field Nothing without raising an error.
        ''' InitVars works only once the columns exist, which is why InitClass calls it after
        ''' AddColumns.
        ''' </summary>
        Friend Sub InitVars()
            columnID = Columns("ID")
            columnGrupIta = Columns("GrupIta") : columnGrupDeu = Columns("GrupDeu") : columnGrupEng = Columns("GrupEng")
            columnGrupEsp = Columns("GrupEsp") : columnGrupFra = Columns("GrupFra")
            columnProdIta = Columns("ProdIta") : columnProdDeu = Columns("ProdDeu") : columnProdEng = Columns("ProdEng")
            columnProdEsp = Columns("ProdEsp") : columnProdFra = Columns("ProdFra")
        End Sub

        ''' <summary>LoadData fills a new row by position, so the columns keep this order.</summary>
        Private Sub InitClass()
            ' Eleven String columns, in this order: ID at ordinal 0, the five Grup columns at 1 to
            ' 5, and the five Prod columns at 6 to 10.
            AddColumns(Me, "ID", GetType(String), "GrupIta", GetType(String), "GrupDeu", GetType(String),
                       "GrupEng", GetType(String), "GrupEsp", GetType(String), "GrupFra", GetType(String),
                       "ProdIta", GetType(String), "ProdDeu", GetType(String), "ProdEng", GetType(String),
                       "ProdEsp", GetType(String), "ProdFra", GetType(String))
            InitVars()
            ' The final True makes this constraint the table's primary key, which FindByID relies
            ' on. It also rejects a second row with the same ID while the DataSet enforces
            ' constraints. columnID must already be set by InitVars, or the constraint would get a
            ' Nothing column.
            Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {columnID}, True))
            ' ID cannot be null, so adding a row without an ID raises NoNullAllowedException.
            columnID.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' NewRow and row loading create each row through NewRowFromBuilder, so every row of this
        ''' table is a TabArtGruppiRow. GetRowType reports the same type to the DataTable machinery,
        ''' and the two must match.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabArtGruppiRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabArtGruppiRow)
        End Function
    End Class

    Public Class TabArtGruppiRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SelOrdFornitoriDataTable
        ''' <summary>
        ''' The event takes a SelOrdFornitoriRowChangeEventHandler, so its handlers get the typed
        ''' SelOrdFornitoriRow.
        ''' </summary>
        Public Event SelOrdFornitoriRowChanging As SelOrdFornitoriRowChangeEventHandler

        ''' <summary>
        ''' The same constructor pattern: name, then BeginInit, InitClass and EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "SelOrdFornitori"
            BeginInit()
            InitClass()
            EndInit()
        End Sub
    End Class

    Public Class SelOrdFornitoriRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SelStatFattureDataTable
        ''' <summary>
        ''' Caches each SelStatFatture column in its field by name. As with TabArtGruppi, it must
        ''' run after the columns are added, and a name not found leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            columnFatturaID = Columns("FatturaID") : columnModID = Columns("ModID") : columnMisID = Columns("MisID")
            columnColID = Columns("ColID") : columnGruppo = Columns("Gruppo") : columnNumero = Columns("Numero")
            columnData = Columns("Data") : columnCliID = Columns("CliID") : columnQuantita = Columns("Quantita")
            columnPrezzo = Columns("Prezzo") : columnImporto = Columns("Importo") : columnNote = Columns("Note")
            columnSconto = Columns("Sconto") : columnProvvigione = Columns("Provvigione") : columnCodControl = Columns("CodControl")
            columnOperatoreID = Columns("OperatoreID") : columnPagamentoID = Columns("PagamentoID") : columnAgenteID = Columns("AgenteID")
            columnEvaso = Columns("Evaso") : columnScontoPag = Columns("ScontoPag") : columnPoolCliID = Columns("PoolCliID")
            columnMisCm = Columns("MisCm") : columnMisInch = Columns("MisInch") : columnForModID = Columns("ForModID")
            columnForMisID = Columns("ForMisID") : columnDescIta = Columns("DescIta") : columnDescDeu = Columns("DescDeu")
            columnDescEng = Columns("DescEng") : columnForID = Columns("ForID") : columnColIta = Columns("ColIta")
            columnColDeu = Columns("ColDeu") : columnColEng = Columns("ColEng") : columnID = Columns("ID")
            columnRagioneSoc = Columns("RagioneSoc") : columnPrezzoAcq = Columns("PrezzoAcq") : columnImportoAcq = Columns("ImportoAcq")
            columnDescUnica = Columns("DescUnica") : columnNazioneCli = Columns("NazioneCli")
        End Sub

        ''' <summary>Invoice lines: the mapping of daSelStatFatture, then the columns LoadData fills.</summary>
        Private Sub InitClass()
            ' Column types decide the conversions on assignment: FatturaID, Numero, CliID,
            ' PoolCliID, ForID and ID are Integer, Quantita is Single, the amounts are Decimal,
            ' Data is Date and Evaso is Boolean. A value that cannot be converted to the column
            ' type raises ArgumentException. No primary key or unique constraint is set, so
            ' duplicate lines are accepted.
            AddColumns(Me, "FatturaID", GetType(Integer), "ModID", GetType(String), "MisID", GetType(String),
                       "ColID", GetType(String), "Gruppo", GetType(String), "Numero", GetType(Integer),
                       "Data", GetType(Date), "CliID", GetType(Integer), "Quantita", GetType(Single),
                       "Prezzo", GetType(Decimal), "Importo", GetType(Decimal), "Note", GetType(String),
                       "Sconto", GetType(Decimal), "Provvigione", GetType(Decimal), "CodControl", GetType(String),
                       "OperatoreID", GetType(String), "PagamentoID", GetType(String), "AgenteID", GetType(String),
                       "Evaso", GetType(Boolean), "ScontoPag", GetType(Decimal), "PoolCliID", GetType(Integer),
                       "MisCm", GetType(String), "MisInch", GetType(String), "ForModID", GetType(String),
                       "ForMisID", GetType(String), "DescIta", GetType(String), "DescDeu", GetType(String),
                       "DescEng", GetType(String), "ForID", GetType(Integer), "ColIta", GetType(String),
                       "ColDeu", GetType(String), "ColEng", GetType(String), "ID", GetType(Integer),
                       "RagioneSoc", GetType(String), "PrezzoAcq", GetType(Decimal), "ImportoAcq", GetType(Decimal),
                       "DescUnica", GetType(String), "NazioneCli", GetType(String))
            ' Runs after AddColumns so that every column field finds its column.
            InitVars()
        End Sub

        ''' <summary>
        ''' Makes every row of this table a SelStatFattureRow, matching GetRowType below.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelStatFattureRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelStatFattureRow)
        End Function
    End Class

    Public Class SelStatFattureRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class ArchivioDataTable
        ''' <summary>
        ''' The Archivio table gets its name before InitClass builds the columns.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "Archivio"
            BeginInit()
            InitClass()
            EndInit()
        End Sub
    End Class

    ''' <summary>
    ''' Plain DataRow subclass, created through its Friend constructor with the builder the table
    ''' passes in.
    ''' </summary>
    Public Class ArchivioRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ' ------------------------------------------------------------------
    '  Tables no other piece declares
    ' ------------------------------------------------------------------

    ''' <summary>Sales archive lines with customer, document type and currency (view SelArchivio).</summary>
    Public Class SelArchivioDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelArchivioRow)

        ''' <summary>
        ''' Unlike the tables above, SelArchivio keeps no column fields. Its column properties look
        ''' each column up by name on every call.
        ''' </summary>
        Public Sub New()
            TableName = "SelArchivio"
            BeginInit()
            ' Thirty columns in this order. NumDoc, CliID and ID are Integer, Quantita is Single,
            ' the amounts and Cambio are Decimal, and the two date columns are Date.
            AddColumns(Me, "CauDeu", GetType(String), "CauIta", GetType(String), "DataOperaz", GetType(Date),
                       "DataDoc", GetType(Date), "NumDoc", GetType(Integer), "CliID", GetType(Integer),
                       "RagioneSoc", GetType(String), "ModID", GetType(String), "MisID", GetType(String),
                       "ColID", GetType(String), "DescMod", GetType(String), "DescMis", GetType(String),
                       "DescCol", GetType(String), "Quantita", GetType(Single), "Prezzo", GetType(Decimal),
                       "Importo", GetType(Decimal), "Note", GetType(String), "Gruppo", GetType(String),
                       "TabID", GetType(String), "Sconto", GetType(Decimal), "ID", GetType(Integer),
                       "Valuta", GetType(String), "Cambio", GetType(Decimal), "Cap", GetType(String),
                       "Localita", GetType(String), "Provincia", GetType(String), "Nazione", GetType(String),
                       "ImportoEuro", GetType(Decimal), "CodControl", GetType(String), "DescUnica", GetType(String))
            ' Setting PrimaryKey on ID makes ID unique and non-null. A second row with the same ID
            ' raises ConstraintException while constraints are enforced.
            PrimaryKey = New Global.System.Data.DataColumn() {Columns("ID")}
            ' DataOperaz and DataDoc must both have a value. Adding a row with either one null
            ' raises NoNullAllowedException.
            Columns("DataOperaz").AllowDBNull = False
            Columns("DataDoc").AllowDBNull = False
            EndInit()
        End Sub

        ''' <summary>
        ''' Each property resolves its column by name at call time. If a column is renamed in the
        ''' constructor but the string here is not changed, the property returns Nothing.
        ''' </summary>
        Public ReadOnly Property CauDeuColumn As Global.System.Data.DataColumn
            Get
                Return Columns("CauDeu")
            End Get
        End Property
        Public ReadOnly Property CauItaColumn As Global.System.Data.DataColumn
            Get
                Return Columns("CauIta")
            End Get
        End Property
        Public ReadOnly Property DataOperazColumn As Global.System.Data.DataColumn
            Get
                Return Columns("DataOperaz")
            End Get
        End Property
        Public ReadOnly Property DataDocColumn As Global.System.Data.DataColumn
            Get
                Return Columns("DataDoc")
            End Get
        End Property
        Public ReadOnly Property NumDocColumn As Global.System.Data.DataColumn
            Get
                Return Columns("NumDoc")
            End Get
        End Property
        Public ReadOnly Property CliIDColumn As Global.System.Data.DataColumn
            Get
                Return Columns("CliID")
            End Get
        End Property
        Public ReadOnly Property RagioneSocColumn As Global.System.Data.DataColumn
            Get
                Return Columns("RagioneSoc")
            End Get
        End Property
        Public ReadOnly Property ModIDColumn As Global.System.Data.DataColumn
            Get
                Return Columns("ModID")
            End Get
        End Property
        Public ReadOnly Property MisIDColumn As Global.System.Data.DataColumn
            Get
                Return Columns("MisID")
            End Get
        End Property

        ''' <summary>
        ''' CreateInstance gives Clone and Copy a SelArchivioDataTable built by the constructor,
        ''' with the same columns and key.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SelArchivioDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelArchivioRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelArchivioRow)
        End Function
    End Class

    ''' <summary>Customer analysis, one row per customer and article (or per customer in the sums view).</summary>
    Public Class SelArcClientiDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelArcClientiRow)

        ''' <summary>
        ''' Rank comes first, followed by the customer, the article columns and the totals.
        ''' ImportoA1 to ImportoA4 are four additional Decimal amounts next to Importo.
        ''' </summary>
        Public Sub New()
            TableName = "SelArcClienti"
            BeginInit()
            AddColumns(Me, "Rank", GetType(Integer), "CliID", GetType(Integer), "RagioneSoc", GetType(String),
                       "ModID", GetType(String), "MisID", GetType(String), "ColID", GetType(String),
                       "DescMod", GetType(String), "DescMis", GetType(String), "DescCol", GetType(String),
                       "Quantita", GetType(Single), "Prezzo", GetType(Decimal), "Importo", GetType(Decimal),
                       "Gruppo", GetType(String), "ImportoA1", GetType(Decimal), "ImportoA2", GetType(Decimal),
                       "ImportoA3", GetType(Decimal), "ImportoA4", GetType(Decimal), "Valuta", GetType(String),
                       "DescUnica", GetType(String))
            ' A four-column key, in the order CliID, ModID, MisID, ColID. For example, the rows
            ' (12, "A", "M", "C") and (12, "A", "M", "D") can coexist, but a second (12, "A", "M",
            ' "C") raises ConstraintException. All four key columns also become non-null.
            PrimaryKey = New Global.System.Data.DataColumn() {Columns("CliID"), Columns("ModID"), Columns("MisID"), Columns("ColID")}
            EndInit()
        End Sub

        ''' <summary>
        ''' The values must follow the key order set in the constructor. Find returns Nothing when
        ''' no row matches all four.
        ''' </summary>
        Public Function FindByCliIDModIDMisIDColID(ByVal CliID As Integer, ByVal ModID As String, ByVal MisID As String, ByVal ColID As String) As SelArcClientiRow
            Return CType(Rows.Find(New Object() {CliID, ModID, MisID, ColID}), SelArcClientiRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SelArcClientiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelArcClientiRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelArcClientiRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row for SelArcClienti, built only through NewRowFromBuilder.
    ''' </summary>
    Public Class SelArcClientiRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Article analysis, one row per article with the quantity of up to five years.</summary>
    Public Class SelArcArticoliDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelArcArticoliRow)

        ''' <summary>
        ''' QuantitaA0 to QuantitaA4 are five Single quantities, with a Percent column after each of
        ''' A1 to A4. No column has an Expression, so the Percent values are whatever is stored in
        ''' them.
        ''' </summary>
        Public Sub New()
            TableName = "SelArcArticoli"
            BeginInit()
            AddColumns(Me, "Rank", GetType(Integer), "ModID", GetType(String), "MisID", GetType(String),
                       "ColID", GetType(String), "DescMod", GetType(String), "DescMis", GetType(String),
                       "DescCol", GetType(String), "QuantitaA0", GetType(Single), "QuantitaA1", GetType(Single),
                       "Percent1", GetType(Single), "QuantitaA2", GetType(Single), "Percent2", GetType(Single),
                       "QuantitaA3", GetType(Single), "Percent3", GetType(Single), "QuantitaA4", GetType(Single),
                       "Percent4", GetType(Single), "Prezzo", GetType(Decimal), "Importo", GetType(Decimal),
                       "Gruppo", GetType(String))
            ' The key is ModID, MisID and ColID, with no customer column, so the table holds at
            ' most one row per such combination.
            PrimaryKey = New Global.System.Data.DataColumn() {Columns("ModID"), Columns("MisID"), Columns("ColID")}
            EndInit()
        End Sub

        ''' <summary>
        ''' The arguments follow the key order. The result is Nothing when the combination is
        ''' absent.
        ''' </summary>
        Public Function FindByModIDMisIDColID(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String) As SelArcArticoliRow
            Return CType(Rows.Find(New Object() {ModID, MisID, ColID}), SelArcArticoliRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SelArcArticoliDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SelArcArticoliRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SelArcArticoliRow)
        End Function
    End Class

    Public Class SelArcArticoliRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Colours (finishes): ID and a description per language. Also used for the sizes.</summary>
    Public Class TabColoriDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabColoriRow)

        ''' <summary>
        ''' The parameterless constructor delegates to the named one. It is also what CreateInstance
        ''' uses, so clones start out named "TabColori".
        ''' </summary>
        Public Sub New()
            Me.New("TabColori")
        End Sub

        ''' <summary>
        ''' Friend, so only this assembly can choose another name, as InitClass does for
        ''' TabColoriCli, TabColoriArt and TabMisure. The columns and key are the same whatever the
        ''' name.
        ''' </summary>
        Friend Sub New(ByVal name As String)
            TableName = name
            BeginInit()
            ' ID plus five String description columns, all in the same order in every table built
            ' by this constructor.
            AddColumns(Me, "ID", GetType(String), "DescIta", GetType(String), "DescDeu", GetType(String),
                       "DescEng", GetType(String), "DescEsp", GetType(String), "DescFra", GetType(String))
            ' ID becomes unique and non-null in each of the four tables, but each one is checked
            ' only against its own rows.
            PrimaryKey = New Global.System.Data.DataColumn() {Columns("ID")}
            EndInit()
        End Sub

        ''' <summary>
        ''' Looks up the primary key on ID and returns Nothing if the ID is not present in this
        ''' table.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabColoriRow
            Return CType(Rows.Find(New Object() {ID}), TabColoriRow)
        End Function

        ''' <summary>
        ''' Returns a table named "TabColori" through the parameterless constructor, whichever copy
        ''' is being cloned.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabColoriDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabColoriRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabColoriRow)
        End Function
    End Class

    Public Class TabColoriRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Components of the collective article codes.</summary>
    Public Class TabArtComponentiDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabArtComponentiRow)

        ''' <summary>
        ''' No primary key is set, so several rows may share ModID and CompoID, and the class offers
        ''' no FindBy method.
        ''' </summary>
        Public Sub New()
            TableName = "TabArtComponenti"
            BeginInit()
            ' QCompo is Single and ShowMis is Boolean. The remaining columns are strings.
            AddColumns(Me, "ModID", GetType(String), "CompoID", GetType(String), "QCompo", GetType(Single),
                       "ColCompo", GetType(String), "MisCompo", GetType(String), "ShowMis", GetType(Boolean))
            EndInit()
        End Sub

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabArtComponentiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabArtComponentiRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabArtComponentiRow)
        End Function
    End Class

    Public Class TabArtComponentiRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Payment conditions (the columns of the daTabPagamenti mapping).</summary>
    Public Class TabPagamentiDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabPagamentiRow)

        Public Sub New()
            TableName = "TabPagamenti"
            BeginInit()
            ' The column name "Scadenze#" contains a '#', so in a DataTable Select filter or a
            ' column Expression it must be written in brackets as [Scadenze#]. Status is a Byte,
            ' so only values from 0 to 255 convert without error.
            AddColumns(Me, "ID", GetType(String), "DescIta", GetType(String), "DescDeu", GetType(String),
                       "DescEng", GetType(String), "DescEsp", GetType(String), "DescFra", GetType(String),
                       "ScontoCond", GetType(Decimal), "FineMese", GetType(Boolean), "Bollo", GetType(Boolean),
                       "Scadenze#", GetType(Integer), "GiorniScad1", GetType(Integer), "GiorniScad2", GetType(Integer),
                       "GiorniScad3", GetType(Integer), "GiorniScad4", GetType(Integer), "RicevutaID", GetType(String),
                       "Status", GetType(Byte))
            ' ID is the key used by FindByID. It becomes unique and non-null.
            PrimaryKey = New Global.System.Data.DataColumn() {Columns("ID")}
            EndInit()
        End Sub

        ''' <summary>
        ''' Returns the payment row with this ID, or Nothing if there is none.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabPagamentiRow
            Return CType(Rows.Find(New Object() {ID}), TabPagamentiRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabPagamentiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabPagamentiRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabPagamentiRow)
        End Function
    End Class

    Public Class TabPagamentiRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Agents with their commission rates in percent.</summary>
    Public Class TabAgentiDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabAgentiRow)

        ''' <summary>
        ''' Provvigione1, Provvigione2 and Budget are Decimal. The name and info columns are
        ''' strings.
        ''' </summary>
        Public Sub New()
            TableName = "TabAgenti"
            BeginInit()
            AddColumns(Me, "ID", GetType(String), "Cognome", GetType(String), "Nome", GetType(String),
                       "Provvigione1", GetType(Decimal), "Provvigione2", GetType(Decimal), "Budget", GetType(Decimal),
                       "Info1", GetType(String), "Info2", GetType(String))
            ' The single-column key on ID is what FindByID below searches.
            PrimaryKey = New Global.System.Data.DataColumn() {Columns("ID")}
            EndInit()
        End Sub

        ''' <summary>
        ''' Returns Nothing when no agent has the given ID.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabAgentiRow
            Return CType(Rows.Find(New Object() {ID}), TabAgentiRow)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TabAgentiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabAgentiRow(builder)
        End Function
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabAgentiRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row for TabAgenti, created through NewRowFromBuilder.
    ''' </summary>
    Public Class TabAgentiRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ' ------------------------------------------------------------------
    '  Row-change events raised by the tables
    ' ------------------------------------------------------------------

    Public Delegate Sub ClientiRowChangeEventHandler(ByVal sender As Object, ByVal e As ClientiRowChangeEvent)
    ''' <summary>
    ''' One delegate per typed row class. Each handler receives the matching RowChangeEvent and not
    ''' the generic DataRowChangeEventArgs.
    ''' </summary>
    Public Delegate Sub FornitoriRowChangeEventHandler(ByVal sender As Object, ByVal e As FornitoriRowChangeEvent)
    Public Delegate Sub TabArtGruppiRowChangeEventHandler(ByVal sender As Object, ByVal e As TabArtGruppiRowChangeEvent)
    Public Delegate Sub SelOrdFornitoriRowChangeEventHandler(ByVal sender As Object, ByVal e As SelOrdFornitoriRowChangeEvent)
    Public Delegate Sub ArchivioRowChangeEventHandler(ByVal sender As Object, ByVal e As ArchivioRowChangeEvent)

    ''' <summary>
    ''' The event argument classes hold the row and the DataRowAction in ReadOnly auto-properties.
    ''' These can be set only in the constructor, so a handler cannot replace them.
    ''' </summary>
    Public Class ClientiRowChangeEvent
        Inherits Global.System.EventArgs
        Public Sub New(ByVal row As ClientiRow, ByVal action As Global.System.Data.DataRowAction)
            ' VB names are case-insensitive, so the parameters row and action hide the properties
            ' Row and Action. The Me. qualifier is what makes the assignment target the
            ' properties.
            Me.Row = row : Me.Action = action
        End Sub
        Public ReadOnly Property Row As ClientiRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    ''' <summary>
    ''' Same shape as ClientiRowChangeEvent, for FornitoriRow. It is the argument type of the
    ''' Fornitori row events declared on that table.
    ''' </summary>
    Public Class FornitoriRowChangeEvent
        Inherits Global.System.EventArgs
        Public Sub New(ByVal row As FornitoriRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row : Me.Action = action
        End Sub
        Public ReadOnly Property Row As FornitoriRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    ''' <summary>
    ''' Carries a TabArtGruppiRow. The same class serves all three tables built from
    ''' TabArtGruppiDataTable.
    ''' </summary>
    Public Class TabArtGruppiRowChangeEvent
        Inherits Global.System.EventArgs
        Public Sub New(ByVal row As TabArtGruppiRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row : Me.Action = action
        End Sub
        Public ReadOnly Property Row As TabArtGruppiRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    ''' <summary>
    ''' The argument type of SelOrdFornitoriRowChanging.
    ''' </summary>
    Public Class SelOrdFornitoriRowChangeEvent
        Inherits Global.System.EventArgs
        Public Sub New(ByVal row As SelOrdFornitoriRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row : Me.Action = action
        End Sub
        Public ReadOnly Property Row As SelOrdFornitoriRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

    ''' <summary>
    ''' Carries an ArchivioRow and the action that triggered the event, both fixed at construction.
    ''' </summary>
    Public Class ArchivioRowChangeEvent
        Inherits Global.System.EventArgs
        Public Sub New(ByVal row As ArchivioRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row : Me.Action = action
        End Sub
        Public ReadOnly Property Row As ArchivioRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
    End Class

End Class
