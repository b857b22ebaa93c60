Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization

''' <summary>
''' The parts of the typed DataSet dsPrezzi that its designer files lack: the DataSet itself with
''' its tables, the tables and rows the designer fragments refer to, and the constructors, columns
''' and keys of the fragments. Columns follow the adapters' table mappings and the queries of the
''' price forms; keys follow the database tables (FindBy… looks rows up by them). TabArtGruppi has
''' one column more than the database, ForID, which the price window fills per supplier.
''' </summary>
<Serializable()>
Partial Public Class dsPrezzi
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Builds a typed DataSet of fourteen price tables and gives it a typed property for each one.
    ''' Each table class sets its name in its constructor and adds its columns, mostly through the
    ''' shared AddColumns helper. Most also set a primary key through SetKey, which the FindBy…
    ''' lookups need, since they run on Rows.Find. The DataSet constructor registers every table,
    ''' and the properties fetch them back by name, so each TableName must match the string its
    ''' property looks up. Every table overrides CreateInstance, NewRowFromBuilder and GetRowType,
    ''' so Clone, Copy, NewRow and loading produce the typed table and row classes that the casts in
    ''' the FindBy… functions expect.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' The fourteen Tables.Add calls sit between BeginInit and EndInit, the ISupportInitialize
        ' pair that DataSet implements.
        BeginInit()
        DataSetName = "dsPrezzi"
        Prefix = ""
        ' DataSet writes this namespace and the empty Prefix into its XML and XSD output.
        [Namespace] = "http://tempuri.org/dsPrezzi.xsd"
        ' With constraints on, the unique, non-null primary keys set by SetKey are checked on
        ' every add, load and merge, and a duplicate key raises ConstraintException.
        EnforceConstraints = True
        ' The properties below fetch tables by name, so this order only fixes each table's index
        ' in Tables.
        Tables.Add(New TabListePrezziDataTable())
        Tables.Add(New TabArtGruppiDataTable())
        Tables.Add(New TabColoriDataTable())
        Tables.Add(New TabMisureDataTable())
        Tables.Add(New FornitoriDataTable())
        Tables.Add(New ClientiDataTable(True))
        Tables.Add(New SelArtDataTable())
        Tables.Add(New ListiniDataTable())
        Tables.Add(New ListiniDetailDataTable())
        Tables.Add(New SelPrezziQueryDataTable())
        Tables.Add(New PrintGruppoDataTable())
        Tables.Add(New ArtDetailDataTable())
        Tables.Add(New SelImportDataDataTable())
        Tables.Add(New SelPrezziShopDataTable())
        EndInit()
    End Sub

    ''' <summary>
    ''' This constructor is used only when the set is deserialized from a SerializationInfo; it
    ''' passes False for the base constructor's ConstructSchema argument.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)
    End Sub

    Public ReadOnly Property TabListePrezzi As TabListePrezziDataTable
        Get
            ' DataTableCollection returns Nothing for a name it does not hold, and CType of
            ' Nothing stays Nothing, so an instance without this table yields Nothing here rather
            ' than an exception.
            Return CType(Tables("TabListePrezzi"), TabListePrezziDataTable)
        End Get
    End Property

    Public ReadOnly Property TabArtGruppi As TabArtGruppiDataTable
        Get
            Return CType(Tables("TabArtGruppi"), TabArtGruppiDataTable)
        End Get
    End Property

    Public ReadOnly Property TabColori As TabColoriDataTable
        Get
            Return CType(Tables("TabColori"), TabColoriDataTable)
        End Get
    End Property

    Public ReadOnly Property TabMisure As TabMisureDataTable
        Get
            Return CType(Tables("TabMisure"), TabMisureDataTable)
        End Get
    End Property

    Public ReadOnly Property Fornitori As FornitoriDataTable
        Get
            Return CType(Tables("Fornitori"), FornitoriDataTable)
        End Get
    End Property

    Public ReadOnly Property Clienti As ClientiDataTable
        Get
            Return CType(Tables("Clienti"), ClientiDataTable)
        End Get
    End Property

    Public ReadOnly Property SelArt As SelArtDataTable
        Get
            Return CType(Tables("SelArt"), SelArtDataTable)
        End Get
    End Property

    Public ReadOnly Property Listini As ListiniDataTable
        Get
            Return CType(Tables("Listini"), ListiniDataTable)
        End Get
    End Property

    Public ReadOnly Property ListiniDetail As ListiniDetailDataTable
        Get
            Return CType(Tables("ListiniDetail"), ListiniDetailDataTable)
        End Get
    End Property

    Public ReadOnly Property SelPrezziQuery As SelPrezziQueryDataTable
        Get
            ' The cast succeeds only because SelPrezziQueryDataTable set this exact TableName in
            ' its constructor.
            Return CType(Tables("SelPrezziQuery"), SelPrezziQueryDataTable)
        End Get
    End Property

    Public ReadOnly Property PrintGruppo As PrintGruppoDataTable
        Get
            Return CType(Tables("PrintGruppo"), PrintGruppoDataTable)
        End Get
    End Property

    Public ReadOnly Property ArtDetail As ArtDetailDataTable
        Get
            Return CType(Tables("ArtDetail"), ArtDetailDataTable)
        End Get
    End Property

    Public ReadOnly Property SelImportData As SelImportDataDataTable
        Get
            Return CType(Tables("SelImportData"), SelImportDataDataTable)
        End Get
    End Property

    Public ReadOnly Property SelPrezziShop As SelPrezziShopDataTable
        Get
            Return CType(Tables("SelPrezziShop"), SelPrezziShopDataTable)
        End Get
    End Property

#Region " TabListePrezzi "

    ''' <summary>
    ''' Price-list parameters keyed by the text ID, one row per list.
    ''' </summary>
    Public Class TabListePrezziDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabListePrezziRow)

        ''' <summary>
        ''' TableName is set first, so the table already has its name when its columns are added.
        ''' </summary>
        Public Sub New()
            TableName = "TabListePrezzi"
            BeginInit()
            ' Thirteen name and type pairs, 26 arguments in all. Amounts and rates are Decimal,
            ' Decimali is a Byte (0 to 255), and the three flags are Boolean. Because AddColumns
            ' reads strictly in pairs, inserting a column means adding both its name and its type.
            AddColumns(Me, "ID", GetType(String), "Maggiorazione", GetType(Decimal), "MaggSuLista", GetType(String),
                       "Valuta", GetType(String), "Cambio", GetType(Decimal), "Decimali", GetType(Byte), "Arrotond1", GetType(Decimal),
                       "ImportoRif", GetType(Decimal), "Arrotond2", GetType(Decimal), "IxsatraID", GetType(String),
                       "IsPrezziIvati", GetType(Boolean), "RealeCalcolo", GetType(Boolean), "ParamCalc", GetType(String))
            ' SetKey must follow AddColumns, because it looks the columns up by name. Making ID
            ' the key also makes it unique and non-null.
            SetKey(Me, "ID")
            EndInit()
        End Sub

        ''' <summary>
        ''' Rows.Find searches through the primary-key index and returns Nothing when no row has
        ''' that ID. The cast to TabListePrezziRow holds because NewRowFromBuilder creates every
        ''' row.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabListePrezziRow
            Return CType(Rows.Find(ID), TabListePrezziRow)
        End Function

        ''' <summary>
        ''' Clone and Copy call this, so their result is again a TabListePrezziDataTable, whose
        ''' constructor rebuilds the columns and key.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabListePrezziDataTable()
        End Function

        ''' <summary>
        ''' The base table calls this for NewRow and for every row it loads, so every row in the
        ''' table is a TabListePrezziRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabListePrezziRow(builder)
        End Function

        ''' <summary>
        ''' The base table uses this type when it allocates row arrays, so those arrays hold
        ''' TabListePrezziRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(TabListePrezziRow)
        End Function
    End Class

    ''' <summary>
    ''' The constructor is Friend, so code outside this assembly gets rows only through the table's
    ''' NewRow.
    ''' </summary>
    Public Class TabListePrezziRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

