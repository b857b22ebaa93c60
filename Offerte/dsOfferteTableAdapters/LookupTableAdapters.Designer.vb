Option Strict Off
Option Explicit On

' The eight TableAdapters of dsOfferte that came without their generated file: customers, articles
' for sale, pool customers and the sales lookup tables, read with the SQL below.
Namespace dsOfferteTableAdapters

    ''' <summary>What the eight read-only adapters share: the connection the form hands over, the
    ''' transaction, ClearBeforeFill and a parameterized fill.</summary>
    <System.ComponentModel.DesignerCategory("code"), System.ComponentModel.ToolboxItem(True)>
    Public MustInherit Class LookupTableAdapterBase
        Inherits System.ComponentModel.Component

        Private _connection As System.Data.SqlClient.SqlConnection

        Public Sub New()
            ClearBeforeFill = True
        End Sub

        Public Property ClearBeforeFill As Boolean

        Friend Property Connection As System.Data.SqlClient.SqlConnection
            Get
                If _connection Is Nothing Then
                    _connection = New System.Data.SqlClient.SqlConnection(My.MySettings.Default.Dorribex1ConnectionString)
                End If
                Return _connection
            End Get
            Set(value As System.Data.SqlClient.SqlConnection)
                _connection = value
            End Set
        End Property

        ''' <summary>Fills the table from the SQL with its parameters.</summary>
        Protected Function FillWith(ByVal dataTable As DataTable, ByVal sql As String, ByVal ParamArray params() As System.Data.SqlClient.SqlParameter) As Integer
            Dim cmd As New System.Data.SqlClient.SqlCommand(sql, Connection)
            cmd.Parameters.AddRange(params)
            If ClearBeforeFill Then dataTable.Clear()
            Using da As New System.Data.SqlClient.SqlDataAdapter(cmd)
                Return da.Fill(dataTable)
            End Using
        End Function

        Protected Shared Function P(ByVal name As String, ByVal type As SqlDbType, ByVal value As Object) As System.Data.SqlClient.SqlParameter
            Dim prm As New System.Data.SqlClient.SqlParameter(name, type)
            prm.Value = If(value, DBNull.Value)
            Return prm
        End Function
    End Class

    Public Class ClientiTableAdapter
        Inherits LookupTableAdapterBase

        Private Const SqlSelect As String = "SELECT ID, RagioneSoc, Intestazione, Nome, Cognome, Indirizzo, Cap, Localita, Provincia, Nazione, Telefono, EmailDitta, " &
            "Lingua, Listino, Sconto, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, SpedNaz, SpedTel, SpedEmail, PagamentoID, AgenteID, VettoreID, Porto FROM Clienti"

        Public Function FillByID(ByVal dataTable As dsOfferte.ClientiDataTable, ByVal ID As Integer) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (ID = @ID)", P("@ID", SqlDbType.Int, ID))
        End Function
    End Class

    Public Class SelArtTableAdapter
        Inherits LookupTableAdapterBase

        ' One row per article (model, size, colour) with the model's group, descriptions and icon,
        ' the colour names and the colour's own icon.
        Private Const SqlSelect As String = "SELECT ArtDetail.ModID, ArtDetail.MisID, ArtDetail.ColID, Modelli.Gruppo, ArtDetail.MisCm, ArtDetail.MisInch, ArtDetail.CodControl, " &
            "Modelli.DescIta, Modelli.DescDeu, Modelli.DescEng, Modelli.DescEsp, Modelli.DescFra, " &
            "TabColori.DescIta AS ColIta, TabColori.DescDeu AS ColDeu, TabColori.DescEng AS ColEng, TabColori.DescEsp AS ColEsp, TabColori.DescFra AS ColFra, " &
            "Modelli.FotoIco, ArtImage.FotoIco AS FotoCol " &
            "FROM ArtDetail INNER JOIN Modelli ON ArtDetail.ModID = Modelli.ID " &
            "LEFT OUTER JOIN TabColori ON ArtDetail.ColID = TabColori.ID " &
            "LEFT OUTER JOIN ArtImage ON ArtDetail.ModID = ArtImage.ModID AND ArtDetail.ColID = ArtImage.ColID"
        Private Const SqlOrder As String = " ORDER BY ArtDetail.ModID, ArtDetail.MisID, ArtDetail.ColID"

        Public Function FillByGruppo(ByVal dataTable As dsOfferte.SelArtDataTable, ByVal Gruppo As String) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (Modelli.Gruppo = @Gruppo)" & SqlOrder, P("@Gruppo", SqlDbType.NVarChar, Gruppo))
        End Function

        Public Function FillByLikeModID(ByVal dataTable As dsOfferte.SelArtDataTable, ByVal ModID As String) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (ArtDetail.ModID LIKE @ModID)" & SqlOrder, P("@ModID", SqlDbType.NVarChar, ModID))
        End Function

        Public Function FillByModIDMisIDColID(ByVal dataTable As dsOfferte.SelArtDataTable, ByVal ModID As String, ByVal MisID As String, ByVal ColID As String) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (ArtDetail.ModID = @ModID) AND (ArtDetail.MisID = @MisID) AND (ArtDetail.ColID = @ColID)",
                            P("@ModID", SqlDbType.NVarChar, ModID), P("@MisID", SqlDbType.NVarChar, MisID), P("@ColID", SqlDbType.NVarChar, ColID))
        End Function
    End Class

    Public Class SelCliPoolTableAdapter
        Inherits LookupTableAdapterBase

        Private Const SqlSelect As String = "SELECT ID, RagioneSoc, SpedNome, Listino FROM Clienti"

        ''' <summary>The pool members: customers whose SpedNome is "pool# " followed by their pool owner's ID.</summary>
        Public Function FillByPool(ByVal dataTable As dsOfferte.SelCliPoolDataTable) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (SpedNome LIKE N'pool# %') ORDER BY RagioneSoc")
        End Function

        Public Function FillByID(ByVal dataTable As dsOfferte.SelCliPoolDataTable, ByVal ID As Integer) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (ID = @ID)", P("@ID", SqlDbType.Int, ID))
        End Function
    End Class

    Public Class TabArtGruppiTableAdapter
        Inherits LookupTableAdapterBase

        Public Function FillByVisVendita(ByVal dataTable As dsOfferte.TabArtGruppiDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdIta, ProdDeu, ProdEng, ProdEsp, ProdFra FROM TabArtGruppi WHERE (VisVendita = 1)")
        End Function
    End Class

    Public Class TabCauPartiTableAdapter
        Inherits LookupTableAdapterBase

        Public Function Fill(ByVal dataTable As dsOfferte.TabCauPartiDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, CauIta, CauDeu, CauEng, CauEsp, CauFra FROM TabCauParti")
        End Function
    End Class

    Public Class TabPagamentiTableAdapter
        Inherits LookupTableAdapterBase

        Public Function Fill(ByVal dataTable As dsOfferte.TabPagamentiDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabPagamenti")
        End Function
    End Class

    Public Class TabPortoTableAdapter
        Inherits LookupTableAdapterBase

        Public Function Fill(ByVal dataTable As dsOfferte.TabPortoDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabPorto")
        End Function
    End Class

    Public Class TabVettoriTableAdapter
        Inherits LookupTableAdapterBase

        Public Function Fill(ByVal dataTable As dsOfferte.TabVettoriDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID FROM TabVettori ORDER BY ID")
        End Function
    End Class

End Namespace
