' The typed DataSet dsOfferte of the offers part (no .xsd/.Designer.vb came with the code): the tables,
' columns, keys, FindBy… methods and the relation that the forms and the TableAdapters use.
<System.ComponentModel.DesignerCategory("code"), System.Serializable()>
Partial Public Class dsOfferte
    Inherits DataSet

    Private _offerte As OfferteDataTable
    Private _offerteDetail As OfferteDetailDataTable
    Private _clienti As ClientiDataTable
    Private _selArt As SelArtDataTable
    Private _selCliPool As SelCliPoolDataTable
    Private _tabArtGruppi As TabArtGruppiDataTable
    Private _tabCauParti As TabCauPartiDataTable
    Private _tabPagamenti As TabPagamentiDataTable
    Private _tabPorto As TabPortoDataTable
    Private _tabVettori As TabVettoriDataTable

    ''' <summary>Lingua codes that name the language columns (Desc…, Col…, Grup…, Prod…, Cau…).</summary>
    Friend Shared ReadOnly Lingue() As String = {"Ita", "Deu", "Eng", "Esp", "Fra"}

    Public Sub New()
        MyBase.New()
        DataSetName = "dsOfferte"
        _offerte = New OfferteDataTable()
        _offerteDetail = New OfferteDetailDataTable()
        _clienti = New ClientiDataTable()
        _selArt = New SelArtDataTable()
        _selCliPool = New SelCliPoolDataTable()
        _tabArtGruppi = New TabArtGruppiDataTable()
        _tabCauParti = New TabCauPartiDataTable()
        _tabPagamenti = New TabPagamentiDataTable()
        _tabPorto = New TabPortoDataTable()
        _tabVettori = New TabVettoriDataTable()
        Tables.AddRange(New DataTable() {_offerte, _offerteDetail, _clienti, _selArt, _selCliPool, _tabArtGruppi, _tabCauParti, _tabPagamenti, _tabPorto, _tabVettori})
        ' New offers and lines get negative IDs until saved; the insert refresh gives the offer its
        ' database ID, which the constraint carries over to its lines before they are inserted.
        ' (The relation's foreign key cascades updates and deletes.)
        Relations.Add(New DataRelation("FK_OfferteDetail_Offerte", _offerte.IDColumn, _offerteDetail.OffertaIDColumn, True))
        ' The offer total is the sum of its lines.
        _offerte.TotOffertaColumn.Expression = "Sum(Child(FK_OfferteDetail_Offerte).Importo)"
    End Sub

    Public ReadOnly Property Offerte As OfferteDataTable
        Get
            Return _offerte
        End Get
    End Property
    Public ReadOnly Property OfferteDetail As OfferteDetailDataTable
        Get
            Return _offerteDetail
        End Get
    End Property
    Public ReadOnly Property Clienti As ClientiDataTable
        Get
            Return _clienti
        End Get
    End Property
    Public ReadOnly Property SelArt As SelArtDataTable
        Get
            Return _selArt
        End Get
    End Property
    Public ReadOnly Property SelCliPool As SelCliPoolDataTable
        Get
            Return _selCliPool
        End Get
    End Property
    Public ReadOnly Property TabArtGruppi As TabArtGruppiDataTable
        Get
            Return _tabArtGruppi
        End Get
    End Property
    Public ReadOnly Property TabCauParti As TabCauPartiDataTable
        Get
            Return _tabCauParti
        End Get
    End Property
    Public ReadOnly Property TabPagamenti As TabPagamentiDataTable
        Get
            Return _tabPagamenti
        End Get
    End Property
    Public ReadOnly Property TabPorto As TabPortoDataTable
        Get
            Return _tabPorto
        End Get
    End Property
    Public ReadOnly Property TabVettori As TabVettoriDataTable
        Get
            Return _tabVettori
        End Get
    End Property

    ''' <summary>Adds a column of the given type; the key columns are not nullable.</summary>
    Private Shared Function AddCol(ByVal t As DataTable, ByVal name As String, ByVal type As System.Type) As DataColumn
        Dim c As New DataColumn(name, type)
        t.Columns.Add(c)
        Return c
    End Function

    Private Shared Sub AddCols(ByVal t As DataTable, ByVal type As System.Type, ByVal ParamArray names() As String)
        For Each n As String In names
            AddCol(t, n, type)
        Next
    End Sub

    ''' <summary>Adds one string column per language code, e.g. "Desc" gives DescIta … DescFra.</summary>
    Private Shared Sub AddLangCols(ByVal t As DataTable, ByVal prefix As String)
        For Each l As String In Lingue
            AddCol(t, prefix & l, GetType(String))
        Next
    End Sub

    Private Shared Sub SetKey(ByVal t As DataTable, ByVal ParamArray names() As String)
        Dim cols(names.Length - 1) As DataColumn
        For i As Integer = 0 To names.Length - 1
            cols(i) = t.Columns(names(i))
            cols(i).AllowDBNull = False
        Next
        t.PrimaryKey = cols
    End Sub

    ''' <summary>An identity key: new rows get -1, -2, … until the database gives them their ID.</summary>
    Private Shared Sub SetIdentity(ByVal c As DataColumn)
        c.AutoIncrement = True
        c.AutoIncrementSeed = -1
        c.AutoIncrementStep = -1
    End Sub

    '------------------------------------------------------------------------------------------------
    Public Class OfferteDataTable
        Inherits TypedTableBase(Of OfferteRow)

        Public Sub New()
            TableName = "Offerte"
            SetIdentity(AddCol(Me, "ID", GetType(Integer)))
            AddCol(Me, "Data", GetType(Date))
            AddCols(Me, GetType(Integer), "Numero", "CliID")
            AddCol(Me, "MagID", GetType(String))
            AddCol(Me, "OrdineID", GetType(Integer))
            AddCol(Me, "ConsegnaData", GetType(Date))
            AddCols(Me, GetType(String), "ConsegnaNote", "OperatoreID", "PagamentoID", "AgenteID", "CausaleTraspID", "VettoreID", "Porto", "Colli", "Peso",
                    "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail")
            AddCols(Me, GetType(Boolean), "Preparato", "Evaso")
            AddCol(Me, "PoolCliID", GetType(Integer))
            AddCols(Me, GetType(String), "TestoDoc", "LayoutInsegna", "RagioneSoc", "PoolCliDesc")
            AddCol(Me, "TotOfferta", GetType(Decimal))
            SetKey(Me, "ID")
        End Sub

        Public ReadOnly Property IDColumn As DataColumn
            Get
                Return Columns("ID")
            End Get
        End Property

        Public ReadOnly Property TotOffertaColumn As DataColumn
            Get
                Return Columns("TotOfferta")
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Function FindByID(ByVal ID As Integer) As OfferteRow
            Return CType(Rows.Find(ID), OfferteRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OfferteRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OfferteRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New OfferteDataTable()
        End Function
    End Class

    Public Class OfferteRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID As Integer
            Get
                Return CInt(Me("ID"))
            End Get
            Set(value As Integer)
                Me("ID") = value
            End Set
        End Property
    End Class

    '------------------------------------------------------------------------------------------------
    ''' <summary>The column order (0 ID … 21 RifID) is the database order that the code indexes;
    ''' ImaIdx (stock light) and QtaMagaz (stock quantity) are kept on the client only.</summary>
    Public Class OfferteDetailDataTable
        Inherits TypedTableBase(Of OfferteDetailRow)

        Public Sub New()
            TableName = "OfferteDetail"
            SetIdentity(AddCol(Me, "ID", GetType(Integer)))
            AddCol(Me, "OffertaID", GetType(Integer))
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol")
            AddCol(Me, "Quantita", GetType(Single))
            AddCols(Me, GetType(Decimal), "Prezzo", "Importo")
            AddCol(Me, "Note", GetType(String))
            AddCols(Me, GetType(Decimal), "Sconto", "Provvigione")
            AddCols(Me, GetType(Single), "QEvaso", "QPreparato")
            AddCols(Me, GetType(String), "CodControl", "IvaID", "ContoID")
            AddCols(Me, GetType(Integer), "RifDetailID", "RifID")
            AddCol(Me, "ImaIdx", GetType(Integer)).DefaultValue = 0
            AddCol(Me, "QtaMagaz", GetType(Single))
            SetKey(Me, "ID")
        End Sub

        Public ReadOnly Property OffertaIDColumn As DataColumn
            Get
                Return Columns("OffertaID")
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Function FindByID(ByVal ID As Integer) As OfferteDetailRow
            Return CType(Rows.Find(ID), OfferteDetailRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OfferteDetailRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OfferteDetailRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New OfferteDetailDataTable()
        End Function
    End Class

    Public Class OfferteDetailRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property Importo As Decimal
            Get
                Return CDec(Me("Importo"))
            End Get
            Set(value As Decimal)
                Me("Importo") = value
            End Set
        End Property

        Public Property Quantita As Single
            Get
                Return CSng(Me("Quantita"))
            End Get
            Set(value As Single)
                Me("Quantita") = value
            End Set
        End Property

        Public Property CodControl As String
            Get
                Return CStr(Me("CodControl"))
            End Get
            Set(value As String)
                Me("CodControl") = value
            End Set
        End Property
    End Class

    '------------------------------------------------------------------------------------------------
    ''' <summary>Lookup tables: plain rows, found by their key.</summary>
    Public MustInherit Class LookupDataTable
        Inherits DataTable

        Protected Sub New(ByVal name As String)
            TableName = name
        End Sub

        Public Function FindByID(ByVal ID As Object) As DataRow
            Return Rows.Find(ID)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return CType(Activator.CreateInstance(Me.GetType()), DataTable)
        End Function
    End Class

    Public Class ClientiDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("Clienti")
            AddCol(Me, "ID", GetType(Integer))
            AddCols(Me, GetType(String), "RagioneSoc", "Intestazione", "Nome", "Cognome", "Indirizzo", "Cap", "Localita", "Provincia", "Nazione",
                    "Telefono", "EmailDitta", "Lingua", "Listino")
            AddCol(Me, "Sconto", GetType(Decimal))
            AddCols(Me, GetType(String), "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail",
                    "PagamentoID", "AgenteID", "VettoreID", "Porto")
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>Articles for sale: one row per model, size and colour of a group.</summary>
    Public Class SelArtDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("SelArt")
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo", "MisCm", "MisInch", "CodControl")
            AddLangCols(Me, "Desc")
            AddLangCols(Me, "Col")
            AddCols(Me, GetType(Byte()), "FotoIco", "FotoCol")
            SetKey(Me, "ModID", "MisID", "ColID", "Gruppo")
        End Sub

        Public Function FindByModIDMisIDColIDGruppo(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String, ByVal Gruppo As String) As DataRow
            Return Rows.Find(New Object() {ModID, MisID, ColID, Gruppo})
        End Function
    End Class

    ''' <summary>Pool customers (SpedNome "pool# &lt;owner ID&gt;").</summary>
    Public Class SelCliPoolDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("SelCliPool")
            AddCol(Me, "ID", GetType(Integer))
            AddCols(Me, GetType(String), "RagioneSoc", "SpedNome", "Listino")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabArtGruppiDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("TabArtGruppi")
            AddCol(Me, "ID", GetType(String))
            AddLangCols(Me, "Grup")
            AddLangCols(Me, "Prod")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabCauPartiDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("TabCauParti")
            AddCol(Me, "ID", GetType(String))
            AddLangCols(Me, "Cau")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabPagamentiDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("TabPagamenti")
            AddCol(Me, "ID", GetType(String))
            AddLangCols(Me, "Desc")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabPortoDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("TabPorto")
            AddCol(Me, "ID", GetType(String))
            AddLangCols(Me, "Desc")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabVettoriDataTable
        Inherits LookupDataTable

        Public Sub New()
            MyBase.New("TabVettori")
            AddCol(Me, "ID", GetType(String))
            SetKey(Me, "ID")
        End Sub
    End Class

End Class