#End Region

#Region " TabArtGruppi "

    ''' <summary>Article groups: the eleven text columns first (ID, Grup…, Prod…), then the flags and ForID.</summary>
    Public Class TabArtGruppiDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabArtGruppiRow)

        Public Sub New()
            TableName = "TabArtGruppi"
            BeginInit()
            ' ForID is an Integer, the same type as Fornitori.ID, but no DataRelation links the
            ' two tables, so nothing checks that a ForID value exists among Fornitori.
            AddColumns(Me, "ID", GetType(String),
                       "GrupIta", GetType(String), "GrupDeu", GetType(String), "GrupEng", GetType(String), "GrupEsp", GetType(String), "GrupFra", GetType(String),
                       "ProdIta", GetType(String), "ProdDeu", GetType(String), "ProdEng", GetType(String), "ProdEsp", GetType(String), "ProdFra", GetType(String),
                       "VisInternet", GetType(Boolean), "VisListini", GetType(Boolean), "ForID", GetType(Integer))
            ' The key is ID alone, so a group can occur only once in the table whatever its ForID;
            ' adding the same ID again with another ForID raises ConstraintException.
            SetKey(Me, "ID")
            EndInit()
        End Sub

        Public Function FindByID(ByVal ID As String) As TabArtGruppiRow
            Return CType(Rows.Find(ID), TabArtGruppiRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New TabArtGruppiDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabArtGruppiRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TabArtGruppiRow)
        End Function
    End Class

#End Region

#Region " TabColori, TabMisure "

    Public Class TabColoriDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabColoriRow)

        Public Sub New()
            TableName = "TabColori"
            BeginInit()
            ' Six text columns: the ID plus one description per language.
            AddColumns(Me, "ID", GetType(String), "DescIta", GetType(String), "DescDeu", GetType(String),
                       "DescEng", GetType(String), "DescEsp", GetType(String), "DescFra", GetType(String))
            SetKey(Me, "ID")
            EndInit()
        End Sub

        ''' <summary>
        ''' Each of these column properties looks its column up by name on every call, so a renamed
        ''' column makes it return Nothing instead of failing at construction.
        ''' </summary>
        Public ReadOnly Property IDColumn As DataColumn
            Get
                Return Columns("ID")
            End Get
        End Property
        Public ReadOnly Property DescItaColumn As DataColumn
            Get
                Return Columns("DescIta")
            End Get
        End Property
        Public ReadOnly Property DescDeuColumn As DataColumn
            Get
                Return Columns("DescDeu")
            End Get
        End Property
        Public ReadOnly Property DescEngColumn As DataColumn
            Get
                Return Columns("DescEng")
            End Get
        End Property
        Public ReadOnly Property DescEspColumn As DataColumn
            Get
                Return Columns("DescEsp")
            End Get
        End Property
        Public ReadOnly Property DescFraColumn As DataColumn
            Get
                Return Columns("DescFra")
            End Get
        End Property

        ''' <summary>
        ''' This returns Nothing for an unknown colour ID; a caller that reads a description without
        ''' checking would get a NullReferenceException.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabColoriRow
            Return CType(Rows.Find(ID), TabColoriRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New TabColoriDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabColoriRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TabColoriRow)
        End Function
    End Class

    Public Class TabMisureDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabMisureRow)

        Public Sub New()
            TableName = "TabMisure"
            BeginInit()
            ' MisCm and MisInch are text, as in SelArt and SelPrezziQuery, so values can be copied
            ' between these tables without conversion.
            AddColumns(Me, "ID", GetType(String), "DescIta", GetType(String), "DescDeu", GetType(String),
                       "DescEng", GetType(String), "DescEsp", GetType(String), "DescFra", GetType(String),
                       "MisCm", GetType(String), "MisInch", GetType(String))
            SetKey(Me, "ID")
            EndInit()
        End Sub

        Public Function FindByID(ByVal ID As String) As TabMisureRow
            Return CType(Rows.Find(ID), TabMisureRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New TabMisureDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabMisureRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TabMisureRow)
        End Function
    End Class

    Public Class TabMisureRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

