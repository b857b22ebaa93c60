' The typed DataSet dsPackageList: the pieces that the fragments dsPackageList*.Designer.vb lack
' (the DataSet with its table properties, the missing members of the tables Fatture, TabVettori,
' Clienti and PacchiLista, the row classes and the row-change events), written from what the form
' and the fragments use. Column types and keys follow the fragments and PacchiListaTableAdapter.
Partial Public Class dsPackageList
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' In the code shown, each table field is assigned only in the constructor and then returned
    ''' unchanged by its property. Reading the DataSet's Fatture property or Tables("Fatture")
    ''' therefore reaches the same table object and the same rows. Assigning a new table to one of
    ''' these fields would make the property and Tables point at different objects.
    ''' </summary>
    Private tableFatture As FattureDataTable
    Private tableTabVettori As TabVettoriDataTable
    Private tableClienti As ClientiDataTable
    Private tableBolle As BolleDataTable
    Private tablePacchiLista As PacchiListaDataTable

    ''' <summary>
    ''' Builds the empty schema in a fixed sequence. It names the DataSet, turns constraint checking
    ''' on, then creates and adds the five tables. All of this runs between BeginInit and EndInit,
    ''' so the DataSet finishes its own setup only after every table is in place.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' BeginInit must be matched by the EndInit at the end of this constructor. Setup that the
        ' DataSet defers during initialization is completed at EndInit. An exception thrown
        ' between the two calls leaves the DataSet in initialization.
        Me.BeginInit()
        ' DataSetName becomes the root element when the DataSet is written with WriteXml, and
        ' Namespace becomes the XML namespace of that document and its schema. Changing either one
        ' changes the XML that ReadXml expects back.
        Me.DataSetName = "dsPackageList"
        Me.Namespace = "http://tempuri.org/dsPackageList.xsd"
        ' With EnforceConstraints True, a row that duplicates a unique or primary-key value raises
        ' ConstraintException as soon as it is added or changed. Without it, the violation would
        ' surface only when checking is switched back on.
        Me.EnforceConstraints = True
        ' The tables are added in the order Fatture, TabVettori, Clienti, Bolle, PacchiLista, so
        ' they sit at Tables indexes 0 to 4. Code that reads Tables(n) by position depends on this
        ' order. Each table name must be unique within the DataSet, otherwise Tables.Add throws
        ' DuplicateNameException.
        Me.tableFatture = New FattureDataTable()
        MyBase.Tables.Add(Me.tableFatture)
        Me.tableTabVettori = New TabVettoriDataTable()
        MyBase.Tables.Add(Me.tableTabVettori)
        Me.tableClienti = New ClientiDataTable()
        MyBase.Tables.Add(Me.tableClienti)
        Me.tableBolle = New BolleDataTable()
        MyBase.Tables.Add(Me.tableBolle)
        Me.tablePacchiLista = New PacchiListaDataTable()
        MyBase.Tables.Add(Me.tablePacchiLista)
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Browsable(False) keeps the table property out of designer property lists, while code reads
    ''' it normally. The getter returns the instance added first in the constructor, at index 0 of
    ''' Tables.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Fatture() As FattureDataTable
        Get
            Return Me.tableFatture
        End Get
    End Property

    ''' <summary>
    ''' Returns the table added second in the constructor, at index 1 of Tables. Its primary key is
    ''' the String ID set up in TabVettoriDataTable.InitClass.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property TabVettori() As TabVettoriDataTable
        Get
            Return Me.tableTabVettori
        End Get
    End Property

    ''' <summary>
    ''' Returns the table added third in the constructor, at index 2 of Tables. Lookups on it go
    ''' through ClientiDataTable.FindByID with an Integer key.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Clienti() As ClientiDataTable
        Get
            Return Me.tableClienti
        End Get
    End Property

    ''' <summary>
    ''' Returns the table added fourth in the constructor, at index 3 of Tables. Its rows are
    ''' created as BolleRow, whose constructor caches this table.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property Bolle() As BolleDataTable
        Get
            Return Me.tableBolle
        End Get
    End Property

    ''' <summary>
    ''' Returns the table added last in the constructor, at index 4 of Tables. New rows in it
    ''' receive negative IDs from the auto-increment set up in PacchiListaDataTable.InitClass.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False)>
    Public ReadOnly Property PacchiLista() As PacchiListaDataTable
        Get
            Return Me.tablePacchiLista
        End Get
    End Property

    Partial Public Class FattureDataTable
        Inherits Global.System.Data.TypedTableBase(Of FattureRow)

        ''' <summary>
        ''' Each field holds one DataColumn of this table and is read through a matching ...Column
        ''' property. Those properties give compile-checked access to a column. A misspelt name
        ''' string passed to Columns("...") would only show up at run time, because the indexer
        ''' returns Nothing for an unknown name.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        Private columnCauPartiID As Global.System.Data.DataColumn
        Private columnNumero As Global.System.Data.DataColumn
        Private columnData As Global.System.Data.DataColumn
        Private columnCliID As Global.System.Data.DataColumn
        Private columnPartiID As Global.System.Data.DataColumn
        ''' <summary>
        ''' Imponibile, Iva, IvaID, Conto, ContoID, Scad, ScadData and RicBanca each come as three
        ''' numbered fields, 1 to 3, rather than as an array. Code that handles slot n must
        ''' therefore pick the field or property with that number by name.
        ''' </summary>
        Private columnImponibile1 As Global.System.Data.DataColumn
        Private columnImponibile2 As Global.System.Data.DataColumn
        Private columnImponibile3 As Global.System.Data.DataColumn
        Private columnIva1 As Global.System.Data.DataColumn
        Private columnIva2 As Global.System.Data.DataColumn
        Private columnIva3 As Global.System.Data.DataColumn
        Private columnIvaID1 As Global.System.Data.DataColumn
        Private columnIvaID2 As Global.System.Data.DataColumn
        Private columnIvaID3 As Global.System.Data.DataColumn
        Private columnConto1 As Global.System.Data.DataColumn
        Private columnConto2 As Global.System.Data.DataColumn
        Private columnConto3 As Global.System.Data.DataColumn
        Private columnContoID1 As Global.System.Data.DataColumn
        Private columnContoID2 As Global.System.Data.DataColumn
        Private columnContoID3 As Global.System.Data.DataColumn
        Private columnScad1 As Global.System.Data.DataColumn
        Private columnScad2 As Global.System.Data.DataColumn
        Private columnScad3 As Global.System.Data.DataColumn
        Private columnScadData1 As Global.System.Data.DataColumn
        Private columnScadData2 As Global.System.Data.DataColumn
        Private columnScadData3 As Global.System.Data.DataColumn
        Private columnRicBanca1 As Global.System.Data.DataColumn
        Private columnRicBanca2 As Global.System.Data.DataColumn
        Private columnRicBanca3 As Global.System.Data.DataColumn
        Private columnRicevutaID As Global.System.Data.DataColumn
        Private columnOperatoreID As Global.System.Data.DataColumn
        Private columnPagamentoID As Global.System.Data.DataColumn
        Private columnAgenteID As Global.System.Data.DataColumn
        Private columnBancaID As Global.System.Data.DataColumn
        Private columnVettoreID As Global.System.Data.DataColumn
        Private columnPorto As Global.System.Data.DataColumn
        Private columnColli As Global.System.Data.DataColumn
        Private columnPeso As Global.System.Data.DataColumn
        Private columnSpedNome As Global.System.Data.DataColumn
        Private columnSpedInd As Global.System.Data.DataColumn
        Private columnSpedLoc As Global.System.Data.DataColumn
        Private columnSpedCap As Global.System.Data.DataColumn
        Private columnSpedProv As Global.System.Data.DataColumn
        Private columnContabilizzato As Global.System.Data.DataColumn
        Private columnEvaso As Global.System.Data.DataColumn
        Private columnScontoPagImp As Global.System.Data.DataColumn
        Private columnScontoPag As Global.System.Data.DataColumn
        Private columnPoolCliID As Global.System.Data.DataColumn
        Private columnAspettoColli As Global.System.Data.DataColumn
        Private columnInizioTrasporto As Global.System.Data.DataColumn
        Private columnIsFattAcc As Global.System.Data.DataColumn
        Private columnIsCompress As Global.System.Data.DataColumn
        Private columnRagioneSoc As Global.System.Data.DataColumn
        Private columnCauDeu As Global.System.Data.DataColumn
        Private columnTotFattura As Global.System.Data.DataColumn
        Private columnPackListID As Global.System.Data.DataColumn
        Private columnSpedNazID As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set first, so the table already carries the name "Fatture" when the
        ''' dsPackageList constructor adds it to Tables. Tables("Fatture") finds it under that name.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "Fatture"
            ' Both setup calls run between BeginInit and EndInit, with InitClass before
            ' InitExpressions. EndInit has to follow them, because it completes the table's
            ' deferred initialization.
            Me.BeginInit()
            Me.InitClass()
            Me.InitExpressions()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Returns the field unchanged on each call. Callers can pass the DataColumn to a row's
        ''' indexer, for example row(table.TotFatturaColumn), instead of the name string.
        ''' </summary>
        Public ReadOnly Property TotFatturaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotFattura
            End Get
        End Property

        ''' <summary>
        ''' This accessor and the ones after it down to ScontoPagColumn all return their stored
        ''' field with no checks or lookups. The result is whatever column object the field holds at
        ''' that moment.
        ''' </summary>
        Public ReadOnly Property Imponibile3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnImponibile3
            End Get
        End Property

        Public ReadOnly Property Iva1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIva1
            End Get
        End Property

        Public ReadOnly Property Iva2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIva2
            End Get
        End Property

        Public ReadOnly Property Iva3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIva3
            End Get
        End Property

        Public ReadOnly Property IvaID1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIvaID1
            End Get
        End Property

        Public ReadOnly Property IvaID2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIvaID2
            End Get
        End Property

        Public ReadOnly Property IvaID3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIvaID3
            End Get
        End Property

        Public ReadOnly Property Conto1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnConto1
            End Get
        End Property

        Public ReadOnly Property Conto2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnConto2
            End Get
        End Property

        Public ReadOnly Property Conto3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnConto3
            End Get
        End Property

        Public ReadOnly Property ContoID1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnContoID1
            End Get
        End Property

        Public ReadOnly Property ContoID2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnContoID2
            End Get
        End Property

        Public ReadOnly Property ContoID3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnContoID3
            End Get
        End Property

        ''' <summary>
        ''' The Scad and ScadData columns are separate fields for each slot. Reading the second
        ''' slot, for example, takes both Scad2Column and ScadData2Column, not a single combined
        ''' accessor.
        ''' </summary>
        Public ReadOnly Property Scad1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnScad1
            End Get
        End Property

        Public ReadOnly Property Scad2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnScad2
            End Get
        End Property

        Public ReadOnly Property Scad3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnScad3
            End Get
        End Property

        Public ReadOnly Property ScadData1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnScadData1
            End Get
        End Property

        Public ReadOnly Property ScadData2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnScadData2
            End Get
        End Property

        Public ReadOnly Property ScadData3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnScadData3
            End Get
        End Property

        Public ReadOnly Property RicBanca1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRicBanca1
            End Get
        End Property

        Public ReadOnly Property RicBanca2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRicBanca2
            End Get
        End Property

        Public ReadOnly Property RicBanca3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnRicBanca3
            End Get
        End Property

        Public ReadOnly Property RicevutaIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRicevutaID
            End Get
        End Property

        Public ReadOnly Property OperatoreIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatoreID
            End Get
        End Property

        Public ReadOnly Property PagamentoIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPagamentoID
            End Get
        End Property

        Public ReadOnly Property AgenteIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgenteID
            End Get
        End Property

        Public ReadOnly Property BancaIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBancaID
            End Get
        End Property

        Public ReadOnly Property VettoreIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVettoreID
            End Get
        End Property

        Public ReadOnly Property PortoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPorto
            End Get
        End Property

        Public ReadOnly Property ColliColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColli
            End Get
        End Property

        Public ReadOnly Property PesoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeso
            End Get
        End Property

        Public ReadOnly Property SpedNomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedNome
            End Get
        End Property

        Public ReadOnly Property SpedIndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedInd
            End Get
        End Property

        Public ReadOnly Property SpedLocColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedLoc
            End Get
        End Property

        Public ReadOnly Property SpedCapColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedCap
            End Get
        End Property

        Public ReadOnly Property SpedProvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedProv
            End Get
        End Property

        ''' <summary>
        ''' Contabilizzato and Evaso are exposed as plain DataColumn objects like the rest. Their
        ''' type and null rules are whatever the columns were created with.
        ''' </summary>
        Public ReadOnly Property ContabilizzatoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContabilizzato
            End Get
        End Property

        Public ReadOnly Property EvasoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEvaso
            End Get
        End Property

        Public ReadOnly Property ScontoPagImpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnScontoPagImp
            End Get
        End Property

        Public ReadOnly Property ScontoPagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnScontoPag
            End Get
        End Property

        ''' <summary>
        ''' Looks up one row through Rows.Find using the table's primary key. It returns the
        ''' matching FattureRow, or Nothing when no row has that ID. If the table has no primary
        ''' key, Find throws MissingPrimaryKeyException. Example: FindByID(42) gives the row keyed
        ''' 42, or Nothing if there is none.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As FattureRow
            ' Find takes one value per primary-key column, hence the one-element array. If the key
            ' had more columns, the length would not match and Find would throw ArgumentException.
            ' CType applied to Nothing yields Nothing, so a miss passes through without an
            ' exception.
            Return CType(Me.Rows.Find(New Object() {ID}), FattureRow)
        End Function

        ''' <summary>
        ''' Typed counterparts of DataTable's RowChanging, RowChanged, RowDeleting and RowDeleted
        ''' events. Handlers receive a FattureRowChangeEvent that carries the row already typed as
        ''' FattureRow, together with its DataRowAction.
        ''' </summary>
        Public Event FattureRowChanging As FattureRowChangeEventHandler
        Public Event FattureRowChanged As FattureRowChangeEventHandler
        Public Event FattureRowDeleting As FattureRowChangeEventHandler
        Public Event FattureRowDeleted As FattureRowChangeEventHandler
    End Class

    Partial Public Class TabVettoriDataTable
        Inherits Global.System.Data.TypedTableBase(Of TabVettoriRow)

        ''' <summary>
        ''' Looks up a row by the String ID that InitClass makes the primary key, and returns
        ''' Nothing when the ID is absent. Matching follows the table's CaseSensitive setting. That
        ''' setting comes from the DataSet and is False by default, so "ab1" and "AB1" find the same
        ''' row unless it is changed.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabVettoriRow
            Return CType(Me.Rows.Find(New Object() {ID}), TabVettoriRow)
        End Function

        ''' <summary>
        ''' Raised from OnRowDeleting and OnRowDeleted below, each time after the plain DataTable
        ''' event of the same kind. Handlers get the row typed as TabVettoriRow.
        ''' </summary>
        Public Event TabVettoriRowDeleting As TabVettoriRowChangeEventHandler
        Public Event TabVettoriRowDeleted As TabVettoriRowChangeEventHandler

        ''' <summary>
        ''' Points every column field at the column of the same name already present in Columns.
        ''' This is the step that gives a table whose columns already exist working typed fields
        ''' again. A name missing from Columns leaves its field as Nothing, and later use of that
        ''' field fails with NullReferenceException.
        ''' </summary>
        Friend Sub InitVars()
            ' These names must agree with the ones given in InitClass. Renaming a column in one
            ' place but not the other makes its field Nothing here.
            Me.columnID = MyBase.Columns("ID")
            Me.columnRagioneSoc = MyBase.Columns("RagioneSoc")
            Me.columnIndirizzo = MyBase.Columns("Indirizzo")
            Me.columnLocalita = MyBase.Columns("Localita")
            Me.columnCap = MyBase.Columns("Cap")
            Me.columnNazione = MyBase.Columns("Nazione")
            Me.columnPiva = MyBase.Columns("Piva")
            Me.columnTelefono = MyBase.Columns("Telefono")
            Me.columnCellulare = MyBase.Columns("Cellulare")
            Me.columnFax = MyBase.Columns("Fax")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnIxsatraID = MyBase.Columns("IxsatraID")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnImportoForfait = MyBase.Columns("ImportoForfait")
        End Sub

        ''' <summary>
        ''' Builds the columns in this order, so ID has ordinal 0, RagioneSoc 1, Indirizzo 2 and so
        ''' on up to Status 12 and ImportoForfait 13. Code that reads row(0) or ItemArray by
        ''' position depends on this order. The method then makes ID the primary key and limits its
        ''' length.
        ''' </summary>
        Private Sub InitClass()
            ' Each column is created with no expression (Nothing), so it stores values rather than
            ' computing them. MappingType.Element makes WriteXml write each value as a child
            ' element of its row.
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnRagioneSoc = New Global.System.Data.DataColumn("RagioneSoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRagioneSoc)
            Me.columnIndirizzo = New Global.System.Data.DataColumn("Indirizzo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndirizzo)
            Me.columnLocalita = New Global.System.Data.DataColumn("Localita", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocalita)
            Me.columnCap = New Global.System.Data.DataColumn("Cap", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCap)
            Me.columnNazione = New Global.System.Data.DataColumn("Nazione", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNazione)
            Me.columnPiva = New Global.System.Data.DataColumn("Piva", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPiva)
            Me.columnTelefono = New Global.System.Data.DataColumn("Telefono", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelefono)
            Me.columnCellulare = New Global.System.Data.DataColumn("Cellulare", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCellulare)
            Me.columnFax = New Global.System.Data.DataColumn("Fax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFax)
            Me.columnEmail = New Global.System.Data.DataColumn("Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            ' IxsatraID holds an Integer. Status holds a Byte, so it accepts only 0 to 255:
            ' assigning 256 or a negative number is rejected with an exception on assignment.
            Me.columnIxsatraID = New Global.System.Data.DataColumn("IxsatraID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIxsatraID)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            ' Decimal keeps amounts exact in base ten. For example, 0.1 plus 0.2 stores exactly
            ' 0.3, with no binary rounding residue.
            Me.columnImportoForfait = New Global.System.Data.DataColumn("ImportoForfait", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImportoForfait)
            ' The True argument makes this unique constraint the table's primary key, which
            ' Rows.Find in FindByID requires. Adding a row whose ID already exists throws
            ' ConstraintException, and by default "AB1" and "ab1" count as the same key. The name
            ' Constraint1 only has to be unique within this table, so PacchiListaDataTable can use
            ' the same name.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, True))
            ' A row whose ID is DBNull is refused with NoNullAllowedException when it is added or
            ' when its edit ends.
            Me.columnID.AllowDBNull = False
            ' Assigning an ID longer than 10 characters throws ArgumentException. VettoreID in
            ' PacchiListaDataTable has the same String type and the same 10-character limit, so
            ' any ID accepted here also fits there.
            Me.columnID.MaxLength = 10
        End Sub

        ''' <summary>
        ''' The base class calls this from NewRow and when it loads rows. Because it returns a
        ''' TabVettoriRow, the rows this table creates are of that type, which is why the CType
        ''' casts in FindByID and in the event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TabVettoriRow(builder)
        End Function

        ''' <summary>
        ''' The base class uses this type when it builds row arrays, such as the result of Select.
        ''' Those arrays can then be cast to TabVettoriRow().
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TabVettoriRow)
        End Function

        ''' <summary>
        ''' The base call comes first, so handlers of the plain RowChanging event run before
        ''' handlers of the typed event. If a plain handler throws, the typed event is never raised
        ''' and the pending change is abandoned.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            ' e.Action is passed through unchanged, so typed handlers can tell an Add from a
            ' Change, Commit or Rollback exactly as the base event reported it.
            RaiseEvent TabVettoriRowChanging(Me, New TabVettoriRowChangeEvent(CType(e.Row, TabVettoriRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent TabVettoriRowChanged(Me, New TabVettoriRowChangeEvent(CType(e.Row, TabVettoriRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the row is marked deleted. A handler that throws here makes Delete fail,
        ''' and the row keeps its state.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent TabVettoriRowDeleting(Me, New TabVettoriRowChangeEvent(CType(e.Row, TabVettoriRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the row is marked deleted. Reading its current values then throws
        ''' DeletedRowInaccessibleException, so handlers must read the Original version instead.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent TabVettoriRowDeleted(Me, New TabVettoriRowChangeEvent(CType(e.Row, TabVettoriRow), e.Action))
        End Sub

    End Class

    Partial Public Class ClientiDataTable
        Inherits Global.System.Data.TypedTableBase(Of ClientiRow)

        ''' <summary>
        ''' Column fields of the Clienti table. Those from Cognome through PagamentoID are read
        ''' through ...Column properties below, each of which returns its field unchanged.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        Private columnDittaID As Global.System.Data.DataColumn
        Private columnPiva As Global.System.Data.DataColumn
        Private columnRagioneSoc As Global.System.Data.DataColumn
        Private columnCognome As Global.System.Data.DataColumn
        Private columnNome As Global.System.Data.DataColumn
        Private columnIndirizzo As Global.System.Data.DataColumn
        Private columnLocalita As Global.System.Data.DataColumn
        Private columnCap As Global.System.Data.DataColumn
        Private columnProvincia As Global.System.Data.DataColumn
        Private columnNazione As Global.System.Data.DataColumn
        Private columnIntestazione As Global.System.Data.DataColumn
        Private columnLingua As Global.System.Data.DataColumn
        Private columnAttivita As Global.System.Data.DataColumn
        Private columnTelefono As Global.System.Data.DataColumn
        Private columnTelefono1 As Global.System.Data.DataColumn
        Private columnNoteTel1 As Global.System.Data.DataColumn
        Private columnCellulare As Global.System.Data.DataColumn
        Private columnCellulare1 As Global.System.Data.DataColumn
        Private columnNoteCell1 As Global.System.Data.DataColumn
        Private columnFax As Global.System.Data.DataColumn
        Private columnEmailDitta As Global.System.Data.DataColumn
        Private columnEmailPrivato As Global.System.Data.DataColumn
        Private columnWebsite As Global.System.Data.DataColumn
        Private columnListino As Global.System.Data.DataColumn
        Private columnSconto As Global.System.Data.DataColumn
        Private columnCredito As Global.System.Data.DataColumn
        Private columnCodFiscale As Global.System.Data.DataColumn
        Private columnPagamento As Global.System.Data.DataColumn
        Private columnDichIntento As Global.System.Data.DataColumn
        Private columnAttributo As Global.System.Data.DataColumn
        Private columnLavorazione As Global.System.Data.DataColumn
        Private columnBancaDesc As Global.System.Data.DataColumn
        Private columnBancaDom As Global.System.Data.DataColumn
        Private columnBancaIBAN As Global.System.Data.DataColumn
        Private columnBancaBIC As Global.System.Data.DataColumn
        Private columnPorto As Global.System.Data.DataColumn
        Private columnSpedNome As Global.System.Data.DataColumn
        Private columnSpedInd As Global.System.Data.DataColumn
        Private columnSpedLoc As Global.System.Data.DataColumn
        Private columnSpedCap As Global.System.Data.DataColumn
        Private columnSpedProv As Global.System.Data.DataColumn
        Private columnPagamentoID As Global.System.Data.DataColumn
        Private columnAgenteID As Global.System.Data.DataColumn
        Private columnVettoreID As Global.System.Data.DataColumn
        Private columnCliForSiglaID As Global.System.Data.DataColumn
        Private columnLibero2ID As Global.System.Data.DataColumn
        Private columnContoID As Global.System.Data.DataColumn
        Private columnInfo1 As Global.System.Data.DataColumn
        Private columnInfo2 As Global.System.Data.DataColumn
        Private columnInfo3 As Global.System.Data.DataColumn
        Private columnInfo4 As Global.System.Data.DataColumn
        Private columnInfo5 As Global.System.Data.DataColumn
        Private columnUserName As Global.System.Data.DataColumn
        Private columnPassword As Global.System.Data.DataColumn
        Private columnStatus As Global.System.Data.DataColumn

        ''' <summary>
        ''' Same construction sequence as FattureDataTable, except that only InitClass runs between
        ''' BeginInit and EndInit; there is no separate expression step here.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "Clienti"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Returns the stored column object. Passing it to a ClientiRow's indexer avoids relying on
        ''' the name string "Cognome".
        ''' </summary>
        Public ReadOnly Property CognomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCognome
            End Get
        End Property

        Public ReadOnly Property NomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNome
            End Get
        End Property

        Public ReadOnly Property IndirizzoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndirizzo
            End Get
        End Property

        Public ReadOnly Property LocalitaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocalita
            End Get
        End Property

        Public ReadOnly Property CapColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCap
            End Get
        End Property

        Public ReadOnly Property ProvinciaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProvincia
            End Get
        End Property

        Public ReadOnly Property NazioneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNazione
            End Get
        End Property

        Public ReadOnly Property IntestazioneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIntestazione
            End Get
        End Property

        Public ReadOnly Property LinguaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLingua
            End Get
        End Property

        Public ReadOnly Property AttivitaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAttivita
            End Get
        End Property

        ''' <summary>
        ''' Telefono and Telefono1, like Cellulare and Cellulare1, are separate columns with
        ''' separate accessors. Reading one never falls back to the other.
        ''' </summary>
        Public ReadOnly Property TelefonoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelefono
            End Get
        End Property

        Public ReadOnly Property Telefono1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTelefono1
            End Get
        End Property

        Public ReadOnly Property NoteTel1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoteTel1
            End Get
        End Property

        Public ReadOnly Property CellulareColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCellulare
            End Get
        End Property

        Public ReadOnly Property Cellulare1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCellulare1
            End Get
        End Property

        Public ReadOnly Property NoteCell1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoteCell1
            End Get
        End Property

        Public ReadOnly Property FaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFax
            End Get
        End Property

        Public ReadOnly Property EmailDittaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmailDitta
            End Get
        End Property

        Public ReadOnly Property EmailPrivatoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmailPrivato
            End Get
        End Property

        Public ReadOnly Property WebsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWebsite
            End Get
        End Property

        Public ReadOnly Property ListinoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnListino
            End Get
        End Property

        Public ReadOnly Property ScontoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSconto
            End Get
        End Property

        Public ReadOnly Property CreditoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCredito
            End Get
        End Property

        Public ReadOnly Property CodFiscaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCodFiscale
            End Get
        End Property

        ''' <summary>
        ''' Pagamento and PagamentoID are two distinct columns. This accessor returns the first;
        ''' PagamentoIDColumn returns the second.
        ''' </summary>
        Public ReadOnly Property PagamentoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPagamento
            End Get
        End Property

        Public ReadOnly Property DichIntentoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDichIntento
            End Get
        End Property

        Public ReadOnly Property AttributoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAttributo
            End Get
        End Property

        Public ReadOnly Property LavorazioneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLavorazione
            End Get
        End Property

        Public ReadOnly Property BancaDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBancaDesc
            End Get
        End Property

        Public ReadOnly Property BancaDomColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBancaDom
            End Get
        End Property

        Public ReadOnly Property BancaIBANColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBancaIBAN
            End Get
        End Property

        Public ReadOnly Property BancaBICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBancaBIC
            End Get
        End Property

        ''' <summary>
        ''' Porto and the Sped... columns share their names with columns of FattureDataTable, but
        ''' they are separate DataColumn objects belonging to this table. Indexing a Fatture row
        ''' with one of these objects throws ArgumentException.
        ''' </summary>
        Public ReadOnly Property PortoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPorto
            End Get
        End Property

        Public ReadOnly Property SpedNomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedNome
            End Get
        End Property

        Public ReadOnly Property SpedIndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedInd
            End Get
        End Property

        Public ReadOnly Property SpedLocColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedLoc
            End Get
        End Property

        Public ReadOnly Property SpedCapColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedCap
            End Get
        End Property

        Public ReadOnly Property SpedProvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpedProv
            End Get
        End Property

        Public ReadOnly Property PagamentoIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPagamentoID
            End Get
        End Property

        ''' <summary>
        ''' Same lookup as FattureDataTable.FindByID, with an Integer key. It returns Nothing when
        ''' no Clienti row has that ID, and it needs a primary key on the table for Find to work.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As ClientiRow
            Return CType(Me.Rows.Find(New Object() {ID}), ClientiRow)
        End Function

        Public Event ClientiRowChanging As ClientiRowChangeEventHandler
        Public Event ClientiRowChanged As ClientiRowChangeEventHandler
        Public Event ClientiRowDeleting As ClientiRowChangeEventHandler
        Public Event ClientiRowDeleted As ClientiRowChangeEventHandler
    End Class

    Partial Public Class PacchiListaDataTable
        Inherits Global.System.Data.TypedTableBase(Of PacchiListaRow)

        ''' <summary>
        ''' Counts the entries in Rows, and that includes rows marked Deleted until AcceptChanges
        ''' removes them. With 3 rows, deleting one that came from a load leaves Count at 3; after
        ''' AcceptChanges it drops to 2. A row that was added and then deleted before AcceptChanges
        ''' leaves Rows at once, so Count drops immediately.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed row events for this table. The overrides below raise each of them right after the
        ''' plain DataTable event of the same kind.
        ''' </summary>
        Public Event PacchiListaRowChanging As PacchiListaRowChangeEventHandler
        Public Event PacchiListaRowChanged As PacchiListaRowChangeEventHandler
        Public Event PacchiListaRowDeleting As PacchiListaRowChangeEventHandler
        Public Event PacchiListaRowDeleted As PacchiListaRowChangeEventHandler

        ''' <summary>
        ''' The base Clone copies the schema, without rows, into a table obtained from
        ''' CreateInstance. That is why the result is a PacchiListaDataTable and the CType succeeds.
        ''' InitVars then sets the copy's column fields from the copy's own Columns, so typed access
        ''' on the copy works on the copy's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PacchiListaDataTable = CType(MyBase.Clone(), PacchiListaDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this whenever it needs a new table of the same kind, as in Clone.
        ''' Returning the typed class keeps such copies typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PacchiListaDataTable()
        End Function

        ''' <summary>
        ''' Works like TabVettoriDataTable.InitVars. Each field is read back from Columns by name,
        ''' and a name not present there leaves its field as Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnVettoreID = MyBase.Columns("VettoreID")
            Me.columnDataLista = MyBase.Columns("DataLista")
            Me.columnCliID = MyBase.Columns("CliID")
            Me.columnFatturaID = MyBase.Columns("FatturaID")
            Me.columnBollaID = MyBase.Columns("BollaID")
            Me.columnPeso = MyBase.Columns("Peso")
            Me.columnLunghezza = MyBase.Columns("Lunghezza")
            Me.columnLarghezza = MyBase.Columns("Larghezza")
            Me.columnAltezza = MyBase.Columns("Altezza")
            Me.columnVolumeKg = MyBase.Columns("VolumeKg")
            Me.columnPorto = MyBase.Columns("Porto")
            Me.columnPrezzo = MyBase.Columns("Prezzo")
            Me.columnNote = MyBase.Columns("Note")
            Me.columnEvaso = MyBase.Columns("Evaso")
            Me.columnStampato = MyBase.Columns("Stampato")
            Me.columnDataRitiro = MyBase.Columns("DataRitiro")
        End Sub

        ''' <summary>
        ''' Builds the columns in this order, giving ordinals ID 0, VettoreID 1, DataLista 2, CliID
        ''' 3, FatturaID 4, BollaID 5, Peso 6, Lunghezza 7, Larghezza 8, Altezza 9, VolumeKg 10,
        ''' Porto 11, Prezzo 12, Note 13, Evaso 14, Stampato 15 and DataRitiro 16. ItemArray reads
        ''' and writes values in this order.
        ''' </summary>
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnVettoreID = New Global.System.Data.DataColumn("VettoreID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVettoreID)
            Me.columnDataLista = New Global.System.Data.DataColumn("DataLista", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataLista)
            Me.columnCliID = New Global.System.Data.DataColumn("CliID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCliID)
            ' Nothing below marks FatturaID or BollaID as non-null, so a row can carry either one,
            ' both or neither.
            Me.columnFatturaID = New Global.System.Data.DataColumn("FatturaID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFatturaID)
            Me.columnBollaID = New Global.System.Data.DataColumn("BollaID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBollaID)
            ' Peso is stored as a String, while the three dimensions and VolumeKg are Single. A
            ' weight is kept exactly as entered and has to be parsed before any arithmetic on it.
            Me.columnPeso = New Global.System.Data.DataColumn("Peso", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeso)
            ' Single keeps about seven significant digits and cannot hold most decimal fractions
            ' exactly. Comparing two computed sizes for equality can fail even when they print the
            ' same.
            Me.columnLunghezza = New Global.System.Data.DataColumn("Lunghezza", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLunghezza)
            Me.columnLarghezza = New Global.System.Data.DataColumn("Larghezza", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLarghezza)
            Me.columnAltezza = New Global.System.Data.DataColumn("Altezza", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAltezza)
            Me.columnVolumeKg = New Global.System.Data.DataColumn("VolumeKg", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVolumeKg)
            Me.columnPorto = New Global.System.Data.DataColumn("Porto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPorto)
            ' Prezzo is Decimal, so adding prices gives exact base-ten totals, unlike the Single
            ' columns above.
            Me.columnPrezzo = New Global.System.Data.DataColumn("Prezzo", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrezzo)
            Me.columnNote = New Global.System.Data.DataColumn("Note", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNote)
            Me.columnEvaso = New Global.System.Data.DataColumn("Evaso", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEvaso)
            Me.columnStampato = New Global.System.Data.DataColumn("Stampato", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStampato)
            ' DataRitiro stays DBNull unless it is set. Check for null before converting it to
            ' Date, or the conversion throws.
            Me.columnDataRitiro = New Global.System.Data.DataColumn("DataRitiro", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataRitiro)
            ' Makes ID the primary key, as Constraint1 does in TabVettoriDataTable. Since the
            ' auto-increment below hands out a different value to each new row, rows added locally
            ' do not collide with one another under this key.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, True))
            ' New parcels get temporary negative IDs until the database gives them theirs.
            Me.columnID.AutoIncrement = True
            ' Example: the first three rows added without an ID get -1, -2 and -3. AutoIncrement
            ' fills ID only when no value is supplied, so rows that arrive with an ID keep it.
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            Me.columnID.AllowDBNull = False
            ' Once a row is in the table, assigning to ID raises ReadOnlyException.
            Me.columnID.ReadOnly = True
            ' VettoreID must be set and may be at most 10 characters, the same type and limit as
            ' ID in TabVettoriDataTable.
            Me.columnVettoreID.AllowDBNull = False
            Me.columnVettoreID.MaxLength = 10
            ' DataLista, CliID, Evaso and Stampato have no DefaultValue, so it is DBNull. A row
            ' added without setting them is refused with NoNullAllowedException.
            Me.columnDataLista.AllowDBNull = False
            Me.columnCliID.AllowDBNull = False
            Me.columnEvaso.AllowDBNull = False
            Me.columnStampato.AllowDBNull = False
        End Sub

        ''' <summary>
        ''' Rows built here are PacchiListaRow instances, so the CType casts in the event overrides
        ''' below succeed for this table's rows.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PacchiListaRow(builder)
        End Function

        ''' <summary>
        ''' Lets the base class build typed row arrays for this table, such as Select results that
        ''' can be cast to PacchiListaRow().
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PacchiListaRow)
        End Function

        ''' <summary>
        ''' Same ordering as in TabVettoriDataTable: the base event first, then the typed one. If a
        ''' plain handler throws, the change is abandoned before the typed handlers run.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent PacchiListaRowChanging(Me, New PacchiListaRowChangeEvent(CType(e.Row, PacchiListaRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent PacchiListaRowChanged(Me, New PacchiListaRowChangeEvent(CType(e.Row, PacchiListaRow), e.Action))
        End Sub

        ''' <summary>
        ''' A handler that throws during PacchiListaRowDeleting makes Delete fail. By the time
        ''' PacchiListaRowDeleted runs, the row is already Deleted, so only its Original values can
        ''' be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent PacchiListaRowDeleting(Me, New PacchiListaRowChangeEvent(CType(e.Row, PacchiListaRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent PacchiListaRowDeleted(Me, New PacchiListaRowChangeEvent(CType(e.Row, PacchiListaRow), e.Action))
        End Sub

    End Class

    Partial Public Class FattureRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Friend constructor: a DataRowBuilder is supplied only by the framework, through the
        ''' table's NewRowFromBuilder, so code outside the assembly cannot create rows with New.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table in its typed form. The cast succeeds because the builder
            ' ties the row to the table that created it.
            Me.tableFatture = CType(Me.Table, FattureDataTable)
        End Sub
    End Class

    Partial Public Class TabVettoriRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Assigned once in the constructor. It keeps referring to the table that created the row
        ''' even if the row is later removed from it.
        ''' </summary>
        Private tableTabVettori As TabVettoriDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Succeeds because TabVettoriDataTable.NewRowFromBuilder is the factory that passes
            ' this builder in.
            Me.tableTabVettori = CType(Me.Table, TabVettoriDataTable)
        End Sub
    End Class

    Partial Public Class ClientiRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableClienti = CType(Me.Table, ClientiDataTable)
        End Sub
    End Class

    Partial Public Class BolleRow
        Inherits Global.System.Data.DataRow

        Private tableBolle As BolleDataTable

        ''' <summary>
        ''' Same pattern as TabVettoriRow: the table reference is typed once at construction.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBolle = CType(Me.Table, BolleDataTable)
        End Sub
    End Class

    Partial Public Class PacchiListaRow
        Inherits Global.System.Data.DataRow

        Private tablePacchiLista As PacchiListaDataTable

        ''' <summary>
        ''' Only PacchiListaDataTable.NewRowFromBuilder creates these rows, so Me.Table is a
        ''' PacchiListaDataTable and the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePacchiLista = CType(Me.Table, PacchiListaDataTable)
        End Sub
    End Class

    ''' <summary>
    ''' Handler signature for the typed Fatture row events: sender is the raising object, and e
    ''' carries the typed row and its action.
    ''' </summary>
    Public Delegate Sub FattureRowChangeEventHandler(ByVal sender As Object, ByVal e As FattureRowChangeEvent)

    ''' <summary>
    ''' Event data for Fatture rows. The row and action are set only in the constructor and exposed
    ''' read-only, so a handler cannot replace them for the handlers that run after it.
    ''' </summary>
    Public Class FattureRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As FattureRow
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' No checks are made: a Nothing row is stored as is and returned unchanged by Row.
        ''' </summary>
        Public Sub New(ByVal row As FattureRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As FattureRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Gives the DataRowAction the table reported, such as Add, Change, Delete, Commit or
        ''' Rollback.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' In TabVettoriDataTable's overrides, sender is the table itself and e holds the row cast to
    ''' TabVettoriRow.
    ''' </summary>
    Public Delegate Sub TabVettoriRowChangeEventHandler(ByVal sender As Object, ByVal e As TabVettoriRowChangeEvent)

    ''' <summary>
    ''' Carries the row and action of one change. The two private fields are written only by the
    ''' constructor.
    ''' </summary>
    Public Class TabVettoriRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As TabVettoriRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As TabVettoriRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As TabVettoriRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Matches e.Action from the DataRowChangeEventArgs that the table override received.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature for the typed Clienti row events, following the same sender and event-data pattern
    ''' as the others.
    ''' </summary>
    Public Delegate Sub ClientiRowChangeEventHandler(ByVal sender As Object, ByVal e As ClientiRowChangeEvent)

    ''' <summary>
    ''' Read-only pair of row and action for one change to a Clienti row.
    ''' </summary>
    Public Class ClientiRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ClientiRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ClientiRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ClientiRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature for typed events on Bolle rows, taking a BolleRowChangeEvent.
    ''' </summary>
    Public Delegate Sub BolleRowChangeEventHandler(ByVal sender As Object, ByVal e As BolleRowChangeEvent)

    ''' <summary>
    ''' Holds a BolleRow and its DataRowAction, both fixed at construction.
    ''' </summary>
    Public Class BolleRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As BolleRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As BolleRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As BolleRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' In PacchiListaDataTable's overrides, sender is the table and e wraps the row cast to
    ''' PacchiListaRow.
    ''' </summary>
    Public Delegate Sub PacchiListaRowChangeEventHandler(ByVal sender As Object, ByVal e As PacchiListaRowChangeEvent)

    ''' <summary>
    ''' Carries one PacchiLista row change. In the Deleted case the row is already deleted, so
    ''' handlers reading it must use the Original version.
    ''' </summary>
    Public Class PacchiListaRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As PacchiListaRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As PacchiListaRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Returns the row exactly as it was passed to the constructor. In the table overrides that
        ''' is the row that changed.
        ''' </summary>
        Public ReadOnly Property Row() As PacchiListaRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Returns the action exactly as passed to the constructor, which the overrides copy from
        ''' the base event arguments.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
