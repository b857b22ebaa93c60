Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization

''' <summary>
''' The parts of the typed DataSet PExchange that its designer files lack: the DataSet itself, the
''' constructors and columns of ImportData, the rest of ImportImage (keyed on ModelID and ColorID),
''' ImportSpWear, TabArtGruppi (keyed on ID), TblExport, the row classes and the row-change events.
''' PExchange is the price-export XML that the supplier import of IxriLin reads back: the
''' DataSet name, its namespace and the tables ImportData, ImportImage and ImportSpWear with their
''' columns are the same as there; TabArtGruppi and TblExport (the split of an export into files)
''' are this module's own.
''' </summary>
<Serializable()>
Partial Public Class PExchange
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Each table is created by its own constructor, and BeginInit and EndInit bracket the whole
    ''' setup. DataSetName and Namespace give the root element name and the XML namespace that
    ''' WriteXml writes and ReadXml expects, so changing either changes the file format.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        BeginInit()
        DataSetName = "PExchange"
        Prefix = ""
        [Namespace] = "http://tempuri.org/PExchange.xsd"
        ' With constraints on, the primary keys of ImportImage and ImportSpWear are checked
        ' whenever a row is added or a key value changes, and a duplicate throws
        ' ConstraintException.
        EnforceConstraints = True
        ' The order of these calls fixes the table indexes in Tables. The typed properties below
        ' look tables up by name, not by index.
        Tables.Add(New ImportDataDataTable())
        Tables.Add(New ImportImageDataTable())
        Tables.Add(New ImportSpWearDataTable())
        Tables.Add(New TabArtGruppiDataTable())
        Tables.Add(New TblExportDataTable())
        EndInit()
    End Sub

    ''' <summary>
    ''' Runtime deserialization enters here. The third argument False tells the base constructor not
    ''' to construct the schema itself from the serialized data.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)
    End Sub

    ''' <summary>
    ''' The table is looked up by name on every call. If a table of that name is missing from
    ''' Tables, the lookup and the CType both yield Nothing rather than throwing.
    ''' </summary>
    Public ReadOnly Property ImportData As ImportDataDataTable
        Get
            Return CType(Tables("ImportData"), ImportDataDataTable)
        End Get
    End Property

    Public ReadOnly Property ImportImage As ImportImageDataTable
        Get
            Return CType(Tables("ImportImage"), ImportImageDataTable)
        End Get
    End Property

    Public ReadOnly Property ImportSpWear As ImportSpWearDataTable
        Get
            Return CType(Tables("ImportSpWear"), ImportSpWearDataTable)
        End Get
    End Property

    Public ReadOnly Property TabArtGruppi As TabArtGruppiDataTable
        Get
            Return CType(Tables("TabArtGruppi"), TabArtGruppiDataTable)
        End Get
    End Property

    Public ReadOnly Property TblExport As TblExportDataTable
        Get
            Return CType(Tables("TblExport"), TblExportDataTable)
        End Get
    End Property

