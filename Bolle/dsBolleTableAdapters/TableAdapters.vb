' The TableAdapters of dsBolle (their generated code did not come with the code): the package lists
' of a delivery note, deleted with it, and the customer's offers a note took over.
Imports System.Data.SqlClient

Namespace dsBolleTableAdapters

    ''' <summary>The package lists (PacchiLista) of a delivery note; Update deletes the rows marked deleted.</summary>
    <System.ComponentModel.DesignerCategory("code"), System.ComponentModel.ToolboxItem(True)>
    Public Class PacchiListaTableAdapter
        Inherits System.ComponentModel.Component

        Public Property Connection As SqlConnection

        Public Function FillByBollaID(ByVal table As DataTable, ByVal BollaID As Integer) As Integer
            table.Clear()
            Using da As New SqlDataAdapter("SELECT ID, VettoreID, DataLista, CliID, FatturaID, BollaID, Peso, Lunghezza, Larghezza, Altezza, VolumeKg, " &
                                           "Porto, Prezzo, Note, Evaso, Stampato, DataRitiro FROM PacchiLista WHERE (BollaID = @BollaID)", Connection)
                da.SelectCommand.Parameters.Add("@BollaID", SqlDbType.Int).Value = BollaID
                Return da.Fill(table)
            End Using
        End Function

        Public Function Update(ByVal table As DataTable) As Integer
            Using da As New SqlDataAdapter()
                da.DeleteCommand = New SqlCommand("DELETE FROM PacchiLista WHERE (ID = @Original_ID)", Connection)
                da.DeleteCommand.Parameters.Add("@Original_ID", SqlDbType.Int, 0, "ID").SourceVersion = DataRowVersion.Original
                Return da.Update(table)
            End Using
        End Function
    End Class

    ''' <summary>The customer's offers (Offerte) with a given OrdineID, the note that took them over.</summary>
    <System.ComponentModel.DesignerCategory("code"), System.ComponentModel.ToolboxItem(True)>
    Public Class OfferteTableAdapter
        Inherits System.ComponentModel.Component

        Public Property Connection As SqlConnection

        Public Function FillByCliIDOrdineID(ByVal table As DataTable, ByVal CliID As Integer, ByVal OrdineID As Integer?) As Integer
            table.Clear()
            Using da As New SqlDataAdapter("SELECT ID, Data, Numero, CliID, MagID, OrdineID, ConsegnaData, ConsegnaNote, OperatoreID, PagamentoID, AgenteID, " &
                                           "CausaleTraspID, VettoreID, Porto, Colli, Peso, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, SpedNaz, SpedTel, " &
                                           "SpedEmail, Preparato, Evaso, PoolCliID, TestoDoc, LayoutInsegna FROM Offerte " &
                                           "WHERE (CliID = @CliID) AND (OrdineID = @OrdineID) ORDER BY Data, ID", Connection)
                da.SelectCommand.Parameters.Add("@CliID", SqlDbType.Int).Value = CliID
                da.SelectCommand.Parameters.Add("@OrdineID", SqlDbType.Int).Value = If(OrdineID.HasValue, CObj(OrdineID.Value), DBNull.Value)
                Return da.Fill(table)
            End Using
        End Function
    End Class

End Namespace
