' The typed DataSet dsBolle of the delivery notes (its .xsd and generated code did not come with the
' code): the tables the two forms and SelOrdini fill, their columns in the order the code indexes
' them, the keys, the FindBy… methods and the relations BolleBolleDetail and BollePartiCli.
' Columns a table does not name here come with its fill.

<System.ComponentModel.DesignerCategory("code"), System.Serializable()>
Partial Public Class dsBolle
    Inherits DataSet

    ''' <summary>
    ''' Header columns shared by Bolle, Ordini and Offerte, so the three tables carry the same names
    ''' for the data a note copies; each entry is Name:code, as BolleTable reads it.
    ''' </summary>
    Private Const Doc As String = "ConsegnaNote:s,OperatoreID:s,PagamentoID:s,AgenteID:s,CausaleTraspID:s,VettoreID:s,Porto:s,Colli:s,Peso:s," &
        "SpedNome:s,SpedInd:s,SpedLoc:s,SpedCap:s,SpedProv:s,SpedNaz:s,SpedTel:s,SpedEmail:s,Preparato:b,Evaso:b,PoolCliID:i,TestoDoc:s,LayoutInsegna:s"
    ''' <summary>
    ''' Line columns shared by BolleDetail, OrdiniDetail and OfferteDetail.
    ''' </summary>
    Private Const Lines As String = "ModID:s,MisID:s,ColID:s,Gruppo:s,DescMod:s,DescMis:s,DescCol:s,Quantita:f,Prezzo:m,Importo:m,Note:s,Sconto:m,Provvigione:m," &
        "QEvaso:f,QPreparato:f,CodControl:s,IvaID:s,ContoID:s"
    ''' <summary>
    ''' Five description columns shared by TabCauTrasp, TabPagamenti, TabPorto and SelArt.
    ''' </summary>
    Private Const Desc As String = "DescIta:s,DescDeu:s,DescEng:s,DescEsp:s,DescFra:s"

    ''' <summary>
    ''' All tables are added before the defaults and relations below, which look them up through the
    ''' properties.
    ''' </summary>
    Public Sub New()
        DataSetName = "dsBolle"
        ' New notes and lines get negative IDs until saved; the insert refresh gives the note its
        ' database ID, and the relations carry it over to its lines and ledger rows (cascade).
        Add(New BolleTable("Bolle", "ID:i,Data:d,Numero:i,CliID:i,MagID:s,FatturaID:i,Fattura:s,CauPartiID:s,ConsegnaData:d," & Doc &
                           ",RagioneSoc:s,PoolCliDesc:s,PoolCliListino:s", True, "ID"))
        ' Of all the tables, only Bolle, BolleDetail, PartiCli and Archivio pass identity True;
        ' the others keep the IDs read from the database.
        Add(New BolleTable("BolleDetail", "ID:i,BollaID:i," & Lines & ",OrdDetailID:i,OrdID:i,DescUnica:s", True, "ID"))
        Add(New BolleTable("PartiCli", "ID:i,Data:d,CliForID:i,CauID:s,DocID:i,DocNumero:i,DocDesc:s,RifDesc:s,Importo1:m,Importo2:m,Importo3:m," &
                           "IsManual:b,IsHidden:b,IsClosed:b,RifPag:i", True, "ID"))
        Add(New BolleTable("Archivio", "ID:i,DataOperaz:d,DataDoc:d,NumDoc:i,CliID:i,ModID:s,MisID:s,ColID:s,DescMod:s,DescMis:s,DescCol:s,Quantita:f," &
                           "Prezzo:m,Importo:m,Note:s,CodControl:s,Gruppo:s,TabID:s,CauPartiID:s,Sconto:m,PoolCliID:i,DescUnica:s", True, "ID"))
        Add(New BolleTable("Clienti", "ID:i,RagioneSoc:s,Localita:s,Telefono:s,Lingua:s,Listino:s,Nazione:s,Sconto:m", False, "ID"))
        Add(New BolleTable("SelCliPool", "ID:i,RagioneSoc:s,Indirizzo:s,Localita:s,Cap:s,Provincia:s,SpedNome:s,Listino:s", False, "ID"))
        Add(New SelArtDataTable())
        Add(New BolleTable("Ordini", "ID:i,Data:d,Numero:i,CliID:i,MagID:s,BollaID:i,ConsegnaData:d," & Doc & ",Selez:b,Testata:b", False, "ID"))
        Add(New BolleTable("OrdiniDetail", "ID:i,OrdineID:i," & Lines, False, "ID"))
        Add(New BolleTable("Offerte", "ID:i,Data:d,Numero:i,CliID:i,MagID:s,OrdineID:i,ConsegnaData:d," & Doc & ",Selez:b,Testata:b", False, "ID"))
        Add(New BolleTable("OfferteDetail", "ID:i,OffertaID:i," & Lines, False, "ID"))
        Add(New BolleTable("PacchiLista", "ID:i,VettoreID:s,DataLista:d,CliID:i,FatturaID:i,BollaID:i", False, "ID"))
        Add(New BolleTable("TabCauParti", "ID:s,CauIta:s,CauDeu:s,CauEng:s,CauEsp:s,CauFra:s,IsManual:b,IsHidden:b", False, "ID"))
        Add(New BolleTable("TabArtGruppi", "ID:s,GrupIta:s,GrupDeu:s,GrupEng:s,GrupEsp:s,GrupFra:s,ProdIta:s,ProdDeu:s,ProdEng:s,ProdEsp:s,ProdFra:s", False, "ID"))
        Add(New BolleTable("TabOperatori", "ID:s,Cognome:s,Nome:s", False, "ID"))
        Add(New BolleTable("TabCauTrasp", "ID:s," & Desc, False, "ID"))
        Add(New BolleTable("TabVettori", "ID:s,RagioneSoc:s,Indirizzo:s,Cap:s,Localita:s", False, "ID"))
        Add(New BolleTable("TabAgenti", "ID:s,Cognome:s,Nome:s", False, "ID"))
        Add(New BolleTable("TabPagamenti", "ID:s," & Desc, False, "ID"))
        Add(New BolleTable("TabPorto", "ID:s," & Desc, False, "ID"))
        Add(New BolleTable("TabListePrezzi", "ID:s", False, "ID"))
        ' TabAttribConti is given no key columns, so it has no primary key, and neither Rows.Find
        ' nor FindByID can be used on it.
        Add(New BolleTable("TabAttribConti", "TipoAttrib:s,ContoID:s,ForID:i,ModID:s,Gruppo:s", False))
        Add(New BolleTable("TabTipoMisure", "ID:s", False, "ID"))
        ' Selez and Testata default to False, so rows that a fill creates without these columns
        ' read False and not DBNull in SelOrdini's CBool checks.
        For Each t As String In New String() {"Selez", "Testata"}
            Ordini.Columns(t).DefaultValue = False
            Offerte.Columns(t).DefaultValue = False
        Next
        ' With constraints created, the relation adds a foreign key whose update and delete rules
        ' cascade by default. When a note's ID changes from -3 to its database ID, each line with
        ' BollaID -3 takes the new ID, and deleting a note deletes its lines. While constraints
        ' are enforced, a line whose BollaID matches no note cannot be added.
        Relations.Add(New DataRelation("BolleBolleDetail", Bolle.Columns("ID"), BolleDetail.Columns("BollaID"), True))
        ' Ledger rows are tied by DocID in the same way, so they follow a note's new ID and are
        ' deleted with it.
        Relations.Add(New DataRelation("BollePartiCli", Bolle.Columns("ID"), PartiCli.Columns("DocID"), True))
    End Sub

    Private Sub Add(ByVal t As DataTable)
        Tables.Add(t)
    End Sub

    ''' <summary>
    ''' Every table added in the constructor is a BolleTable or derives from it, so the cast holds
    ''' for each name the properties use.
    ''' </summary>
    Private Function T(ByVal name As String) As BolleTable
        Return CType(Tables(name), BolleTable)
    End Function

    ''' <summary>
    ''' Each property looks its table up by name on every call and returns whatever table Tables
    ''' holds under that name.
    ''' </summary>
    Public ReadOnly Property Bolle As BolleTable
        Get
            Return T("Bolle")
        End Get
    End Property
    Public ReadOnly Property BolleDetail As BolleTable
        Get
            Return T("BolleDetail")
        End Get
    End Property
    Public ReadOnly Property PartiCli As BolleTable
        Get
            Return T("PartiCli")
        End Get
    End Property
    Public ReadOnly Property Archivio As BolleTable
        Get
            Return T("Archivio")
        End Get
    End Property
    Public ReadOnly Property Clienti As BolleTable
        Get
            Return T("Clienti")
        End Get
    End Property
    Public ReadOnly Property SelCliPool As BolleTable
        Get
            Return T("SelCliPool")
        End Get
    End Property
    Public ReadOnly Property SelArt As SelArtDataTable
        Get
            Return CType(Tables("SelArt"), SelArtDataTable)
        End Get
    End Property
    Public ReadOnly Property Ordini As BolleTable
        Get
            Return T("Ordini")
        End Get
    End Property
    Public ReadOnly Property OrdiniDetail As BolleTable
        Get
            Return T("OrdiniDetail")
        End Get
    End Property
    Public ReadOnly Property Offerte As BolleTable
        Get
            Return T("Offerte")
        End Get
    End Property
    Public ReadOnly Property OfferteDetail As BolleTable
        Get
            Return T("OfferteDetail")
        End Get
    End Property
    Public ReadOnly Property PacchiLista As BolleTable
        Get
            Return T("PacchiLista")
        End Get
    End Property
    Public ReadOnly Property TabCauParti As BolleTable
        Get
            Return T("TabCauParti")
        End Get
    End Property
    Public ReadOnly Property TabArtGruppi As BolleTable
        Get
            Return T("TabArtGruppi")
        End Get
    End Property
    Public ReadOnly Property TabOperatori As BolleTable
        Get
            Return T("TabOperatori")
        End Get
    End Property
    Public ReadOnly Property TabCauTrasp As BolleTable
        Get
            Return T("TabCauTrasp")
        End Get
    End Property
    Public ReadOnly Property TabVettori As BolleTable
        Get
            Return T("TabVettori")
        End Get
    End Property
    Public ReadOnly Property TabAgenti As BolleTable
        Get
            Return T("TabAgenti")
        End Get
    End Property
    Public ReadOnly Property TabPagamenti As BolleTable
        Get
            Return T("TabPagamenti")
        End Get
    End Property
    Public ReadOnly Property TabPorto As BolleTable
        Get
            Return T("TabPorto")
        End Get
    End Property
    Public ReadOnly Property TabListePrezzi As BolleTable
        Get
            Return T("TabListePrezzi")
        End Get
    End Property
    Public ReadOnly Property TabAttribConti As BolleTable
        Get
            Return T("TabAttribConti")
        End Get
    End Property
    Public ReadOnly Property TabTipoMisure As BolleTable
        Get
            Return T("TabTipoMisure")
        End Get
    End Property

    ''' <summary>
    ''' A table of the DataSet: columns from a spec "Name:type,…" (i Integer, s String, d Date,
    ''' b Boolean, m Decimal, f Single, y Byte()), the key, Count and FindByID.
    ''' </summary>
    Public Class BolleTable
        Inherits DataTable

        ''' <summary>For Clone.</summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The spec "ID:i,Data:d,Fattura:s" gives an Integer ID, a Date Data and a String Fattura.
        ''' Each entry needs a colon, a code ColType does not list gives a String column, and
        ''' nothing is trimmed, so a space becomes part of a name or code.
        ''' </summary>
        Friend Sub New(ByVal name As String, ByVal spec As String, ByVal identity As Boolean, ByVal ParamArray key() As String)
            MyBase.New(name)
            For Each c As String In spec.Split(","c)
                Dim p() As String = c.Split(":"c)
                Columns.Add(p(0), ColType(p(1)))
            Next
            ' Key names must be columns of the spec; several names, as with SelArt, give a
            ' composite key.
            If key.Length > 0 Then PrimaryKey = key.Select(Function(k) Columns(k)).ToArray()
            ' Identity needs a column named ID; new rows then get -1, -2, -3 and so on, counting
            ' down from below zero.
            If identity Then
                With Columns("ID")
                    .AutoIncrement = True
                    .AutoIncrementSeed = -1
                    .AutoIncrementStep = -1
                End With
            End If
        End Sub

        Private Shared Function ColType(ByVal code As String) As System.Type
            Select Case code
                Case "i" : Return GetType(Integer)
                Case "d" : Return GetType(Date)
                Case "b" : Return GetType(Boolean)
                Case "m" : Return GetType(Decimal)
                Case "f" : Return GetType(Single)
                Case "y" : Return GetType(Byte())
                Case Else : Return GetType(String)
            End Select
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Rows.Find returns Nothing when no row matches; it needs a primary key of a single
        ''' column, so it does not suit TabAttribConti or SelArt.
        ''' </summary>
        Public Function FindByID(ByVal ID As Object) As DataRow
            Return Rows.Find(ID)
        End Function
    End Class

    ''' <summary>The articles offered for sale, keyed by model, size, colour and group.</summary>
    Public Class SelArtDataTable
        Inherits BolleTable

        Public Sub New()
            ' SelArt has no identity column; its rows are told apart by the four-part key.
            MyBase.New("SelArt", "ModID:s,MisID:s,ColID:s,Gruppo:s,MisCm:s,MisInch:s,CodControl:s," & Desc &
                       ",ColIta:s,ColDeu:s,ColEng:s,ColEsp:s,ColFra:s,FotoIco:y,FotoCol:y", False, "ModID", "MisID", "ColID", "Gruppo")
        End Sub

        ''' <summary>
        ''' The values must follow the key order set in the constructor (ModID, MisID, ColID,
        ''' Gruppo); Nothing is returned when no article matches.
        ''' </summary>
        Public Function FindByModIDMisIDColIDGruppo(ByVal ModID As String, ByVal MisID As String, ByVal ColID As String, ByVal Gruppo As String) As DataRow
            Return Rows.Find(New Object() {ModID, MisID, ColID, Gruppo})
        End Function
    End Class

End Class