#Region " ImportData "

    Partial Public Class ImportDataDataTable

        ''' <summary>
        ''' TableName is set before InitClass runs, so the columns are built on a table that already
        ''' has its final name.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "ImportData"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' The base constructor restores the serialized columns. InitVars, not InitClass, runs
        ''' afterwards so that the column fields point at those restored columns instead of creating
        ''' new ones.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Each column property returns a cached field rather than looking the column up by name.
        ''' The field is only as current as the last InitClass or InitVars call.
        ''' </summary>
        Public ReadOnly Property SupplierIDColumn As DataColumn
            Get
                Return columnSupplierID
            End Get
        End Property
        Public ReadOnly Property ModelIDColumn As DataColumn
            Get
                Return columnModelID
            End Get
        End Property
        Public ReadOnly Property SizeIDColumn As DataColumn
            Get
                Return columnSizeID
            End Get
        End Property
        Public ReadOnly Property ColorIDColumn As DataColumn
            Get
                Return columnColorID
            End Get
        End Property
        Public ReadOnly Property PriceColumn As DataColumn
            Get
                Return columnPrice
            End Get
        End Property
        Public ReadOnly Property ValutaColumn As DataColumn
            Get
                Return columnValuta
            End Get
        End Property
        Public ReadOnly Property DescItaColumn As DataColumn
            Get
                Return columnDescIta
            End Get
        End Property
        Public ReadOnly Property DescDeuColumn As DataColumn
            Get
                Return columnDescDeu
            End Get
        End Property
        Public ReadOnly Property DescEngColumn As DataColumn
            Get
                Return columnDescEng
            End Get
        End Property
        Public ReadOnly Property DescEspColumn As DataColumn
            Get
                Return columnDescEsp
            End Get
        End Property
        Public ReadOnly Property DescFraColumn As DataColumn
            Get
                Return columnDescFra
            End Get
        End Property
        Public ReadOnly Property ColorItaColumn As DataColumn
            Get
                Return columnColorIta
            End Get
        End Property
        Public ReadOnly Property ColorDeuColumn As DataColumn
            Get
                Return columnColorDeu
            End Get
        End Property
        Public ReadOnly Property ColorEngColumn As DataColumn
            Get
                Return columnColorEng
            End Get
        End Property
        Public ReadOnly Property ColorEspColumn As DataColumn
            Get
                Return columnColorEsp
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature of the typed row events, so handlers receive ImportDataRow directly instead of
    ''' DataRowChangeEventArgs.
    ''' </summary>
    Public Delegate Sub ImportDataRowChangeEventHandler(ByVal sender As Object, ByVal e As ImportDataRowChangeEvent)

    Public Class ImportDataRowChangeEvent
        Inherits EventArgs
        ''' <summary>
        ''' Both fields are read-only and are set only in the constructor, so a handler cannot swap
        ''' the row or the action.
        ''' </summary>
        Public ReadOnly Row As ImportDataRow
        Public ReadOnly Action As DataRowAction
        Public Sub New(ByVal row As ImportDataRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

#End Region

#Region " ImportImage "

    Partial Public Class ImportImageDataTable

        ''' <summary>
        ''' The three Foto columns hold raw image bytes as Byte(). Only ModelID and ColorID are
        ''' required.
        ''' </summary>
        Private Sub InitClass()
            columnModelID = New DataColumn("ModelID", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnModelID)
            columnColorID = New DataColumn("ColorID", GetType(String), Nothing, MappingType.Element)
            Columns.Add(columnColorID)
            columnFotoIco = New DataColumn("FotoIco", GetType(Byte()), Nothing, MappingType.Element)
            Columns.Add(columnFotoIco)
            columnFotoCol = New DataColumn("FotoCol", GetType(Byte()), Nothing, MappingType.Element)
            Columns.Add(columnFotoCol)
            columnFotoLow = New DataColumn("FotoLow", GetType(Byte()), Nothing, MappingType.Element)
            Columns.Add(columnFotoLow)
            ' The last argument True makes ModelID plus ColorID the primary key, in that order,
            ' and FindByModelIDColorID relies on it. For example, a second row with ModelID "A"
            ' and ColorID "1" throws.
            Constraints.Add(New UniqueConstraint("PExchangeKey1", New DataColumn() {columnModelID, columnColorID}, True))
            columnModelID.AllowDBNull = False
            columnColorID.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Rebinds the column fields by name to the columns this instance already has. Clone and
        ''' the serialization path call it because neither runs InitClass on the resulting table.
        ''' </summary>
        Friend Sub InitVars()
            columnModelID = Columns("ModelID")
            columnColorID = Columns("ColorID")
            columnFotoIco = Columns("FotoIco")
            columnFotoCol = Columns("FotoCol")
            columnFotoLow = Columns("FotoLow")
        End Sub

        ''' <summary>
        ''' The key values must follow the key's column order, ModelID first and ColorID second. The
        ''' result is Nothing when no row matches.
        ''' </summary>
        Public Function FindByModelIDColorID(ByVal ModelID As String, ByVal ColorID As String) As ImportImageRow
            Return CType(Rows.Find(New Object() {ModelID, ColorID}), ImportImageRow)
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into a new table from CreateInstance. InitVars then
        ''' repoints the clone's column fields at its own columns, so they no longer refer to this
        ''' table's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As ImportImageDataTable = CType(MyBase.Clone(), ImportImageDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base Clone and Copy call this, so the copies stay ImportImageDataTable and not plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportImageDataTable()
        End Function

        ''' <summary>
        ''' This makes NewRow and the load methods create ImportImageRow, so the casts to
        ''' ImportImageRow in Find and in the row events succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ImportImageRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type to use when it builds typed row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(ImportImageRow)
        End Function

        ''' <summary>
        ''' The base call comes first, so handlers of the untyped RowChanging event run before the
        ''' typed ImportImageRowChanging event is raised.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ImportImageRowChanging(Me, New ImportImageRowChangeEvent(CType(e.Row, ImportImageRow), e.Action))
        End Sub
    End Class

    Public Class ImportImageRow
        Inherits Global.System.Data.DataRow
        ''' <summary>
        ''' The constructor is Friend, so outside code gets rows only through the table's NewRow,
        ''' which passes through NewRowFromBuilder.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Delegate Sub ImportImageRowChangeEventHandler(ByVal sender As Object, ByVal e As ImportImageRowChangeEvent)

    Public Class ImportImageRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Row As ImportImageRow
        Public ReadOnly Action As DataRowAction
        Public Sub New(ByVal row As ImportImageRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

#End Region

#Region " ImportSpWear "

    ''' <summary>Prices per supplier, model, size and colour with the four price kinds (same columns as in IxriLin).</summary>
    Public Class ImportSpWearDataTable
        Inherits Global.System.Data.TypedTableBase(Of ImportSpWearRow)

        ''' <summary>
        ''' Columns are given as name and type pairs in table order. The constraint below finds
        ''' ForID, ModelID, SizeID and ColorID by name, so all four must be among the pairs, or
        ''' Columns returns Nothing there.
        ''' </summary>
        Public Sub New()
            TableName = "ImportSpWear"
            BeginInit()
            dsPrezzi.AddColumns(Me, "ForID", GetType(Integer), "ModelID", GetType(String), "SizeID", GetType(String), "ColorID", GetType(String),
                       "DescIta", GetType(String), "DescDeu", GetType(String), "DescEng", GetType(String), "DescEsp", GetType(String), "DescFra", GetType(String),
                       "ColorIta", GetType(String), "ColorDeu", GetType(String), "ColorEng", GetType(String), "ColorEsp", GetType(String), "ColorFra", GetType(String),
                       "GroupIta", GetType(String), "GroupDeu", GetType(String), "GroupEng", GetType(String), "GroupEsp", GetType(String), "GroupFra", GetType(String),
                       "PrezzoAcquisto", GetType(Decimal), "PrezzoVendita", GetType(Decimal), "PrezzoPubblico", GetType(Decimal), "PrezzoLibero", GetType(Decimal),
                       "Valuta", GetType(String), "SizeCm", GetType(String), "SizeInch", GetType(String), "ArtCode", GetType(String), "ArtProp", GetType(String),
                       "TabTipoMisID", GetType(String), "Version", GetType(Single), "VisInternet", GetType(Boolean))
            ' One price row is allowed per supplier, model, size and colour. For example, two rows
            ' with ForID 5, ModelID "A", SizeID "M" and ColorID "1" throw once constraints are
            ' enforced.
            Constraints.Add(New UniqueConstraint("PExchangeKey2", New DataColumn() {Columns("ForID"), Columns("ModelID"), Columns("SizeID"), Columns("ColorID")}, True))
            ' Only the four price columns reject DBNull, so adding a row with any of them unset
            ' throws NoNullAllowedException. The description, group and size columns may stay
            ' empty.
            For Each c As String In {"PrezzoAcquisto", "PrezzoVendita", "PrezzoPubblico", "PrezzoLibero"}
                Columns(c).AllowDBNull = False
            Next
            ' EndInit closes the init begun above, which covers the column, constraint and null
            ' rules together.
            EndInit()
        End Sub

        ''' <summary>
        ''' The same Clone and Copy rule applies as for ImportImage: copies keep this type.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportSpWearDataTable()
        End Function

        ''' <summary>
        ''' Rows are created through the table, which gives them the typed class ImportSpWearRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ImportSpWearRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ImportSpWearRow)
        End Function
    End Class

    Public Class ImportSpWearRow
        Inherits Global.System.Data.DataRow
        ''' <summary>
        ''' Rows can only be created through NewRow on ImportSpWearDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

