Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization

''' <summary>
''' Typed DataSet of the import module (its designer files were missing): the lookup tables
''' (TabColori, TabArtGruppi, TabMisure, TabListePrezzi, TabTipoMisure, TabArtTipi, Fornitori),
''' the article tables the import builds and saves (Modelli, ArtDetail, ArtGruppi, Prezzi,
''' ArtMagaz, ArtImage), the per-supplier mappings (ImportColori, ImportGruppi) and the in-memory
''' tables of the import wizard (ImportMisure, AImportCampi). Columns, types and keys follow the
''' adapters' mappings and parameters.
''' </summary>
<Serializable()>
Partial Public Class dsImport
    Inherits DataSet

    ' Column lists: Name:type, with s String, i Integer, b Boolean, f Single, d Double,
    ' m Decimal, y Byte, t DateTime, x Byte(). The key columns follow after "|".
    Private Const LingueDesc As String = "DescIta:s,DescDeu:s,DescEng:s,DescEsp:s,DescFra:s"

    ''' <summary>
    ''' Adds the seventeen tables in one BeginInit/EndInit block. Each table's constructor sets its
    ''' TableName, and the properties below must match it exactly. No relations are added, so each
    ''' primary key is checked only within its own table.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        BeginInit()
        DataSetName = "dsImport"
        Tables.Add(New TabColoriDataTable())
        Tables.Add(New TabArtGruppiDataTable())
        Tables.Add(New TabMisureDataTable())
        Tables.Add(New TabListePrezziDataTable())
        Tables.Add(New TabTipoMisureDataTable())
        Tables.Add(New TabArtTipiDataTable())
        Tables.Add(New FornitoriDataTable())
        Tables.Add(New ModelliDataTable())
        Tables.Add(New ArtDetailDataTable())
        Tables.Add(New ArtGruppiDataTable())
        Tables.Add(New PrezziDataTable())
        Tables.Add(New ArtMagazDataTable())
        Tables.Add(New ArtImageDataTable())
        Tables.Add(New ImportColoriDataTable())
        Tables.Add(New ImportGruppiDataTable())
        Tables.Add(New ImportMisureDataTable())
        Tables.Add(New AImportCampiDataTable())
        EndInit()
    End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' Deserializing constructor; the third argument False is the base class's
        ' schema-construction flag.
        MyBase.New(info, context, False)
    End Sub

    ''' <summary>
    ''' Looks a table up by name and casts it to the requested class. It gives Nothing if no table
    ''' has that name, and throws InvalidCastException if the table there is of another class.
    ''' TTable is limited to DataTable types.
    ''' </summary>
    Private Function T(Of TTable As DataTable)(ByVal name As String) As TTable
        Return CType(Tables(name), TTable)
    End Function

    ''' <summary>
    ''' Each property goes through T on every call and nothing is cached, so replacing a table in
    ''' Tables under the same name changes what the property returns.
    ''' </summary>
    Public ReadOnly Property TabColori As TabColoriDataTable
        Get
            Return T(Of TabColoriDataTable)("TabColori")
        End Get
    End Property
    Public ReadOnly Property TabArtGruppi As TabArtGruppiDataTable
        Get
            Return T(Of TabArtGruppiDataTable)("TabArtGruppi")
        End Get
    End Property
    Public ReadOnly Property TabMisure As TabMisureDataTable
        Get
            Return T(Of TabMisureDataTable)("TabMisure")
        End Get
    End Property
    Public ReadOnly Property TabListePrezzi As TabListePrezziDataTable
        Get
            Return T(Of TabListePrezziDataTable)("TabListePrezzi")
        End Get
    End Property
    Public ReadOnly Property TabTipoMisure As TabTipoMisureDataTable
        Get
            Return T(Of TabTipoMisureDataTable)("TabTipoMisure")
        End Get
    End Property
    Public ReadOnly Property TabArtTipi As TabArtTipiDataTable
        Get
            Return T(Of TabArtTipiDataTable)("TabArtTipi")
        End Get
    End Property
    Public ReadOnly Property Fornitori As FornitoriDataTable
        Get
            Return T(Of FornitoriDataTable)("Fornitori")
        End Get
    End Property
    Public ReadOnly Property Modelli As ModelliDataTable
        Get
            Return T(Of ModelliDataTable)("Modelli")
        End Get
    End Property
    Public ReadOnly Property ArtDetail As ArtDetailDataTable
        Get
            Return T(Of ArtDetailDataTable)("ArtDetail")
        End Get
    End Property
    Public ReadOnly Property ArtGruppi As ArtGruppiDataTable
        Get
            Return T(Of ArtGruppiDataTable)("ArtGruppi")
        End Get
    End Property
    Public ReadOnly Property Prezzi As PrezziDataTable
        Get
            Return T(Of PrezziDataTable)("Prezzi")
        End Get
    End Property
    Public ReadOnly Property ArtMagaz As ArtMagazDataTable
        Get
            Return T(Of ArtMagazDataTable)("ArtMagaz")
        End Get
    End Property
    Public ReadOnly Property ArtImage As ArtImageDataTable
        Get
            Return T(Of ArtImageDataTable)("ArtImage")
        End Get
    End Property
    Public ReadOnly Property ImportColori As ImportColoriDataTable
        Get
            Return T(Of ImportColoriDataTable)("ImportColori")
        End Get
    End Property
    Public ReadOnly Property ImportGruppi As ImportGruppiDataTable
        Get
            Return T(Of ImportGruppiDataTable)("ImportGruppi")
        End Get
    End Property
    Public ReadOnly Property ImportMisure As ImportMisureDataTable
        Get
            Return T(Of ImportMisureDataTable)("ImportMisure")
        End Get
    End Property
    Public ReadOnly Property AImportCampi As AImportCampiDataTable
        Get
            Return T(Of AImportCampiDataTable)("AImportCampi")
        End Get
    End Property

    ''' <summary>Common part of the typed tables: columns and key from a list, Count, Item and the key lookup.</summary>
    <Serializable()>
    Public MustInherit Class ImportTable(Of TRow As DataRow)
        Inherits TypedTableBase(Of TRow)

        ''' <summary>
        ''' Parses the column list. Before "|", each comma-separated Name:code pair adds a column in
        ''' list order; after "|" come the key columns. Example: "ID:i,Nome:s|ID" gives an Integer
        ''' ID and a String Nome, with ID as key. Spaces are not trimmed, so "ID:i, Nome:s" makes a
        ''' column named " Nome". A pair without ":" makes nt(1) throw IndexOutOfRangeException, and
        ''' a repeated name throws DuplicateNameException.
        ''' </summary>
        Protected Sub New(ByVal name As String, ByVal columnList As String)
            MyBase.New()
            TableName = name
            ' Only parts(0) and parts(1) are read; any text after a second "|" is ignored.
            Dim parts() As String = columnList.Split("|"c)
            For Each spec As String In parts(0).Split(","c)
                Dim nt() As String = spec.Split(":"c)
                Columns.Add(New DataColumn(nt(0), ColumnType(nt(1))))
            Next
            ' A list with no "|" leaves the table without a primary key, and Rows.Find on it then
            ' throws MissingPrimaryKeyException.
            If parts.Length > 1 Then
                Dim key As New List(Of DataColumn)
                For Each k As String In parts(1).Split(","c)
                    ' Key columns are looked up by name, so each key name must be spelled exactly
                    ' as in the column part.
                    key.Add(Columns(k))
                Next
                ' Setting PrimaryKey also makes the key columns unique together and non-null. Key
                ' order is the order after "|", and FindKey values must come in that same order.
                PrimaryKey = key.ToArray()
            End If
        End Sub

        ''' <summary>
        ''' Deserializing constructor: the base restores columns, key and rows from info without
        ''' reparsing a column list.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        ''' <summary>
        ''' Maps a one-letter code to a column type, for example "m" to Decimal and "x" to Byte().
        ''' Any other code, including "s" or a misspelt one, gives String.
        ''' </summary>
        Private Shared Function ColumnType(ByVal code As String) As Type
            Select Case code
                Case "i" : Return GetType(Integer)
                Case "b" : Return GetType(Boolean)
                Case "f" : Return GetType(Single)
                Case "d" : Return GetType(Double)
                Case "m" : Return GetType(Decimal)
                Case "y" : Return GetType(Byte)
                Case "t" : Return GetType(DateTime)
                Case "x" : Return GetType(Byte())
                Case Else : Return GetType(String)
            End Select
        End Function

        ''' <summary>
        ''' Count includes rows marked Deleted until AcceptChanges removes them.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' index runs from 0 to Count - 1, or Rows throws IndexOutOfRangeException. The cast to
        ''' TRow holds for rows built by the subclass's NewRowFromBuilder.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        ''' <summary>
        ''' Values go in key order. No match gives Nothing; a number of values different from the
        ''' key columns throws ArgumentException; a table without a key throws
        ''' MissingPrimaryKeyException. Text keys compare by the table's CaseSensitive, which is
        ''' False by default, so "ab" finds "AB".
        ''' </summary>
        Protected Function FindKey(ByVal ParamArray key() As Object) As TRow
            Return CType(Rows.Find(key), TRow)
        End Function

        ''' <summary>
        ''' Reports TRow as the row class, so each subclass's NewRowFromBuilder must create that
        ''' same class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function
    End Class

    Public Class TabColoriDataTable
        Inherits ImportTable(Of TabColoriRow)
        Public Sub New()
            ' LingueDesc supplies the five Desc columns, so the table has ID, DescIta to DescFra
            ' and the five LongDesc columns, eleven in all, keyed on ID.
            MyBase.New("TabColori", "ID:s," & LingueDesc & ",LongDescIta:s,LongDescDeu:s,LongDescEng:s,LongDescEsp:s,LongDescFra:s|ID")
        End Sub
        ''' <summary>
        ''' Returns Nothing for an ID that is not present.
        ''' </summary>
        Public Function FindByID(ByVal ID As String) As TabColoriRow
            Return FindKey(ID)
        End Function
        ''' <summary>
        ''' Lets Clone and Copy produce a TabColoriDataTable. CreateInstance runs the public
        ''' constructor, so the copy parses the same column list.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabColoriDataTable()
        End Function
        ''' <summary>
        ''' Each row this table creates is built here as a TabColoriRow, which the casts in Item and
        ''' FindKey depend on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabColoriRow(builder)
        End Function
    End Class
    Public Class TabColoriRow
        Inherits DataRow
        ''' <summary>
        ''' Friend, so rows come only from the table's builder within this assembly.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TabArtGruppiDataTable
        Inherits ImportTable(Of TabArtGruppiRow)
        Public Sub New()
            ' The three string pieces form one list, and each piece ends with a comma so names do
            ' not merge at the joins. Without the comma after VisListini:b, the pair would read
            ' "VisListini:bGrupInfoIta:s": its code would be "bGrupInfoIta", VisListini would
            ' become a String column, and GrupInfoIta would not exist. FotoIco and FotoLow are
            ' Byte(), while FotoMid and FotoHig are String. The table has 25 columns, keyed on ID.
            MyBase.New("TabArtGruppi", "ID:s,GrupIta:s,GrupDeu:s,GrupEng:s,GrupEsp:s,GrupFra:s,ProdIta:s,ProdDeu:s,ProdEng:s,ProdEsp:s,ProdFra:s," &
                       "VisInternet:b,VisPerMisure:b,FotoIco:x,FotoLow:x,FotoMid:s,FotoHig:s,InfoGruppo:s,VisVendita:b,VisListini:b," &
                       "GrupInfoIta:s,GrupInfoDeu:s,GrupInfoEng:s,GrupInfoEsp:s,GrupInfoFra:s|ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As TabArtGruppiRow
            Return FindKey(ID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabArtGruppiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabArtGruppiRow(builder)
        End Function
    End Class
    Public Class TabArtGruppiRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TabMisureDataTable
        Inherits ImportTable(Of TabMisureRow)
        Public Sub New()
            ' The Desc columns are listed here with DescDeu first. Order sets only column
            ' positions, so Columns(1) is DescDeu. Eight columns, keyed on ID.
            MyBase.New("TabMisure", "ID:s,DescDeu:s,DescEng:s,DescIta:s,DescEsp:s,DescFra:s,MisCm:s,MisInch:s|ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As TabMisureRow
            Return FindKey(ID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabMisureDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabMisureRow(builder)
        End Function
    End Class
    Public Class TabMisureRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TabListePrezziDataTable
        Inherits ImportTable(Of TabListePrezziRow)
        Public Sub New()
            ' Four columns; RealeCalcolo is the only Boolean, and ID is the key.
            MyBase.New("TabListePrezzi", "ID:s,RealeCalcolo:b,ParamCalc:s,IxsatraID:s|ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As TabListePrezziRow
            Return FindKey(ID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabListePrezziDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabListePrezziRow(builder)
        End Function
    End Class
    Public Class TabListePrezziRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TabTipoMisureDataTable
        Inherits ImportTable(Of TabTipoMisureRow)
        Public Sub New()
            ' ID, the five UM columns and Mis1 to Mis20 make 26 String columns keyed on ID.
            ' FindKey is Protected, so outside code finds rows of this table through Rows.Find.
            MyBase.New("TabTipoMisure", "ID:s,UMIta:s,UMDeu:s,UMEng:s,UMEsp:s,UMFra:s,Mis1:s,Mis2:s,Mis3:s,Mis4:s,Mis5:s,Mis6:s,Mis7:s,Mis8:s,Mis9:s,Mis10:s," &
                       "Mis11:s,Mis12:s,Mis13:s,Mis14:s,Mis15:s,Mis16:s,Mis17:s,Mis18:s,Mis19:s,Mis20:s|ID")
        End Sub
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabTipoMisureDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabTipoMisureRow(builder)
        End Function
    End Class
    Public Class TabTipoMisureRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class TabArtTipiDataTable
        Inherits ImportTable(Of TabArtTipiRow)
        Public Sub New()
            ' Eight String columns, keyed on ID.
            MyBase.New("TabArtTipi", "ID:s,CodControl:s,TipoIta:s,TipoDeu:s,TipoEng:s,TipoEsp:s,TipoFra:s,Comments:s|ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As TabArtTipiRow
            Return FindKey(ID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New TabArtTipiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TabArtTipiRow(builder)
        End Function
    End Class
    Public Class TabArtTipiRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class FornitoriDataTable
        Inherits ImportTable(Of FornitoriRow)
        Public Sub New()
            ' The eight listed columns come first: ID is an Integer key and Status a Byte. The
            ' computed SiglaRagioneSoc is added after them as the ninth column, since its
            ' expression names CliForSiglaID and RagioneSoc. For "AB" and "Name" it yields "AB -
            ' Name". Being an expression column, it cannot be set directly.
            MyBase.New("Fornitori", "ID:i,RagioneSoc:s,Cognome:s,Nome:s,Indirizzo:s,Localita:s,CliForSiglaID:s,Status:y|ID")
            ' Shown and sorted in the mapping editor (CancellaAttrib): abbreviation and name.
            Columns.Add("SiglaRagioneSoc", GetType(String), "CliForSiglaID + ' - ' + RagioneSoc")
        End Sub
        ''' <summary>
        ''' The key column is Integer, so the ID is taken as an Integer; a missing ID gives Nothing.
        ''' </summary>
        Public Function FindByID(ByVal ID As Integer) As FornitoriRow
            Return FindKey(ID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New FornitoriDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New FornitoriRow(builder)
        End Function
    End Class
    Public Class FornitoriRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ModelliDataTable
        Inherits ImportTable(Of ModelliRow)
        Public Sub New()
            ' The 27 columns mix types: Misura Double, ForID Integer, Provvigione and Sconto
            ' Single, Status Byte, VisInternet Boolean, DataCreazione DateTime, and FotoIco and
            ' FotoLow Byte(). Keyed on ID.
            MyBase.New("Modelli", "ID:s,Tipo:s,Gruppo:s," & LingueDesc & ",Misura:d,UnitaMis:s,FotoIco:x,IvaID:s,ContoID:s,ForID:i,Provvigione:f,Sconto:f," &
                       "Info:s,Proprieta:s,Status:y,VisInternet:b,FotoLow:x,DataCreazione:t,ModInfoIta:s,ModInfoDeu:s,ModInfoEng:s,ModInfoEsp:s,ModInfoFra:s|ID")
        End Sub
        Public Function FindByID(ByVal ID As String) As ModelliRow
            Return FindKey(ID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ModelliDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ModelliRow(builder)
        End Function
    End Class
    Public Class ModelliRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ArtDetailDataTable
        Inherits ImportTable(Of ArtDetailRow)
        Public Sub New()
            ' Thirteen String columns, keyed on ModID, MisID and ColID together. ("A","1","X") and
            ' ("A","2","X") are two rows, but a second ("A","1","X") is rejected.
            MyBase.New("ArtDetail", "ModID:s,MisID:s,ColID:s,MisCm:s,MisInch:s,CodControl:s,CodCompress:s,ForModID:s,ForMisID:s,Info:s," &
                       "LinkModID:s,LinkMisID:s,LinkColID:s|ModID,MisID,ColID")
        End Sub
        ''' <summary>
        ''' Arguments follow the key order ModID, MisID, ColID.
        ''' </summary>
        Public Function FindByModIDMisIDColID(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String) As ArtDetailRow
            Return FindKey(ModID, MisID, ColID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ArtDetailDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ArtDetailRow(builder)
        End Function
    End Class
    Public Class ArtDetailRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ArtGruppiDataTable
        Inherits ImportTable(Of ArtGruppiRow)
        Public Sub New()
            ' Every column is part of the key, so the same ModID, MisID and ColID may appear once
            ' per distinct Gruppo, and a row holds no other data.
            MyBase.New("ArtGruppi", "ModID:s,MisID:s,ColID:s,Gruppo:s|ModID,MisID,ColID,Gruppo")
        End Sub
        Public Function FindByModIDMisIDColIDGruppo(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String, ByVal Gruppo As String) As ArtGruppiRow
            Return FindKey(ModID, MisID, ColID, Gruppo)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ArtGruppiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ArtGruppiRow(builder)
        End Function
    End Class
    Public Class ArtGruppiRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class PrezziDataTable
        Inherits ImportTable(Of PrezziRow)
        Public Sub New()
            ' The five price columns are Decimal. The key starts with TabID, so
            ' FindByTabIDModIDMisIDColID takes it first.
            MyBase.New("Prezzi", "TabID:s,ModID:s,MisID:s,ColID:s,Prezzo:m,PrezzoA1:m,PrezzoA2:m,PrezzoBack:m,PrezzoElab:m|TabID,ModID,MisID,ColID")
        End Sub
        Public Function FindByTabIDModIDMisIDColID(ByVal TabID As String, ByVal ModID As String, ByVal MisID As String, ByVal ColID As String) As PrezziRow
            Return FindKey(TabID, ModID, MisID, ColID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New PrezziDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New PrezziRow(builder)
        End Function
    End Class
    Public Class PrezziRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ArtMagazDataTable
        Inherits ImportTable(Of ArtMagazRow)
        Public Sub New()
            ' The seven quantity columns are Single; the key adds MagID after ModID, MisID and
            ' ColID.
            MyBase.New("ArtMagaz", "ModID:s,MisID:s,ColID:s,MagID:s,QIn:f,QOut:f,QOrdCli:f,QOrdFor:f,QMin:f,QSaldo1:f,QSaldo2:f|ModID,MisID,ColID,MagID")
        End Sub
        Public Function FindByModIDMisIDColIDMagID(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String, ByVal MagID As String) As ArtMagazRow
            Return FindKey(ModID, MisID, ColID, MagID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ArtMagazDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ArtMagazRow(builder)
        End Function
    End Class
    Public Class ArtMagazRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ArtImageDataTable
        Inherits ImportTable(Of ArtImageRow)
        Public Sub New()
            ' Keyed on ModID and ColID only, so there is one row per pair. FotoIco and FotoLow are
            ' Byte(), while FotoMid and FotoHig are String.
            MyBase.New("ArtImage", "ModID:s,ColID:s,FotoIco:x,FotoLow:x,FotoMid:s,FotoHig:s|ModID,ColID")
        End Sub
        Public Function FindByModIDColID(ByVal ModID As String, ByVal ColID As String) As ArtImageRow
            Return FindKey(ModID, ColID)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ArtImageDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ArtImageRow(builder)
        End Function
    End Class
    Public Class ArtImageRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ImportColoriDataTable
        Inherits ImportTable(Of ImportColoriRow)
        Public Sub New()
            ' Keyed on ForID (Integer) and ImportColore, so the same ImportColore may appear once
            ' for each ForID. Selez is Boolean and IxsatraID Integer.
            MyBase.New("ImportColori", "ForID:i,ImportColore:s,ColID:s,ColIDDesc:s,Selez:b,IxsatraID:i|ForID,ImportColore")
        End Sub
        Public Function FindByForIDImportColore(ByVal ForID As Integer, ByVal ImportColore As String) As ImportColoriRow
            Return FindKey(ForID, ImportColore)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportColoriDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ImportColoriRow(builder)
        End Function
    End Class
    Public Class ImportColoriRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class ImportGruppiDataTable
        Inherits ImportTable(Of ImportGruppiRow)
        Public Sub New()
            ' Same key shape as ImportColori, on ForID and ImportGruppo; Ricarico is Single and
            ' Selez Boolean.
            MyBase.New("ImportGruppi", "ForID:i,ImportGruppo:s,GruppoID:s,Selez:b,Ricarico:f|ForID,ImportGruppo")
        End Sub
        Public Function FindByForIDImportGruppo(ByVal ForID As Integer, ByVal ImportGruppo As String) As ImportGruppiRow
            Return FindKey(ForID, ImportGruppo)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportGruppiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ImportGruppiRow(builder)
        End Function
    End Class
    Public Class ImportGruppiRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Sizes of the import file that are not in TabMisure, with the size they are matched to (in memory only).</summary>
    Public Class ImportMisureDataTable
        Inherits ImportTable(Of ImportMisureRow)
        Public Sub New()
            ' Keyed on ImportMisura alone. Adding the same ImportMisura text twice throws
            ' ConstraintException, and FindByImportMisura returns the single match or Nothing.
            MyBase.New("ImportMisure", "ImportMisura:s,ImpCm:s,ImpInch:s,MisID:s,MisDesc:s|ImportMisura")
        End Sub
        Public Function FindByImportMisura(ByVal ImportMisura As String) As ImportMisureRow
            Return FindKey(ImportMisura)
        End Function
        Protected Overrides Function CreateInstance() As DataTable
            Return New ImportMisureDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ImportMisureRow(builder)
        End Function
    End Class
    Public Class ImportMisureRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ''' <summary>Columns of a free import file (ImportName) and the field each is read into (FieldName), in file order (in memory only).</summary>
    Public Class AImportCampiDataTable
        Inherits ImportTable(Of AImportCampiRow)
        Public Sub New()
            ' There is no "|" part, so no primary key: duplicate rows are accepted and Rows.Find
            ' cannot be used. Rows keep the order in which they are added.
            MyBase.New("AImportCampi", "ImportName:s,FieldName:s")
        End Sub
        Protected Overrides Function CreateInstance() As DataTable
            Return New AImportCampiDataTable()
        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New AImportCampiRow(builder)
        End Function
    End Class
    Public Class AImportCampiRow
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

End Class

''' <summary>
''' Typed DataSet of the import module that the main form creates (DsImportLavori1) but never
''' fills or reads; it has no tables of its own.
''' </summary>
<Serializable()>
Partial Public Class dsImportLavori
    Inherits DataSet

    ''' <summary>
    ''' Sets only the DataSet name; no tables are added here, so Tables starts empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        DataSetName = "dsImportLavori"
    End Sub

    ''' <summary>
    ''' Deserializing constructor, with the base's schema-construction flag set to False.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)
    End Sub
End Class
