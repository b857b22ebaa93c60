' The typed DataSet dsOrdini of the orders part (its .xsd and generated code did not come with the
' code): the 22 tables, their columns in the order the forms index them, the keys, the FindBy…
' methods and the two relations the forms use (OrdiniOrdiniDetail, FK_OfferteDetail_Offerte).
Imports System.Reflection

<System.ComponentModel.DesignerCategory("code"), System.Serializable()>
Partial Public Class dsOrdini
    Inherits DataSet

    ''' <summary>Language suffixes of the Desc…, Col…, Grup…, Prod…, Cau…, UM… columns.</summary>
    Friend Shared ReadOnly Lingue() As String = {"Ita", "Deu", "Eng", "Esp", "Fra"}

    ''' <summary>
    ''' Builds the whole schema in one pass: tables first, then the two relations, then the computed
    ''' total. The order matters: the relations reach their tables through the Ordini, OrdiniDetail,
    ''' Offerte and OfferteDetail properties, which find them by name, and the Sum expression names
    ''' the relation, so setting it before the relation exists would throw.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        DataSetName = "dsOrdini"
        ' The position of each table in Tables follows this list, with Ordini at 0 and
        ' ExportOrdiniFor at 21. Each table takes its name from the string its constructor passes
        ' to OrdTable, and the typed properties below look the tables up by that string. Adding
        ' two tables with the same name throws.
        Tables.AddRange(New DataTable() {New OrdiniDataTable(), New OrdiniDetailDataTable(), New ClientiDataTable(), New ClientiWebDataTable(),
            New OrdiniWebDataTable(), New SelOrdiniWebDataTable(), New SelArtDataTable(), New SelCliPoolDataTable(), New OfferteDataTable(),
            New OfferteDetailDataTable(), New TabArtGruppiDataTable(), New TabOperatoriDataTable(), New TabCauTraspDataTable(),
            New TabVettoriDataTable(), New TabAgentiDataTable(), New TabPagamentiDataTable(), New TabPortoDataTable(),
            New TabAttribContiDataTable(), New TabTipoMisureDataTable(), New TabCauPartiDataTable(), New TabListePrezziDataTable(),
            New ExportOrdiniForDataTable()})
        ' New orders and lines get negative IDs until saved; the insert refresh gives the order its
        ' database ID, and the constraint of the relation carries it over to the lines (cascade).
        Relations.Add(New DataRelation("OrdiniOrdiniDetail", Ordini.Columns("ID"), OrdiniDetail.Columns("OrdineID"), True))
        ' Passing True also creates a foreign key constraint on OfferteDetail.OffertaID, and both
        ' its update and delete rules default to cascade. Deleting a quotation row therefore also
        ' deletes its lines. While constraints are enforced, a line whose OffertaID matches no
        ' quotation is rejected, but a DBNull OffertaID is accepted.
        Relations.Add(New DataRelation("FK_OfferteDetail_Offerte", Offerte.Columns("ID"), OfferteDetail.Columns("OffertaID"), True))
        ' TotOfferta becomes a read-only computed column, kept up to date whenever a line's
        ' Importo changes or a line is added or removed. DBNull Importo values are skipped in the
        ' sum. For example, lines of 10.50 and 4.50 give a TotOfferta of 15.00.
        Offerte.Columns("TotOfferta").Expression = "Sum(Child(FK_OfferteDetail_Offerte).Importo)"
    End Sub

    ''' <summary>
    ''' Each typed property finds its table by the name set in that table's constructor. If the
    ''' names drifted apart, the lookup would find no table and the property would return Nothing.
    ''' </summary>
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
    Public ReadOnly Property Clienti As ClientiDataTable
        Get
            Return CType(Tables("Clienti"), ClientiDataTable)
        End Get
    End Property
    Public ReadOnly Property ClientiWeb As ClientiWebDataTable
        Get
            Return CType(Tables("ClientiWeb"), ClientiWebDataTable)
        End Get
    End Property
    Public ReadOnly Property OrdiniWeb As OrdiniWebDataTable
        Get
            Return CType(Tables("OrdiniWeb"), OrdiniWebDataTable)
        End Get
    End Property
    Public ReadOnly Property SelOrdiniWeb As SelOrdiniWebDataTable
        Get
            Return CType(Tables("SelOrdiniWeb"), SelOrdiniWebDataTable)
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
    Public ReadOnly Property TabCauTrasp As TabCauTraspDataTable
        Get
            Return CType(Tables("TabCauTrasp"), TabCauTraspDataTable)
        End Get
    End Property
    Public ReadOnly Property TabVettori As TabVettoriDataTable
        Get
            Return CType(Tables("TabVettori"), TabVettoriDataTable)
        End Get
    End Property
    Public ReadOnly Property TabAgenti As TabAgentiDataTable
        Get
            Return CType(Tables("TabAgenti"), TabAgentiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabPagamenti As TabPagamentiDataTable
        Get
            Return CType(Tables("TabPagamenti"), TabPagamentiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabPorto As TabPortoDataTable
        Get
            Return CType(Tables("TabPorto"), TabPortoDataTable)
        End Get
    End Property
    Public ReadOnly Property TabAttribConti As TabAttribContiDataTable
        Get
            Return CType(Tables("TabAttribConti"), TabAttribContiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabTipoMisure As TabTipoMisureDataTable
        Get
            Return CType(Tables("TabTipoMisure"), TabTipoMisureDataTable)
        End Get
    End Property
    Public ReadOnly Property TabCauParti As TabCauPartiDataTable
        Get
            Return CType(Tables("TabCauParti"), TabCauPartiDataTable)
        End Get
    End Property
    Public ReadOnly Property TabListePrezzi As TabListePrezziDataTable
        Get
            Return CType(Tables("TabListePrezzi"), TabListePrezziDataTable)
        End Get
    End Property
    Public ReadOnly Property ExportOrdiniFor As ExportOrdiniForDataTable
        Get
            Return CType(Tables("ExportOrdiniFor"), ExportOrdiniForDataTable)
        End Get
    End Property

    '------------------------------------------------------------------------------------------------
    ' Helpers shared by the tables of both DataSets of the part
    '------------------------------------------------------------------------------------------------

    ''' <summary>Adds columns of one type.</summary>
    Friend Shared Sub AddCols(ByVal t As DataTable, ByVal type As System.Type, ByVal ParamArray names() As String)
        ' Columns are added in the order given, so the argument order fixes their positions. A
        ' name already present in the table makes Columns.Add throw. An empty list adds nothing.
        For Each n As String In names
            t.Columns.Add(n, type)
        Next
    End Sub

    ''' <summary>Adds one string column per language, e.g. "Desc" gives DescIta … DescFra.</summary>
    Friend Shared Sub AddLangCols(ByVal t As DataTable, ByVal ParamArray prefixes() As String)
        ' Prefixes form the outer loop and languages the inner one, so the five columns of a
        ' prefix stay together. For example, ("Desc", "Col") gives DescIta, DescDeu, DescEng,
        ' DescEsp, DescFra, then ColIta through ColFra.
        For Each p As String In prefixes
            For Each l As String In Lingue
                t.Columns.Add(p & l, GetType(String))
            Next
        Next
    End Sub

    ''' <summary>Makes the named columns the primary key (they then take no nulls).</summary>
    Friend Shared Sub SetKey(ByVal t As DataTable, ByVal ParamArray names() As String)
        ' The array is sized to the number of names, so its upper bound is names.Length - 1. With
        ' no names it is empty, and assigning it clears the key. The key order is the order the
        ' values must have in Rows.Find.
        Dim cols(names.Length - 1) As DataColumn
        For i As Integer = 0 To names.Length - 1
            cols(i) = t.Columns(names(i))
        Next
        ' Setting PrimaryKey also adds a unique constraint. If the table already holds duplicate
        ' or null key values, this assignment throws.
        t.PrimaryKey = cols
    End Sub

    ''' <summary>An identity key: new rows get -1, -2, … until the database gives them their ID.</summary>
    Friend Shared Sub SetIdentity(ByVal t As DataTable)
        ' Callers add a column named "ID" before calling this method. The seed and step are both
        ' -1, so three new rows get IDs -1, -2 and -3. These values stay clear of the positive IDs
        ' read from the database.
        Dim c As DataColumn = t.Columns("ID")
        c.AutoIncrement = True
        c.AutoIncrementSeed = -1
        c.AutoIncrementStep = -1
    End Sub

    ''' <summary>The columns of a customer or supplier record (Clienti, Fornitori).</summary>
    Friend Shared Sub AddCliForCols(ByVal t As DataTable)
        ' Every table built here has the same column layout. ID is at 0, DittaID through Listino
        ' at 1–24, Sconto at 25 and Credito at 26. Adding or moving a name here shifts the
        ' positions of every later column in every table that uses this method.
        t.Columns.Add("ID", GetType(Integer))
        AddCols(t, GetType(String), "DittaID", "Piva", "RagioneSoc", "Cognome", "Nome", "Indirizzo", "Localita", "Cap", "Provincia", "Nazione",
                "Intestazione", "Lingua", "Attivita", "Telefono", "Telefono1", "NoteTel1", "Cellulare", "Cellulare1", "NoteCell1", "Fax",
                "EmailDitta", "EmailPrivato", "Website", "Listino")
        AddCols(t, GetType(Decimal), "Sconto", "Credito")
        AddCols(t, GetType(String), "CodFiscale", "Pagamento", "DichIntento", "Attributo", "Lavorazione", "BancaDesc", "BancaDom", "BancaIBAN",
                "BancaBIC", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail", "PagamentoID",
                "AgenteID", "VettoreID", "CliForSiglaID", "Libero2ID", "ContoID", "Info1", "Info2", "Info3", "Info4", "Info5", "UserName", "Password")
        ' The key is set without SetIdentity, so the ID column does not auto-increment. A new row
        ' needs an explicit non-null ID before it can be added to the table.
        t.Columns.Add("Status", GetType(Byte))
        SetKey(t, "ID")
    End Sub

    ''' <summary>
    ''' Base of the typed tables: typed rows, Count, the row by index and FindByID on an ID key.
    ''' </summary>
    Public MustInherit Class OrdTable(Of TRow As DataRow)
        Inherits TypedTableBase(Of TRow)

        ''' <summary>
        ''' The name set here is the key used by the dsOrdini properties and by Tables("…"), so it
        ''' must equal the name those properties ask for.
        ''' </summary>
        Protected Sub New(ByVal name As String)
            TableName = name
        End Sub

        ''' <summary>
        ''' DataTable uses this method to know the row class it creates, so NewRow returns a TRow
        ''' rather than a plain DataRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(TRow)
        End Function

        ''' <summary>
        ''' Every row class has only a Friend constructor that takes a DataRowBuilder. That is why
        ''' NonPublic is included in the binding flags and the builder is passed as the sole
        ''' argument. A row type without such a constructor would fail here with a
        ''' MissingMethodException each time a row is created.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic,
                                                  Nothing, New Object() {builder}, Nothing), DataRow)
        End Function

        ''' <summary>
        ''' Counts every row in the collection, including rows marked deleted that have not yet been
        ''' accepted.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows directly, so an index outside 0 to Count - 1 throws. The cast holds because
        ''' every row of the table is created by NewRowFromBuilder as a TRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Find returns Nothing when no row matches. It throws on a table with no primary key,
        ''' such as TabAttribConti or ExportOrdiniFor. On SelArt, whose key has four columns, it
        ''' throws when given a single value. Taking an Object lets the same method serve both
        ''' Integer IDs and the String IDs of the lookup tables.
        ''' </summary>
        Public Function FindByID(ByVal ID As Object) As TRow
            Return CType(Rows.Find(ID), TRow)
        End Function
    End Class

    '------------------------------------------------------------------------------------------------
    ' Rows
    '------------------------------------------------------------------------------------------------
    Public Class OrdiniRow : Inherits DataRow
        ''' <summary>
        ''' Called only through the reflection in NewRowFromBuilder; being Friend keeps code outside
        ''' the assembly from creating detached rows directly.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class OrdiniDetailRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class ClientiRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class ClientiWebRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class OrdiniWebRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class SelOrdiniWebRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class SelArtRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class OfferteRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    Public Class OfferteDetailRow : Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
    ''' <summary>The row of the lookup and other untyped tables.</summary>
    Public Class LookupRow : Inherits DataRow
        ''' <summary>
        ''' One row class serves every table built on OrdTable(Of LookupRow). Its rows carry no
        ''' typed members, so their fields are read by column name or position.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    '------------------------------------------------------------------------------------------------
    ' Tables
    '------------------------------------------------------------------------------------------------

    ''' <summary>Order headers; RagioneSoc comes from Clienti, PoolCli… are filled by the form.</summary>
    Public Class OrdiniDataTable
        Inherits OrdTable(Of OrdiniRow)
        ''' <summary>
        ''' Columns are created in order, starting with ID at 0, Data at 1, Numero at 2 and CliID at
        ''' 3. Preparato and Evaso have no default, so a new row holds DBNull until they are set.
        ''' </summary>
        Public Sub New()
            MyBase.New("Ordini")
            Columns.Add("ID", GetType(Integer))
            Columns.Add("Data", GetType(Date))
            AddCols(Me, GetType(Integer), "Numero", "CliID")
            Columns.Add("MagID", GetType(String))
            Columns.Add("BollaID", GetType(Integer))
            Columns.Add("ConsegnaData", GetType(Date))
            AddCols(Me, GetType(String), "ConsegnaNote", "OperatoreID", "PagamentoID", "AgenteID", "CausaleTraspID", "VettoreID", "Porto", "Colli",
                    "Peso", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail")
            AddCols(Me, GetType(Boolean), "Preparato", "Evaso")
            Columns.Add("PoolCliID", GetType(Integer))
            AddCols(Me, GetType(String), "TestoDoc", "LayoutInsegna", "WebShopNote", "RagioneSoc", "PoolCliDesc", "PoolCliListino")
            ' SetIdentity must follow the creation of the ID column it looks up. The key then
            ' makes ID non-null, which the negative auto-increment satisfies for every new row.
            SetIdentity(Me)
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>
    ''' Order lines. The code reads and copies them by position (CopiaRighe 15/16/20/21,
    ''' ImportaRigheDaAltriDocumenti 2…14), so the column order is fixed; QtaMagaz and ImaIdx are
    ''' the stock figure and the stock light of the form, not saved.
    ''' </summary>
    Public Class OrdiniDetailDataTable
        Inherits OrdTable(Of OrdiniDetailRow)
        ''' <summary>
        ''' Positions 0–21 line up one to one with OfferteDetail: ID, OrdineID, ModID at 2 through
        ''' Provvigione at 14, QEvaso and QPreparato at 15–16, CodControl, IvaID and ContoID at
        ''' 17–19, and OffDetailID/OffID at 20–21, which face RifDetailID/RifID. DescUnica,
        ''' OrdiniForID, QtaMagaz and ImaIdx follow at 22–25. Inserting a column before 22 here or
        ''' in OfferteDetail breaks that match.
        ''' </summary>
        Public Sub New()
            MyBase.New("OrdiniDetail")
            AddCols(Me, GetType(Integer), "ID", "OrdineID")
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol")
            Columns.Add("Quantita", GetType(Single))
            ' Importo is a plain stored column here, unlike Offerte's TotOfferta: nothing in this
            ' table computes it from Quantita and Prezzo.
            AddCols(Me, GetType(Decimal), "Prezzo", "Importo")
            Columns.Add("Note", GetType(String))
            AddCols(Me, GetType(Decimal), "Sconto", "Provvigione")
            AddCols(Me, GetType(Single), "QEvaso", "QPreparato")
            AddCols(Me, GetType(String), "CodControl", "IvaID", "ContoID")
            AddCols(Me, GetType(Integer), "OffDetailID", "OffID")
            Columns.Add("DescUnica", GetType(String))
            Columns.Add("OrdiniForID", GetType(Integer))
            Columns.Add("QtaMagaz", GetType(Single))
            Columns.Add("ImaIdx", GetType(Integer))
            SetIdentity(Me)
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class ClientiDataTable
        Inherits OrdTable(Of ClientiRow)
        Public Sub New()
            MyBase.New("Clienti")
            ' Uses the customer layout shared through AddCliForCols, so its column positions and
            ' ID key are the same as in any other table built that way.
            AddCliForCols(Me)
        End Sub
    End Class

    ''' <summary>Customers registered in the web shop, not yet (or already) taken into Clienti.</summary>
    Public Class ClientiWebDataTable
        Inherits OrdTable(Of ClientiWebRow)
        ''' <summary>
        ''' ID is a key without auto-increment, so a new row needs an explicit ID. Trasferito and
        ''' CliID have no default and start as DBNull.
        ''' </summary>
        Public Sub New()
            MyBase.New("ClientiWeb")
            Columns.Add("ID", GetType(Integer))
            AddCols(Me, GetType(String), "Piva", "RagioneSoc", "Cognome", "Nome", "Indirizzo", "Localita", "Cap", "Nazione", "Lingua", "EmailDitta",
                    "Telefono", "Fax", "Commenti")
            Columns.Add("Trasferito", GetType(Boolean))
            AddCols(Me, GetType(String), "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "CodFiscale", "PagamentoID", "AgenteID", "VettoreID",
                    "UserName", "Password", "Intestazione", "SpedNaz", "SpedTel", "SpedEmail", "CodiceSDI")
            Columns.Add("DataCreazione", GetType(Date))
            Columns.Add("EmailPEC", GetType(String))
            Columns.Add("CliID", GetType(Integer))
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>Web-shop order lines (one row per ordered article).</summary>
    Public Class OrdiniWebDataTable
        Inherits OrdTable(Of OrdiniWebRow)
        ''' <summary>
        ''' The column order differs from SelOrdiniWeb's: here PoolCliID follows Trasferito and
        ''' Importo comes last. Positions therefore do not carry across between the two tables.
        ''' </summary>
        Public Sub New()
            MyBase.New("OrdiniWeb")
            Columns.Add("ID", GetType(Integer))
            Columns.Add("Data", GetType(Date))
            AddCols(Me, GetType(Integer), "Numero", "CliID", "CliWebID")
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo")
            Columns.Add("Qord", GetType(Single))
            AddCols(Me, GetType(Decimal), "Prezzo", "Sconto")
            AddCols(Me, GetType(String), "TabID", "PagamentoID", "AgenteID", "VettoreID")
            Columns.Add("DataConsegna", GetType(Date))
            Columns.Add("OrdinatoDa", GetType(String))
            Columns.Add("Trasferito", GetType(Boolean))
            Columns.Add("PoolCliID", GetType(Integer))
            AddCols(Me, GetType(String), "NoteRiga", "NoteOrdine")
            Columns.Add("Importo", GetType(Decimal))
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>The web-shop order lines with the article texts, sizes, colours and pictures.</summary>
    Public Class SelOrdiniWebDataTable
        Inherits OrdTable(Of SelOrdiniWebRow)
        ''' <summary>
        ''' Besides the fields of the order lines, AddLangCols adds DescIta through DescFra and
        ''' ColIta through ColFra. FotoCol and FotoIco hold raw bytes as Byte() columns, and their
        ''' order is the reverse of the one in SelArt.
        ''' </summary>
        Public Sub New()
            MyBase.New("SelOrdiniWeb")
            Columns.Add("ID", GetType(Integer))
            Columns.Add("Data", GetType(Date))
            AddCols(Me, GetType(Integer), "Numero", "CliID", "CliWebID", "PoolCliID")
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo")
            Columns.Add("Qord", GetType(Single))
            AddCols(Me, GetType(Decimal), "Prezzo", "Importo", "Sconto")
            AddCols(Me, GetType(String), "TabID", "PagamentoID", "AgenteID", "VettoreID")
            Columns.Add("DataConsegna", GetType(Date))
            AddCols(Me, GetType(String), "NoteOrdine", "NoteRiga", "WebShopNote", "CodControl")
            AddLangCols(Me, "Desc", "Col")
            Columns.Add("MisCm", GetType(String))
            AddCols(Me, GetType(Byte()), "FotoCol", "FotoIco")
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>Articles of a group (or of a partial code) offered for sale.</summary>
    Public Class SelArtDataTable
        Inherits OrdTable(Of SelArtRow)
        ''' <summary>
        ''' The table has no ID column. Its key is the four article codes, which then accept no
        ''' nulls, so two rows cannot share the same ModID, MisID, ColID and Gruppo.
        ''' </summary>
        Public Sub New()
            MyBase.New("SelArt")
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo", "MisCm", "MisInch", "CodControl")
            AddLangCols(Me, "Desc", "Col")
            AddCols(Me, GetType(Byte()), "FotoIco", "FotoCol")
            ' Provvigione is a Single here, while OrdiniDetail and OfferteDetail store it as
            ' Decimal, so copying the value between them needs a conversion.
            Columns.Add("Provvigione", GetType(Single))
            SetKey(Me, "ModID", "MisID", "ColID", "Gruppo")
        End Sub

        ''' <summary>
        ''' The values must be passed in the order given to SetKey. For example, ("A1", "M", "C",
        ''' "G") looks for ModID "A1", MisID "M", ColID "C" and Gruppo "G". The method returns
        ''' Nothing when there is no such article.
        ''' </summary>
        Public Function FindByModIDMisIDColIDGruppo(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String, ByVal Gruppo As String) As SelArtRow
            Return CType(Rows.Find(New Object() {ModID, MisID, ColID, Gruppo}), SelArtRow)
        End Function
    End Class

    ''' <summary>Pool customers (Clienti whose SpedNome marks the pool they belong to).</summary>
    Public Class SelCliPoolDataTable
        Inherits OrdTable(Of LookupRow)
        ''' <summary>
        ''' A key on ID without auto-increment, so rows come with their IDs or must be given one.
        ''' </summary>
        Public Sub New()
            MyBase.New("SelCliPool")
            Columns.Add("ID", GetType(Integer))
            AddCols(Me, GetType(String), "RagioneSoc", "Listino", "SpedNome", "Indirizzo", "Localita", "Cap", "Provincia")
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>Quotations; Selez and Testata belong to the selection dialog, TotOfferta is computed.</summary>
    Public Class OfferteDataTable
        Inherits OrdTable(Of OfferteRow)
        ''' <summary>
        ''' Columns 0–28 have the same names and types as in Ordini, except that position 5 holds
        ''' OrdineID where Ordini has BollaID. After LayoutInsegna the two tables differ: here
        ''' RagioneSoc, TotOfferta, Selez and Testata follow.
        ''' </summary>
        Public Sub New()
            MyBase.New("Offerte")
            Columns.Add("ID", GetType(Integer))
            Columns.Add("Data", GetType(Date))
            AddCols(Me, GetType(Integer), "Numero", "CliID")
            Columns.Add("MagID", GetType(String))
            Columns.Add("OrdineID", GetType(Integer))
            Columns.Add("ConsegnaData", GetType(Date))
            AddCols(Me, GetType(String), "ConsegnaNote", "OperatoreID", "PagamentoID", "AgenteID", "CausaleTraspID", "VettoreID", "Porto", "Colli",
                    "Peso", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail")
            AddCols(Me, GetType(Boolean), "Preparato", "Evaso")
            Columns.Add("PoolCliID", GetType(Integer))
            AddCols(Me, GetType(String), "TestoDoc", "LayoutInsegna", "RagioneSoc")
            ' The expression on this column is set only in the dsOrdini constructor, once the
            ' relation to OfferteDetail exists. A standalone OfferteDataTable therefore keeps
            ' TotOfferta as an ordinary column.
            Columns.Add("TotOfferta", GetType(Decimal))
            ' Columns.Add returns the new column, so the default applies to it. New rows then
            ' start with False rather than DBNull, which lets a check box bind without a null
            ' case.
            Columns.Add("Selez", GetType(Boolean)).DefaultValue = False
            Columns.Add("Testata", GetType(Boolean)).DefaultValue = False
            SetIdentity(Me)
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class OfferteDetailDataTable
        Inherits OrdTable(Of OfferteDetailRow)
        ''' <summary>
        ''' Its columns 0–21 match OrdiniDetail position for position, with RifDetailID/RifID where
        ''' OrdiniDetail has OffDetailID/OffID. Changing an Importo here changes the parent
        ''' quotation's TotOfferta.
        ''' </summary>
        Public Sub New()
            MyBase.New("OfferteDetail")
            AddCols(Me, GetType(Integer), "ID", "OffertaID")
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol")
            Columns.Add("Quantita", GetType(Single))
            AddCols(Me, GetType(Decimal), "Prezzo", "Importo")
            Columns.Add("Note", GetType(String))
            AddCols(Me, GetType(Decimal), "Sconto", "Provvigione")
            AddCols(Me, GetType(Single), "QEvaso", "QPreparato")
            AddCols(Me, GetType(String), "CodControl", "IvaID", "ContoID")
            AddCols(Me, GetType(Integer), "RifDetailID", "RifID")
            SetIdentity(Me)
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabArtGruppiDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabArtGruppi")
            Columns.Add("ID", GetType(String))
            ' Gives GrupIta through GrupFra at positions 1–5, then ProdIta through ProdFra at
            ' 6–10.
            AddLangCols(Me, "Grup", "Prod")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabOperatoriDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabOperatori")
            ' Unlike the order tables, ID is a String here and has no auto-increment, so the key
            ' is whatever code the row carries.
            AddCols(Me, GetType(String), "ID", "Cognome", "Nome")
            Columns.Add("Status", GetType(Byte))
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabCauTraspDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabCauTrasp")
            Columns.Add("ID", GetType(String))
            AddLangCols(Me, "Desc")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabVettoriDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabVettori")
            ' ID and every other listed field are strings. IxsatraID, Status and ImportoForfait
            ' follow at positions 11–13.
            AddCols(Me, GetType(String), "ID", "RagioneSoc", "Indirizzo", "Localita", "Cap", "Nazione", "Piva", "Telefono", "Cellulare", "Fax", "Email")
            Columns.Add("IxsatraID", GetType(Integer))
            Columns.Add("Status", GetType(Byte))
            Columns.Add("ImportoForfait", GetType(Decimal))
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabAgentiDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabAgenti")
            ' The key is a String ID, so FindByID is called with a string code here.
            AddCols(Me, GetType(String), "ID", "Cognome", "Nome")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabPagamentiDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabPagamenti")
            Columns.Add("ID", GetType(String))
            ' One description per language, DescIta through DescFra, at positions 1–5.
            AddLangCols(Me, "Desc")
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabPortoDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabPorto")
            Columns.Add("ID", GetType(String))
            ' Same layout as TabPagamenti and TabCauTrasp: a string ID followed by the five Desc
            ' columns.
            AddLangCols(Me, "Desc")
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>Account attribution by model (M), supplier (F) or group (G); "-" is the default.</summary>
    Public Class TabAttribContiDataTable
        Inherits OrdTable(Of LookupRow)
        ''' <summary>
        ''' SetKey is never called, so the table has no primary key and accepts duplicate rows.
        ''' Calling FindByID on it throws, so rows must be found by filtering.
        ''' </summary>
        Public Sub New()
            MyBase.New("TabAttribConti")
            AddCols(Me, GetType(String), "TipoAttrib", "ContoID")
            Columns.Add("ForID", GetType(Integer))
            AddCols(Me, GetType(String), "ModID", "Gruppo")
        End Sub
    End Class

    Public Class TabTipoMisureDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            MyBase.New("TabTipoMisure")
            Columns.Add("ID", GetType(String))
            AddLangCols(Me, "UM")
            ' The concatenation gives Mis1 to Mis20 in numeric order at positions 6–25, after ID
            ' and the five UM columns.
            For i As Integer = 1 To 20
                Columns.Add("Mis" & i, GetType(String))
            Next
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabCauPartiDataTable
        Inherits OrdTable(Of LookupRow)
        ''' <summary>
        ''' IsManual and IsHidden follow CauIta through CauFra. Colonna is a Byte, so it holds
        ''' values from 0 to 255.
        ''' </summary>
        Public Sub New()
            MyBase.New("TabCauParti")
            Columns.Add("ID", GetType(String))
            AddLangCols(Me, "Cau")
            AddCols(Me, GetType(Boolean), "IsManual", "IsHidden")
            Columns.Add("Colonna", GetType(Byte))
            SetKey(Me, "ID")
        End Sub
    End Class

    Public Class TabListePrezziDataTable
        Inherits OrdTable(Of LookupRow)
        Public Sub New()
            ' Only two columns: a string ID as the key and a Boolean IsPrezziIvati that has no
            ' default.
            MyBase.New("TabListePrezzi")
            Columns.Add("ID", GetType(String))
            Columns.Add("IsPrezziIvati", GetType(Boolean))
            SetKey(Me, "ID")
        End Sub
    End Class

    ''' <summary>
    ''' The supplier-order exchange file (XML only, DataVersion "2.0"): written by the supplier-order
    ''' print, read back as a customer order by the order form.
    ''' </summary>
    Public Class ExportOrdiniForDataTable
        Inherits OrdTable(Of LookupRow)
        ''' <summary>
        ''' The table has no ID and no key, so FindByID throws on it. Its positions also differ from
        ''' OrdiniDetail's because there is no Gruppo column: DescMod is at 5 here and at 6 there,
        ''' and Quantita is at 8 here and at 9 there.
        ''' </summary>
        Public Sub New()
            MyBase.New("ExportOrdiniFor")
            Columns.Add("Data", GetType(Date))
            Columns.Add("Numero", GetType(Integer))
            AddCols(Me, GetType(String), "ModID", "MisID", "ColID", "DescMod", "DescMis", "DescCol")
            Columns.Add("Quantita", GetType(Single))
            AddCols(Me, GetType(Decimal), "Prezzo", "Importo")
            ' DataVersion is an ordinary string column with no default, so every row needs it set
            ' explicitly.
            AddCols(Me, GetType(String), "Note", "RagioneSoc", "CodControl", "DataVersion")
        End Sub
    End Class

End Class