#End Region

#Region " TabArtGruppi, TblExport "

    ''' <summary>The article groups of the exported prices with their descriptions, keyed on ID.</summary>
    Public Class TabArtGruppiDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabArtGruppiRow)

        ''' <summary>
        ''' ID comes first, then five Grup and five Prod description columns in the languages Ita,
        ''' Deu, Eng, Esp and Fra, then the two visibility flags.
        ''' </summary>
        Public Sub New()
            TableName = "TabArtGruppi"
            BeginInit()
            dsPrezzi.AddColumns(Me, "ID", GetType(String),
                       "GrupIta", GetType(String), "GrupDeu", GetType(String), "GrupEng", GetType(String), "GrupEsp", GetType(String), "GrupFra", GetType(String),
                       "ProdIta", GetType(String), "ProdDeu", GetType(String), "ProdEng", GetType(String), "ProdEsp", GetType(String), "ProdFra", GetType(String),
                       "VisInternet", GetType(Boolean), "VisListini", GetType(Boolean))
            ' FindByID uses single-value Rows.Find, which throws MissingPrimaryKeyException unless
            ' ID is the primary key.
            dsPrezzi.SetKey(Me, "ID")
            EndInit()
        End Sub

        ''' <summary>
        ''' The result is Nothing when no group has this ID, so callers must test it before reading
        ''' columns.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabArtGruppiRow
            Return CType(Rows.Find(ID), TabArtGruppiRow)
        End Function

        ''' <summary>
        ''' Clone and Copy of TabArtGruppi produce TabArtGruppiDataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabArtGruppiDataTable()
        End Function

        ''' <summary>
        ''' Rows are created through the table, which gives them the typed class TabArtGruppiRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabArtGruppiRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TabArtGruppiRow)
        End Function
    End Class

    Public Class TabArtGruppiRow
        Inherits Global.System.Data.DataRow
        ''' <summary>
        ''' TabArtGruppiRow instances come only from NewRow on TabArtGruppiDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>The files an export is split into: a range of groups, its price count, the file name and whether it was written.</summary>
    Public Class TblExportDataTable
        Inherits Global.System.Data.TypedTableBase(Of TblExportRow)

        ''' <summary>
        ''' No key is set on this table, so two rows may carry the same group range or file name.
        ''' NumRighe and IsExported are plain values that nothing here keeps in step with
        ''' ImportSpWear.
        ''' </summary>
        Public Sub New()
            TableName = "TblExport"
            BeginInit()
            dsPrezzi.AddColumns(Me, "DaGruppo", GetType(String), "AGruppo", GetType(String), "NumRighe", GetType(Integer),
                                "FileName", GetType(String), "IsExported", GetType(Boolean))
            EndInit()
        End Sub

        ''' <summary>
        ''' CreateInstance keeps copies of the export list typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New TblExportDataTable()
        End Function

        ''' <summary>
        ''' Rows are created through the table, which gives them the typed class TblExportRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TblExportRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TblExportRow)
        End Function
    End Class

    Public Class TblExportRow
        Inherits Global.System.Data.DataRow
        ''' <summary>
        ''' TblExportRow instances come only from NewRow on TblExportDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

#End Region

#Region " SelImportData "

    Partial Public Class SelImportDataDataTable
        ''' <summary>
        ''' Typed counterparts of RowChanging and RowChanged, carrying SelImportDataRow in
        ''' SelImportDataRowChangeEvent.
        ''' </summary>
        Public Event SelImportDataRowChanging As SelImportDataRowChangeEventHandler
        Public Event SelImportDataRowChanged As SelImportDataRowChangeEventHandler

        ''' <summary>
        ''' TableName is set first, and BeginInit and EndInit then bracket the InitClass call that
        ''' builds the columns.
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
        ''' <summary>
        ''' Rows are built by the table's row builder, not by callers directly.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>
    ''' Handlers of this signature receive the changed row already cast to SelImportDataRow.
    ''' </summary>
    Public Delegate Sub SelImportDataRowChangeEventHandler(ByVal sender As Object, ByVal e As SelImportDataRowChangeEvent)

    Public Class SelImportDataRowChangeEvent
        Inherits EventArgs
        ''' <summary>
        ''' Row and Action are fixed when the event object is created and cannot be changed by a
        ''' handler.
        ''' </summary>
        Public ReadOnly Row As SelImportDataRow
        Public ReadOnly Action As DataRowAction
        Public Sub New(ByVal row As SelImportDataRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

#End Region

End Class
