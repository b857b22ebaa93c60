' The typed DataSet dsOrdiniFor of the supplier orders (its .xsd and generated code did not come
' with the code, only the ImportColori TableAdapter): the 9 tables, their columns in the order the
' grids index them, the keys and the FindByID methods the forms use.
<System.ComponentModel.DesignerCategory("code"), System.Serializable()>
Partial Public Class dsOrdiniFor
    Inherits DataSet

    ''' <summary>
    ''' The constructor finds each table by the name its class passes to the base constructor. The
    ''' properties below look up the same strings, so a mismatched name makes the lookup and its
    ''' property return Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        DataSetName = "dsOrdiniFor"
        ' The relation added next reaches OrdiniFor and OrdiniForDetail through their properties.
        ' It therefore needs this AddRange to run first, or both lookups give Nothing and the
        ' relation cannot be built.
        Tables.AddRange(New DataTable() {New OrdiniForDataTable(), New OrdiniForDetailDataTable(), New FornitoriDataTable(), New OrdiniDetailDataTable(),
            New SelOrdFornitoriDataTable(), New ClientiDataTable(), New TabTipoMisureDataTable(), New TabColoriDataTable(), New ImportColoriDataTable()})
        ' New orders get negative IDs until saved; the insert refresh gives the order its database ID,
        ' and the constraint of the relation carries it over to the lines (cascade).
        Relations.Add(New DataRelation("OrdiniForOrdiniForDetail", OrdiniFor.Columns("ID"), OrdiniForDetail.Columns("OrdineForID"), True))
    End Sub

    ''' <summary>
    ''' Each property looks up its table by name and casts it to the nested class of the same name,
    ''' which the constructor adds once.
    ''' </summary>
    Public ReadOnly Property OrdiniFor As OrdiniForDataTable
        Get
            Return CType(Tables("OrdiniFor"), OrdiniForDataTable)
        End Get
    End Property
    Public ReadOnly Property OrdiniForDetail As OrdiniForDetailDataTable
        Get
            Return CType(Tables("OrdiniForDetail"), OrdiniForDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property Fornitori As FornitoriDataTable
        Get
            Return CType(Tables("Fornitori"), FornitoriDataTable)
        End Get
    End Property
    Public ReadOnly Property OrdiniDetail As OrdiniDetailDataTable
        Get
            Return CType(Tables("OrdiniDetail"), OrdiniDetailDataTable)
        End Get
    End Property
    Public ReadOnly Property SelOrdFornitori As SelOrdFornitoriDataTable
        Get
            Return CType(Tables("SelOrdFornitori"), SelOrdFornitoriDataTable)
        End Get
    End Property
    Public ReadOnly Property Clienti As ClientiDataTable
        Get
            Return CType(Tables("Clienti"), ClientiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabTipoMisure As TabTipoMisureDataTable
        Get
            Return CType(Tables("TabTipoMisure"), TabTipoMisureDataTable)
        End Get
    End Property
    Public ReadOnly Property TabColori As TabColoriDataTable
        Get
            Return CType(Tables("TabColori"), TabColoriDataTable)
        End Get
    End Property
    Public ReadOnly Property ImportColori As ImportColoriDataTable
        Get
            Return CType(Tables("ImportColori"), ImportColoriDataTable)
        End Get
    End Property

    ''' <summary>
    ''' Eight of the nine tables pass this class as the type argument of OrdTable; TabTipoMisure
    ''' does not. It adds no typed accessors, so its rows are read by column name or index. The
    ''' Friend constructor keeps rows from being built outside this assembly.
    ''' </summary>
    Public Class Row : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Supplier order headers; RagioneSoc is the supplier's name.</summary>
    Public Class OrdiniForDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        ''' <summary>
        ''' Columns.Add always appends. Each column added here therefore lands after whatever the
        ''' previous helper call added, and moving any call shifts the positions of the columns
        ''' after it.
        ''' </summary>
        Public Sub New()
            MyBase.New("OrdiniFor")
            Columns.Add("ID", GetType(Integer))
            Columns.Add("Data", GetType(Date))
            dsOrdini.AddCols(Me, GetType(Integer), "Numero", "ForID")
            Columns.Add("MagID", GetType(String))
            Columns.Add("ConsegnaData", GetType(Date))
            dsOrdini.AddCols(Me, GetType(String), "ConsegnaNote", "OperatoreID", "PagamentoID")
            Columns.Add("Totale", GetType(Decimal))
            dsOrdini.AddCols(Me, GetType(Boolean), "IsOrdPerCli", "Inviato", "Evaso")
            dsOrdini.AddCols(Me, GetType(String), "TestoDoc", "LayoutInsegna", "RagioneSoc")
            dsOrdini.SetIdentity(Me)
            ' ID is the parent column of the relation built in the dataset constructor, so its
            ' values must stay unique.
            dsOrdini.SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>
    ''' Supplier order lines with the customer order line each comes from; QtaMagaz and ImaIdx are
    ''' the stock figure and light of the form, not saved.
    ''' </summary>
    Public Class OrdiniForDetailDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        ''' <summary>
        ''' The relation's child column OrdineForID is Integer like the parent ID; a DataRelation
        ''' cannot be built between columns of different types.
        ''' </summary>
        Public Sub New()
            MyBase.New("OrdiniForDetail")
            dsOrdini.AddCols(Me, GetType(Integer), "ID", "OrdineForID")
            dsOrdini.AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol")
            ' Quantity and fulfilled quantity are Single, while price, amount and discount are
            ' Decimal.
            Columns.Add("Quantita", GetType(Single))
            dsOrdini.AddCols(Me, GetType(Decimal), "Prezzo", "Importo")
            Columns.Add("Note", GetType(String))
            Columns.Add("Sconto", GetType(Decimal))
            Columns.Add("QEvaso", GetType(Single))
            Columns.Add("CodControl", GetType(String))
            Columns.Add("CliID", GetType(Integer))
            dsOrdini.AddCols(Me, GetType(String), "ForModID", "ForMisID")
            Columns.Add("OrdineID", GetType(Integer))
            Columns.Add("OrdineData", GetType(Date))
            Columns.Add("DescUnica", GetType(String))
            Columns.Add("OrdineDetailID", GetType(Integer))
            Columns.Add("QtaMagaz", GetType(Single))
            ' The default makes new rows start with ImaIdx 0 instead of DBNull, so the value can
            ' be read as Integer without a null check.
            Columns.Add("ImaIdx", GetType(Integer)).DefaultValue = 0
            dsOrdini.SetIdentity(Me)
            dsOrdini.SetKey(Me, "ID")
        End Sub
    End Class

    Public Class FornitoriDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        Public Sub New()
            MyBase.New("Fornitori")
            ' The whole column set of this table comes from AddCliForCols, so changing that helper
            ' changes this table as well.
            dsOrdini.AddCliForCols(Me)
        End Sub
    End Class

    ''' <summary>The link of each customer order line to the supplier order made from it.</summary>
    Public Class OrdiniDetailDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        Public Sub New()
            MyBase.New("OrdiniDetail")
            ' Unlike OrdiniFor and OrdiniForDetail, this table gets no SetIdentity call, only a
            ' key on ID.
            dsOrdini.AddCols(Me, GetType(Integer), "ID", "OrdineID", "OrdiniForID")
            dsOrdini.SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>Open customer order lines with their article data and supplier (view SelOrdFornitori).</summary>
    Public Class SelOrdFornitoriDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        ''' <summary>
        ''' This table has no SetKey call. ID and OrdiniForID are added last, so code that reads it
        ''' by position finds them at the end, not at the front.
        ''' </summary>
        Public Sub New()
            MyBase.New("SelOrdFornitori")
            dsOrdini.AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo")
            dsOrdini.AddCols(Me, GetType(Integer), "CliID", "OrdineID")
            Columns.Add("OrdineData", GetType(Date))
            dsOrdini.AddCols(Me, GetType(Single), "Quantita", "QEvaso")
            Columns.Add("CodControl", GetType(String))
            dsOrdini.AddLangCols(Me, "Desc", "Col")
            Columns.Add("MisCm", GetType(String))
            Columns.Add("ForID", GetType(Integer))
            dsOrdini.AddCols(Me, GetType(String), "ForModID", "ForMisID")
            dsOrdini.AddCols(Me, GetType(Decimal), "Prezzo", "Importo")
            Columns.Add("Note", GetType(String))
            dsOrdini.AddCols(Me, GetType(Integer), "ID", "OrdiniForID")
        End Sub
    End Class

    Public Class ClientiDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        ''' <summary>
        ''' Only four columns are kept: ID, RagioneSoc, Piva and the Byte Status. The key is on ID.
        ''' </summary>
        Public Sub New()
            MyBase.New("Clienti")
            Columns.Add("ID", GetType(Integer))
            dsOrdini.AddCols(Me, GetType(String), "RagioneSoc", "Piva")
            Columns.Add("Status", GetType(Byte))
            dsOrdini.SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>
    ''' This table reuses the dsOrdini class unchanged, so its rows are of whatever type that class
    ''' defines, not the Row class above.
    ''' </summary>
    Public Class TabTipoMisureDataTable
        Inherits dsOrdini.TabTipoMisureDataTable
    End Class

    Public Class TabColoriDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        Public Sub New()
            MyBase.New("TabColori")
            ' The colour ID is a String, not an Integer, and it is the key set below.
            Columns.Add("ID", GetType(String))
            dsOrdini.AddLangCols(Me, "Desc", "LongDesc")
            dsOrdini.SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>The supplier's colour codes (ImportColore) mapped to the own colours (ColID).</summary>
    Public Class ImportColoriDataTable
        Inherits dsOrdini.OrdTable(Of Row)
        ''' <summary>
        ''' SetKey receives the pair ForID and ImportColore. A row is therefore identified by
        ''' supplier and supplier code together: the same code may appear under different suppliers,
        ''' and ColID may repeat.
        ''' </summary>
        Public Sub New()
            MyBase.New("ImportColori")
            Columns.Add("ForID", GetType(Integer))
            Columns.Add("ImportColore", GetType(String))
            Columns.Add("IxsatraID", GetType(Integer))
            dsOrdini.AddCols(Me, GetType(String), "ColID", "ColIDDesc")
            Columns.Add("Selez", GetType(Boolean))
            dsOrdini.SetKey(Me, "ForID", "ImportColore")
        End Sub
    End Class

End Class
