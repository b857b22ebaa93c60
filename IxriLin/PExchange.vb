Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization

''' <summary>
''' The parts of the typed DataSet PExchange that its designer files lack: the DataSet itself, the
''' constructors and column properties of ImportData, the rest of ImportImage (keyed on ModelID and
''' ColorID), ImportSpWear's constructors, the row classes and the row-change events. PExchange
''' holds the price-export XML that the price module writes with WriteXml (tables ImportData,
''' ImportImage, ImportSpWear; its other tables are skipped on ReadXml). Both sides use the
''' namespace the designer gives a DataSet of this name, so the rows are recognised on reading.
''' </summary>
<Serializable()>
Partial Public Class PExchange
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Adds the three tables between BeginInit and EndInit. The properties below look each table up
    ''' by name, so the names must stay ImportData, ImportImage and ImportSpWear. WriteXml also uses
    ''' those names as the row element names. With EnforceConstraints True, the ImportImage key on
    ''' ModelID and ColorID is checked as rows are added or loaded, and a duplicate pair throws
    ''' ConstraintException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        BeginInit()
        DataSetName = "PExchange"
        ' With an empty Prefix, elements are written without a namespace prefix, so the Namespace
        ' set next becomes the default namespace of the written XML.
        Prefix = ""
        [Namespace] = "http://tempuri.org/PExchange.xsd"
        EnforceConstraints = True
        Tables.Add(New ImportDataDataTable())
        Tables.Add(New ImportImageDataTable())
        Tables.Add(New ImportSpWearDataTable())
        EndInit()
    End Sub

    ''' <summary>
    ''' Used when the DataSet is deserialized from a SerializationInfo; the third argument False is
    ''' passed as the base class's schema-construction flag.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)
    End Sub

    ''' <summary>
    ''' Each typed property looks its table up by name on every call and casts it. A missing table
    ''' gives Nothing, and a table of another class under that name makes CType throw
    ''' InvalidCastException.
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

    Partial Public Class ImportDataDataTable

        Public Event ImportDataRowChanging As ImportDataRowChangeEventHandler

        ''' <summary>
        ''' TableName is set before InitClass, so the columns are built on a table that already
        ''' carries the name PExchange.ImportData looks up. BeginInit and EndInit bracket the column
        ''' setup.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "ImportData"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Deserializing constructor: the base restores columns and rows from info, and InitClass
        ''' is not called. InitVars then runs on the restored columns.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Each Column property returns the stored DataColumn field, so callers can index rows by
        ''' column object, as row(table.PriceColumn), instead of by name. A field not yet set
        ''' returns Nothing.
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
        Public ReadOnly Property ColorFraColumn As DataColumn
            Get
                Return columnColorFra
            End Get
        End Property
        Public ReadOnly Property GroupItaColumn As DataColumn
            Get
                Return columnGroupIta
            End Get
        End Property
        Public ReadOnly Property GroupDeuColumn As DataColumn
            Get
                Return columnGroupDeu
            End Get
        End Property
        Public ReadOnly Property GroupEngColumn As DataColumn
            Get
                Return columnGroupEng
            End Get
        End Property
        Public ReadOnly Property GroupEspColumn As DataColumn
            Get
                Return columnGroupEsp
            End Get
        End Property
        Public ReadOnly Property GroupFraColumn As DataColumn
            Get
                Return columnGroupFra
            End Get
        End Property
        Public ReadOnly Property SizeCmColumn As DataColumn
            Get
                Return columnSizeCm
            End Get
        End Property
        Public ReadOnly Property SizeInchColumn As DataColumn
            Get
                Return columnSizeInch
            End Get
        End Property
        Public ReadOnly Property ArtCodeColumn As DataColumn
            Get
                Return columnArtCode
            End Get
        End Property

        ''' <summary>
        ''' Count is Rows.Count, which still includes rows marked Deleted until AcceptChanges
        ''' removes them. For example, three rows with one deleted give 3.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' index runs from 0 to Count - 1; outside that range Rows throws IndexOutOfRangeException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As ImportDataRow
            Get
                Return CType(Rows(index), ImportDataRow)
            End Get
        End Property
    End Class

    Partial Public Class ImportImageDataTable

        ''' <summary>
        ''' Raised by OnRowDeleted below, after the base RowDeleted event.
        ''' </summary>
        Public Event ImportImageRowDeleted As ImportImageRowChangeEventHandler

        ''' <summary>
        ''' Re-binds the column fields by name to the columns the table now holds; Clone calls it on
        ''' the copy. A name that is not found gives Nothing, so these strings must match the ones
        ''' used in InitClass.
        ''' </summary>
        Friend Sub InitVars()
            columnModelID = Columns("ModelID")
            columnColorID = Columns("ColorID")
            columnFotoIco = Columns("FotoIco")
            columnFotoCol = Columns("FotoCol")
            columnFotoLow = Columns("FotoLow")
        End Sub

        ''' <summary>
        ''' Builds the five columns in this order, each written as its own XML element. The three
        ''' Foto columns are Byte(), which WriteXml writes as base64 text.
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
            ' The final True makes this unique constraint the primary key, which
            ' FindByModelIDColorID needs for Rows.Find. A pair is unique only as a whole:
            ' ("M1","C1") and ("M1","C2") may both exist, but a second ("M1","C1") throws
            ' ConstraintException while constraints are enforced.
            Constraints.Add(New UniqueConstraint("PExchangeKey1", New DataColumn() {columnModelID, columnColorID}, True))
            ' A row with either key column left DBNull is rejected when added, so both values must
            ' be set before Rows.Add.
            columnModelID.AllowDBNull = False
            columnColorID.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Values go in key order, ModelID then ColorID, and no match returns Nothing. Comparison
        ''' follows the table's CaseSensitive, which is False unless the DataSet sets it, so "m1"
        ''' finds a row keyed "M1".
        ''' </summary>
        Public Function FindByModelIDColorID(ByVal ModelID As String, ByVal ColorID As String) As ImportImageRow
            Return CType(Rows.Find(New Object() {ModelID, ColorID}), ImportImageRow)
        End Function

        ''' <summary>
        ''' Returns a detached row with the table's columns. It becomes part of the table only after
        ''' Rows.Add, where the key checks run. The cast holds because NewRowFromBuilder creates
        ''' ImportImageRow.
        ''' </summary>
        Public Function NewImportImageRow() As ImportImageRow
            Return CType(NewRow(), ImportImageRow)
        End Function

        ''' <summary>
        ''' MyBase.Clone copies the schema without rows through CreateInstance. InitVars then points
        ''' the clone's column fields at the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As ImportImageDataTable = CType(MyBase.Clone(), ImportImageDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone and Copy create an ImportImageDataTable rather than a plain
        ''' DataTable, which the CType in Clone relies on.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportImageDataTable()
        End Function

        ''' <summary>
        ''' Rows the table creates, whether through NewRow, Rows.Add with values or ReadXml, are
        ''' built here as ImportImageRow, so the casts in FindByModelIDColorID and the On overrides
        ''' hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ImportImageRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(ImportImageRow)
        End Function

        ''' <summary>
        ''' The base runs first, so plain RowChanged handlers fire, then the typed event with the
        ''' same row and action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ImportImageRowChanged(Me, New ImportImageRowChangeEvent(CType(e.Row, ImportImageRow), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the change is applied: base RowChanging handlers first, then the typed
        ''' event.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ImportImageRowChanging(Me, New ImportImageRowChangeEvent(CType(e.Row, ImportImageRow), e.Action))
        End Sub

        ''' <summary>
        ''' By now the row is in the Deleted state. Handlers that read its current values get
        ''' DeletedRowInaccessibleException and must use DataRowVersion.Original instead.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ImportImageRowDeleted(Me, New ImportImageRowChangeEvent(CType(e.Row, ImportImageRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the row is marked deleted, so its values can still be read here.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ImportImageRowDeleting(Me, New ImportImageRowChangeEvent(CType(e.Row, ImportImageRow), e.Action))
        End Sub
    End Class

    Partial Public Class ImportSpWearDataTable

        ''' <summary>
        ''' TableName must stay ImportSpWear, because PExchange.ImportSpWear looks the table up
        ''' under this name.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            TableName = "ImportSpWear"
            BeginInit()
            InitClass()
            EndInit()
        End Sub

        ''' <summary>
        ''' Deserializing constructor: the base restores the table from info, and InitClass is not
        ''' called.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        ''' <summary>
        ''' Gives Clone and Copy an ImportSpWearDataTable instead of a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportSpWearDataTable()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property
    End Class

    Public Class ImportImageRow
        Inherits DataRow
        ''' <summary>
        ''' The table creates rows through this constructor with the builder DataTable supplies.
        ''' Being Friend, it cannot be called from another assembly.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ImportSpWearRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>
    ''' sender is the table that raised the event; e carries the typed row and the action.
    ''' </summary>
    Public Delegate Sub ImportDataRowChangeEventHandler(ByVal sender As Object, ByVal e As ImportDataRowChangeEvent)
    Public Delegate Sub ImportImageRowChangeEventHandler(ByVal sender As Object, ByVal e As ImportImageRowChangeEvent)
    Public Delegate Sub ImportSpWearRowChangeEventHandler(ByVal sender As Object, ByVal e As ImportSpWearRowChangeEvent)

    Public Class ImportDataRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Row As ImportDataRow
        Public ReadOnly Action As DataRowAction
        ''' <summary>
        ''' Row and Action are ReadOnly fields set only here, so a handler sees exactly what the
        ''' table passed, such as DataRowAction.Add or Delete.
        ''' </summary>
        Public Sub New(ByVal row As ImportDataRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class ImportImageRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Row As ImportImageRow
        Public ReadOnly Action As DataRowAction
        ''' <summary>
        ''' Built by the four On...Row overrides of the ImportImage table, from e.Row cast to
        ''' ImportImageRow and from e.Action.
        ''' </summary>
        Public Sub New(ByVal row As ImportImageRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class ImportSpWearRowChangeEvent
        Inherits EventArgs
        Public ReadOnly Row As ImportSpWearRow
        Public ReadOnly Action As DataRowAction
        Public Sub New(ByVal row As ImportSpWearRow, ByVal action As DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

End Class