#End Region

#Region " Fornitori, Clienti "

    Public Class FornitoriDataTable
        Inherits Global.System.Data.TypedTableBase(Of FornitoriRow)

        Public Sub New()
            TableName = "Fornitori"
            BeginInit()
            ' ID is an Integer and Status a Byte. FindByID takes an Integer to match the key
            ' column.
            AddColumns(Me, "ID", GetType(Integer), "DittaID", GetType(String), "Status", GetType(Byte),
                       "RagioneSoc", GetType(String), "CliForSiglaID", GetType(String))
            SetKey(Me, "ID")
            EndInit()
        End Sub

        Public Function FindByID(ByVal ID As Integer) As FornitoriRow
            Return CType(Rows.Find(ID), FornitoriRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New FornitoriDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New FornitoriRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(FornitoriRow)
        End Function
    End Class

    Public Class FornitoriRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class ClientiDataTable

        ''' <summary>Customers who have a language and a price list; IDRagioneSoc shows number and name together.</summary>
        Private Sub InitClass()
            ' MappingType.Element makes each column an XML child element when the table is written
            ' as XML.
            columnID = New DataColumn("ID", GetType(Integer), Nothing, MappingType.Element)
            Columns.Add(columnID)
            columnRagioneSoc = New DataColumn("RagioneSoc", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnRagioneSoc)
            columnLingua = New DataColumn("Lingua", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnLingua)
            columnListino = New DataColumn("Listino", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnListino)
            columnIDRagioneSoc = New DataColumn("IDRagioneSoc", GetType(String), Nothing, MappingType.Element)
            ' An expression column is read-only anyway; with ReadOnly also set, assigning a value
            ' raises ReadOnlyException.
            columnIDRagioneSoc.ReadOnly = True
            Columns.Add(columnIDRagioneSoc)
            ' The key is set once all five columns are in Columns, which makes ID unique and
            ' non-null.
            PrimaryKey = New DataColumn() {columnID}
        End Sub

        ''' <summary>
        ''' The expression names ID and RagioneSoc, so it can only be set once both columns exist;
        ''' that is why it is kept apart from InitClass. For example, ID 42 and RagioneSoc "Alfa"
        ''' give "42 - Alfa".
        ''' </summary>
        Private Sub InitExpressions()
            columnIDRagioneSoc.Expression = "Convert(ID, 'System.String') + ' - ' + RagioneSoc"
        End Sub

        ''' <summary>
        ''' This looks each column up by name on this instance, so the fields refer to this table's
        ''' own column objects, as Clone below needs.
        ''' </summary>
        Friend Sub InitVars()
            columnID = Columns("ID")
            columnRagioneSoc = Columns("RagioneSoc")
            columnLingua = Columns("Lingua")
            columnListino = Columns("Listino")
            columnIDRagioneSoc = Columns("IDRagioneSoc")
        End Sub

        Public Function FindByID(ByVal ID As Integer) As ClientiRow
            Return CType(Rows.Find(ID), ClientiRow)
        End Function

        ''' <summary>
        ''' After MyBase.Clone the copy must have its own column fields. InitVars resets them from
        ''' the copy's Columns, so code using those fields on the copy does not reach the source
        ''' table's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As ClientiDataTable = CType(MyBase.Clone(), ClientiDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New ClientiDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ClientiRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ClientiRow)
        End Function
    End Class

    Public Class ClientiRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

#End Region

#Region " SelArt, ArtDetail "

    ''' <summary>Articles by model, size and colour with their descriptions and pictures (view SelArt); no key, since the queries leave out ColID.</summary>
    Public Class SelArtDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelArtRow)

        Public Sub New()
            TableName = "SelArt"
            BeginInit()
            ' There are 25 columns. The three picture columns hold raw bytes (Byte()), ForID is an
            ' Integer and Provvigione is a Single. With no key, rows with the same ModID, MisID
            ' and ColID can coexist, and a Rows.Find call raises MissingPrimaryKeyException.
            AddColumns(Me, "ModID", GetType(String), "MisID", GetType(String), "ColID", GetType(String), "Gruppo", GetType(String),
                       "MisCm", GetType(String), "MisInch", GetType(String), "CodControl", GetType(String), "CodCompress", GetType(String),
                       "DescIta", GetType(String), "DescDeu", GetType(String), "DescEng", GetType(String), "DescEsp", GetType(String), "DescFra", GetType(String),
                       "ColIta", GetType(String), "ColDeu", GetType(String), "ColEng", GetType(String), "ColEsp", GetType(String), "ColFra", GetType(String),
                       "FotoIco", GetType(Byte()), "FotoCol", GetType(Byte()), "FotoLow", GetType(Byte()),
                       "IvaID", GetType(String), "ContoID", GetType(String), "ForID", GetType(Integer), "Provvigione", GetType(Single))
            EndInit()
        End Sub

        Protected Overrides Function CreateInstance() As DataTable
            Return New SelArtDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SelArtRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SelArtRow)
        End Function
    End Class

    Public Class SelArtRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ArtDetailDataTable
        Inherits Global.System.Data.TypedTableBase(Of ArtDetailRow)

        Public Sub New()
            TableName = "ArtDetail"
            BeginInit()
            AddColumns(Me, "ModID", GetType(String), "MisID", GetType(String), "ColID", GetType(String), "CodControl", GetType(String))
            ' The key runs ModID, MisID, ColID in that order, so a model, size and colour
            ' combination can occur only once.
            SetKey(Me, "ModID", "MisID", "ColID")
            EndInit()
        End Sub

        ''' <summary>
        ''' These properties look columns up by name, like those of TabColori, for code that filters
        ''' or sorts on a column object.
        ''' </summary>
        Public ReadOnly Property ModIDColumn As DataColumn
            Get
                Return Columns("ModID")
            End Get
        End Property
        Public ReadOnly Property MisIDColumn As DataColumn
            Get
                Return Columns("MisID")
            End Get
        End Property
        Public ReadOnly Property ColIDColumn As DataColumn
            Get
                Return Columns("ColID")
            End Get
        End Property
        Public ReadOnly Property CodControlColumn As DataColumn
            Get
                Return Columns("CodControl")
            End Get
        End Property

        Public Function FindByModIDMisIDColID(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String) As ArtDetailRow
            ' The values must follow the key order from SetKey. Find({ModID, MisID, ColID})
            ' returns the matching row, or Nothing if there is none.
            Return CType(Rows.Find(New Object() {ModID, MisID, ColID}), ArtDetailRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New ArtDetailDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ArtDetailRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ArtDetailRow)
        End Function
    End Class

#End Region

#Region " Listini, ListiniDetail, PrintGruppo "

    ''' <summary>Price-list layouts: fonts, margins, the picture columns and the header and footer texts per language.</summary>
    Public Class ListiniDataTable
        Inherits Global.System.Data.TypedTableBase(Of ListiniRow)

        Public Sub New()
            TableName = "Listini"
            BeginInit()
            ' All 23 columns are text, so a loop over their names replaces the name and type
            ' pairs. Fonts, margins and paths are stored as strings.
            For Each c As String In {"ID", "FotoColID", "FotoResolution", "Font", "Margini", "HeaderPath", "CopertinaPath",
                                     "Copertina1Path", "PaginaPath", "Pagina1Path", "RetroPath",
                                     "HTextIta", "HTextDeu", "HTextEng", "HTextEsp", "HTextFra",
                                     "FTextIta", "FTextDeu", "FTextEng", "FTextEsp", "FTextFra", "HeaderFont", "FooterFont"}
                ' Columns.Add raises DuplicateNameException if a name appears twice in the list.
                Columns.Add(c, GetType(String))
            Next
            SetKey(Me, "ID")
            EndInit()
        End Sub

        Public Function FindByID(ByVal ID As String) As ListiniRow
            Return CType(Rows.Find(ID), ListiniRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New ListiniDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ListiniRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ListiniRow)
        End Function
    End Class

    Public Class ListiniRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>The composition of a layout: its groups in print order (ListinoID and Ordine first).</summary>
    Public Class ListiniDetailDataTable
        Inherits Global.System.Data.TypedTableBase(Of ListiniDetailRow)

        Public Sub New()
            TableName = "ListiniDetail"
            BeginInit()
            ' Ten columns. FotoZoom is an Integer here but a Single in PrintGruppo, so copying it
            ' from one table to the other widens the type.
            AddColumns(Me, "ListinoID", GetType(String), "Ordine", GetType(Integer), "Gruppo", GetType(String), "MisID", GetType(String),
                       "FotoColID", GetType(String), "FotoResolution", GetType(String), "FotoZoom", GetType(Integer),
                       "Font", GetType(String), "FotoGruppoPath", GetType(String), "Opzioni", GetType(String))
            ' The composite key allows only one group per position within a layout. The same
            ' Gruppo may still appear at two different Ordine values.
            SetKey(Me, "ListinoID", "Ordine")
            EndInit()
        End Sub

        Public Function FindByListinoIDOrdine(ByVal ListinoID As String, ByVal Ordine As Integer) As ListiniDetailRow
            ' The two values follow the key order, ListinoID first. Ordine must be an Integer to
            ' match its column.
            Return CType(Rows.Find(New Object() {ListinoID, Ordine}), ListiniDetailRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New ListiniDetailDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ListiniDetailRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ListiniDetailRow)
        End Function
    End Class

    Public Class ListiniDetailRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>One composition row as the personalised print resolves it (inherited colour, resolution, zoom, font).</summary>
    Public Class PrintGruppoDataTable
        Inherits Global.System.Data.TypedTableBase(Of PrintGruppoRow)

        Public Sub New()
            TableName = "PrintGruppo"
            BeginInit()
            ' Nine columns. PrintGruppo adds FotoMaxWidth and leaves out MisID and FotoGruppoPath.
            AddColumns(Me, "ListinoID", GetType(String), "Ordine", GetType(Integer), "Gruppo", GetType(String),
                       "FotoColID", GetType(String), "FotoResolution", GetType(String), "FotoZoom", GetType(Single),
                       "Font", GetType(String), "Opzioni", GetType(String), "FotoMaxWidth", GetType(Integer))
            ' The key is the same as ListiniDetail's, so each composition row has at most one
            ' resolved print row.
            SetKey(Me, "ListinoID", "Ordine")
            EndInit()
        End Sub

        Public Function FindByListinoIDOrdine(ByVal ListinoID As String, ByVal Ordine As Integer) As PrintGruppoRow
            Return CType(Rows.Find(New Object() {ListinoID, Ordine}), PrintGruppoRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New PrintGruppoDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New PrintGruppoRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(PrintGruppoRow)
        End Function
    End Class

    Public Class PrintGruppoRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

#End Region

#Region " SelPrezziQuery, SelImportData, SelPrezziShop "

    ''' <summary>The prices of a model by size and colour with the size texts and the pictures; MisRank is the size sort key the code fills.</summary>
    Public Class SelPrezziQueryDataTable
        Inherits Global.System.Data.TypedTableBase(Of SelPrezziQueryRow)

        Public Sub New()
            TableName = "SelPrezziQuery"
            BeginInit()
            ' Sixteen columns. FotoLow holds bytes while FotoMid and FotoHig hold text. MisRank is
            ' a String, so a DataView sort compares it as text: "10" comes before "9", and only
            ' fixed-width values such as "09" and "10" keep numeric order.
            AddColumns(Me, "TabID", GetType(String), "ModID", GetType(String), "MisID", GetType(String), "ColID", GetType(String),
                       "Prezzo", GetType(Decimal), "PrezzoA1", GetType(Decimal), "PrezzoA2", GetType(Decimal),
                       "MisCm", GetType(String), "MisInch", GetType(String), "CodControl", GetType(String),
                       "FotoLow", GetType(Byte()), "FotoMid", GetType(String), "FotoHig", GetType(String),
                       "PrezzoBack", GetType(Decimal), "PrezzoElab", GetType(Decimal), "MisRank", GetType(String))
            ' The key has four parts in this order. No FindBy function exists here, so Rows.Find
            ' must get all four values in the same order.
            SetKey(Me, "TabID", "ModID", "MisID", "ColID")
            EndInit()
        End Sub

        Protected Overrides Function CreateInstance() As DataTable
            Return New SelPrezziQueryDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SelPrezziQueryRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(SelPrezziQueryRow)
        End Function
    End Class

    Public Class SelPrezziQueryRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Partial Public Class SelImportDataDataTable
        ''' <summary>
        ''' The table name is set before the call to InitClass, and both sit between BeginInit and
        ''' EndInit, as in the other constructors.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "SelImportData"
            BeginInit()
            InitClass()
            EndInit()
        End Sub
    End Class

    Public Class SelImportDataRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>
    ''' Handlers receive the sender and a SelImportDataRowChangeEvent holding the affected row and
    ''' action.
    ''' </summary>
    Public Delegate Sub SelImportDataRowChangeEventHandler(ByVal sender As Object, ByVal e As SelImportDataRowChangeEvent)

    ''' <summary>
    ''' Row and Action are ReadOnly fields, set once by the constructor and fixed after that.
    ''' </summary>
    Public Class SelImportDataRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Row As SelImportDataRow
        Public ReadOnly Action As DataRowAction
        Public Sub New(ByVal row As SelImportDataRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Partial Public Class SelPrezziShopDataTable
        ''' <summary>
        ''' Handlers for both events receive a SelPrezziShopRowChangeEvent holding the row and its
        ''' DataRowAction.
        ''' </summary>
        Public Event SelPrezziShopRowChanging As SelPrezziShopRowChangeEventHandler
        Public Event SelPrezziShopRowChanged As SelPrezziShopRowChangeEventHandler

        Public Sub New()
            MyBase.New()
            TableName = "SelPrezziShop"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Unlike the column properties of TabColori and ArtDetail, this one returns the
        ''' columnModID field, so it returns whatever column was last assigned to that field.
        ''' </summary>
        Public ReadOnly Property ModIDColumn As DataColumn
            Get
                Return columnModID
            End Get
        End Property
    End Class

    Public Class SelPrezziShopRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>
    ''' Handlers receive the sender and a SelPrezziShopRowChangeEvent.
    ''' </summary>
    Public Delegate Sub SelPrezziShopRowChangeEventHandler(ByVal sender As Object, ByVal e As SelPrezziShopRowChangeEvent)

    ''' <summary>
    ''' Row and Action are ReadOnly fields, set once by the constructor.
    ''' </summary>
    Public Class SelPrezziShopRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Row As SelPrezziShopRow
        Public ReadOnly Action As DataRowAction
        Public Sub New(ByVal row As SelPrezziShopRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

#End Region

    ''' <summary>Adds columns given as name and type pairs.</summary>
    Friend Shared Sub AddColumns(ByVal t As DataTable, ByVal ParamArray nameType() As Object)
        ' The loop steps over the arguments two at a time: four arguments give i = 0 and 2. An odd
        ' count drops the final name, since five arguments stop at i = 2. An empty list gives 0 To
        ' -2, which runs no iterations. A type slot that does not hold a Type raises
        ' InvalidCastException, and a repeated name raises DuplicateNameException.
        For i As Integer = 0 To nameType.Length - 2 Step 2
            t.Columns.Add(CStr(nameType(i)), CType(nameType(i + 1), Type))
        Next
    End Sub

    ''' <summary>Makes the named columns the primary key (FindBy… looks rows up by it).</summary>
    Friend Shared Sub SetKey(ByVal t As DataTable, ByVal ParamArray cols() As String)
        ' The key follows the order of the names, and FindBy… passes its values in that same
        ' order. A misspelt name returns Nothing from Columns and the assignment fails. The key
        ' must be set before any rows exist, because duplicate or null values in the named columns
        ' would make the assignment fail.
        t.PrimaryKey = cols.Select(Function(c) t.Columns(c)).ToArray()
    End Sub

End Class
