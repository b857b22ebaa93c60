Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

' The eight TableAdapters of dsFatture that came without their generated file: invoice lines,
' payment terms, package lists, offers and orders to invoice (with their lines) and the lines of
' the billing plans, with the SQL below.
Namespace dsFattureTableAdapters

    ''' <summary>What the adapters share: the connection the form hands over, the transaction of
    ''' AssignConnection, ClearBeforeFill, a parameterized fill and the update through the table's
    ''' insert, update and delete commands.</summary>
    <System.ComponentModel.DesignerCategory("code"), System.ComponentModel.ToolboxItem(True)>
    Public MustInherit Class TableAdapterBase
        Inherits System.ComponentModel.Component

        Private _connection As SqlConnection
        Private _transaction As SqlTransaction
        Private _adapter As SqlDataAdapter

        Public Sub New()
            ClearBeforeFill = True
        End Sub

        Public Property ClearBeforeFill As Boolean

        Friend Property Connection As SqlConnection
            Get
                If _connection Is Nothing Then
                    _connection = New SqlConnection(My.MySettings.Default.Dorribex1ConnectionString)
                End If
                Return _connection
            End Get
            Set(value As SqlConnection)
                _connection = value
                _transaction = Nothing
            End Set
        End Property

        ''' <summary>Runs the next fills and updates on this connection, inside the transaction when one is given.</summary>
        Public Sub AssignConnection(ByVal conn As SqlConnection, Optional ByVal trans As SqlTransaction = Nothing)
            Connection = conn
            _transaction = trans
        End Sub

        Private Function Command(ByVal sql As String, ByVal params() As SqlParameter) As SqlCommand
            Dim cmd As New SqlCommand(sql, Connection, _transaction)
            cmd.Parameters.AddRange(params)
            Return cmd
        End Function

        ''' <summary>Fills the table from the SQL with its parameters.</summary>
        Protected Function FillWith(ByVal dataTable As DataTable, ByVal sql As String, ByVal ParamArray params() As SqlParameter) As Integer
            If ClearBeforeFill Then dataTable.Clear()
            Using da As New SqlDataAdapter(Command(sql, params))
                Return da.Fill(dataTable)
            End Using
        End Function

        Protected Shared Function P(ByVal name As String, ByVal type As SqlDbType, ByVal value As Object) As SqlParameter
            Dim prm As New SqlParameter(name, type)
            prm.Value = If(value, DBNull.Value)
            Return prm
        End Function

        ''' <summary>A parameter that takes its value from the row's column (its original value for @Original_…).</summary>
        Protected Shared Function C(ByVal name As String, ByVal type As SqlDbType, ByVal column As String) As SqlParameter
            Dim prm As New SqlParameter(name, type, 0, column)
            If name.StartsWith("@Original_") Then prm.SourceVersion = DataRowVersion.Original
            Return prm
        End Function

        ''' <summary>The commands that save the table's rows; Nothing for a change the adapter does not save.</summary>
        Protected MustOverride Sub SetupUpdate(ByVal da As SqlDataAdapter)

        Protected Function MakeCommand(ByVal sql As String, ByVal ParamArray params() As SqlParameter) As SqlCommand
            Return Command(sql, params)
        End Function

        Private Function Adapter() As SqlDataAdapter
            _adapter = New SqlDataAdapter()
            SetupUpdate(_adapter)
            Return _adapter
        End Function

        Public Overridable Function Update(ByVal dataTable As DataTable) As Integer
            Return Adapter().Update(dataTable)
        End Function

        Public Overridable Function Update(ByVal dataRows() As DataRow) As Integer
            Return Adapter().Update(dataRows)
        End Function
    End Class

    ''' <summary>A read-only adapter: its tables are only filled.</summary>
    Public MustInherit Class FillTableAdapterBase
        Inherits TableAdapterBase
        Protected Overrides Sub SetupUpdate(ByVal da As SqlDataAdapter)
        End Sub
    End Class

    Public Class FattureDetailTableAdapter
        Inherits TableAdapterBase

        Private Const Cols As String = "FatturaID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, DescUnica, Quantita, Prezzo, Importo, Note, Sconto, Provvigione, CodControl, CodCompress, IvaID, ContoID"

        Public Function FillByFatturaID(ByVal dataTable As dsFatture.FattureDetailDataTable, ByVal FatturaID As Integer) As Integer
            Return FillWith(dataTable, "SELECT ID, " & Cols & " FROM FattureDetail WHERE (FatturaID = @FatturaID) ORDER BY ID", P("@FatturaID", SqlDbType.Int, FatturaID))
        End Function

        Private Shared Function Params() As SqlParameter()
            Return {C("@FatturaID", SqlDbType.Int, "FatturaID"), C("@ModID", SqlDbType.NVarChar, "ModID"), C("@MisID", SqlDbType.NVarChar, "MisID"),
                    C("@ColID", SqlDbType.NVarChar, "ColID"), C("@Gruppo", SqlDbType.NVarChar, "Gruppo"), C("@DescMod", SqlDbType.NVarChar, "DescMod"),
                    C("@DescMis", SqlDbType.NVarChar, "DescMis"), C("@DescCol", SqlDbType.NVarChar, "DescCol"), C("@DescUnica", SqlDbType.NVarChar, "DescUnica"),
                    C("@Quantita", SqlDbType.Real, "Quantita"), C("@Prezzo", SqlDbType.Money, "Prezzo"), C("@Importo", SqlDbType.Money, "Importo"),
                    C("@Note", SqlDbType.NVarChar, "Note"), C("@Sconto", SqlDbType.Money, "Sconto"), C("@Provvigione", SqlDbType.Money, "Provvigione"),
                    C("@CodControl", SqlDbType.NVarChar, "CodControl"), C("@CodCompress", SqlDbType.NVarChar, "CodCompress"),
                    C("@IvaID", SqlDbType.NVarChar, "IvaID"), C("@ContoID", SqlDbType.NVarChar, "ContoID")}
        End Function

        Protected Overrides Sub SetupUpdate(ByVal da As SqlDataAdapter)
            ' A new line gets its database ID back from the insert.
            da.InsertCommand = MakeCommand("INSERT INTO FattureDetail (" & Cols & ") VALUES (@" & Cols.Replace(", ", ", @") & ");" &
                                           " SELECT ID FROM FattureDetail WHERE (ID = SCOPE_IDENTITY())", Params())
            da.InsertCommand.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord
            Dim upd As New List(Of SqlParameter)(Params())
            upd.Add(C("@Original_ID", SqlDbType.Int, "ID"))
            da.UpdateCommand = MakeCommand("UPDATE FattureDetail SET " & String.Join(", ", Cols.Split(","c).Select(Function(s) s.Trim() & " = @" & s.Trim())) &
                                           " WHERE (ID = @Original_ID)", upd.ToArray())
            da.DeleteCommand = MakeCommand("DELETE FROM FattureDetail WHERE (ID = @Original_ID)", C("@Original_ID", SqlDbType.Int, "ID"))
        End Sub
    End Class

    Public Class TabPagamentiTableAdapter
        Inherits FillTableAdapterBase

        Public Function Fill(ByVal dataTable As dsFatture.TabPagamentiDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra, ScontoCond, FineMese, Bollo, Scadenze#, GiorniScad1, GiorniScad2, " &
                            "GiorniScad3, GiorniScad4, RicevutaID, Status, ImportoForfait, FE_ModalitaPagamento FROM TabPagamenti")
        End Function
    End Class

    ''' <summary>The package lists of an invoice, read to be deleted with it.</summary>
    Public Class PacchiListaTableAdapter
        Inherits TableAdapterBase

        Public Function FillByFatturaID(ByVal dataTable As dsFatture.PacchiListaDataTable, ByVal FatturaID As Integer) As Integer
            Return FillWith(dataTable, "SELECT ID, VettoreID, DataLista, CliID, FatturaID, BollaID, Peso, Lunghezza, Larghezza, Altezza, VolumeKg, Porto, Prezzo, " &
                            "Note, Evaso, Stampato, DataRitiro FROM PacchiLista WHERE (FatturaID = @FatturaID)", P("@FatturaID", SqlDbType.Int, FatturaID))
        End Function

        Protected Overrides Sub SetupUpdate(ByVal da As SqlDataAdapter)
            da.DeleteCommand = MakeCommand("DELETE FROM PacchiLista WHERE (ID = @Original_ID)", C("@Original_ID", SqlDbType.Int, "ID"))
        End Sub
    End Class

    ' The header columns of the offers and orders the invoice takes over.
    Friend Module DocSql
        Friend Const DocCols As String = "ID, Data, Numero, CliID, MagID, ConsegnaData, ConsegnaNote, OperatoreID, PagamentoID, AgenteID, CausaleTraspID, VettoreID, " &
            "Porto, Colli, Peso, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, SpedNaz, SpedTel, SpedEmail, Preparato, Evaso, PoolCliID, TestoDoc, LayoutInsegna"
        Friend Const LineCols As String = "ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Note, Sconto, Provvigione, " &
            "QEvaso, QPreparato, CodControl, IvaID, ContoID"
    End Module

    Public Class OfferteTableAdapter
        Inherits FillTableAdapterBase

        Private Const SqlSelect As String = "SELECT " & DocCols & ", OrdineID FROM Offerte WHERE (CliID = @CliID)"

        Public Function FillByCliID(ByVal dataTable As dsFatture.OfferteDataTable, ByVal CliID As Integer) As Integer
            Return FillWith(dataTable, SqlSelect & " ORDER BY Data, ID", P("@CliID", SqlDbType.Int, CliID))
        End Function

        ''' <summary>The customer's offers an invoice took over (their OrdineID is the invoice's ID).</summary>
        Public Function FillByCliIDOrdineID(ByVal dataTable As dsFatture.OfferteDataTable, ByVal CliID As Integer, ByVal OrdineID As Integer?) As Integer
            Return FillWith(dataTable, SqlSelect & " AND (OrdineID = @OrdineID) ORDER BY Data, ID", P("@CliID", SqlDbType.Int, CliID), P("@OrdineID", SqlDbType.Int, OrdineID))
        End Function
    End Class

    Public Class OfferteDetailTableAdapter
        Inherits FillTableAdapterBase

        Public Function FillByCliID(ByVal dataTable As dsFatture.OfferteDetailDataTable, ByVal CliID As Integer) As Integer
            Return FillWith(dataTable, "SELECT OfferteDetail.ID, OfferteDetail.OffertaID, " & PrefixCols("OfferteDetail", LineCols) & ", OfferteDetail.RifDetailID, OfferteDetail.RifID " &
                            "FROM OfferteDetail INNER JOIN Offerte ON OfferteDetail.OffertaID = Offerte.ID WHERE (Offerte.CliID = @CliID) ORDER BY OfferteDetail.ID",
                            P("@CliID", SqlDbType.Int, CliID))
        End Function
    End Class

    Public Class OrdiniTableAdapter
        Inherits FillTableAdapterBase

        Private Const SqlSelect As String = "SELECT " & DocCols & ", BollaID FROM Ordini WHERE (CliID = @CliID)"

        Public Function FillByCliID(ByVal dataTable As dsFatture.OrdiniDataTable, ByVal CliID As Integer) As Integer
            Return FillWith(dataTable, SqlSelect & " ORDER BY Data, ID", P("@CliID", SqlDbType.Int, CliID))
        End Function

        ''' <summary>The customer's orders an invoice took over (their BollaID is the invoice's ID).</summary>
        Public Function FillByCliIDBollaID(ByVal dataTable As dsFatture.OrdiniDataTable, ByVal CliID As Integer, ByVal BollaID As Integer?) As Integer
            Return FillWith(dataTable, SqlSelect & " AND (BollaID = @BollaID) ORDER BY Data, ID", P("@CliID", SqlDbType.Int, CliID), P("@BollaID", SqlDbType.Int, BollaID))
        End Function
    End Class

    Public Class OrdiniDetailTableAdapter
        Inherits FillTableAdapterBase

        Public Function FillByCliID(ByVal dataTable As dsFatture.OrdiniDetailDataTable, ByVal CliID As Integer) As Integer
            Return FillWith(dataTable, "SELECT OrdiniDetail.ID, OrdiniDetail.OrdineID, " & PrefixCols("OrdiniDetail", LineCols) & ", OrdiniDetail.DescUnica, OrdiniDetail.OffDetailID, OrdiniDetail.OffID " &
                            "FROM OrdiniDetail INNER JOIN Ordini ON OrdiniDetail.OrdineID = Ordini.ID WHERE (Ordini.CliID = @CliID) ORDER BY OrdiniDetail.ID",
                            P("@CliID", SqlDbType.Int, CliID))
        End Function
    End Class

    Public Class PianoFattDetailTableAdapter
        Inherits TableAdapterBase

        Private Const SqlSelect As String = "SELECT ID, CliID, ContrattoID, ModID, Quantita, Prezzo, Importo FROM PianoFattDetail"

        Public Function Fill(ByVal dataTable As dsFatture.PianoFattDetailDataTable) As Integer
            Return FillWith(dataTable, SqlSelect & " ORDER BY CliID, ContrattoID, ID")
        End Function

        Public Function FillByCliContratto(ByVal dataTable As dsFatture.PianoFattDetailDataTable, ByVal CliID As Integer, ByVal ContrattoID As String) As Integer
            Return FillWith(dataTable, SqlSelect & " WHERE (CliID = @CliID) AND (ContrattoID = @ContrattoID) ORDER BY ID",
                            P("@CliID", SqlDbType.Int, CliID), P("@ContrattoID", SqlDbType.NVarChar, ContrattoID))
        End Function

        Private Shared Function Params() As SqlParameter()
            Return {C("@CliID", SqlDbType.Int, "CliID"), C("@ContrattoID", SqlDbType.NVarChar, "ContrattoID"), C("@ModID", SqlDbType.NVarChar, "ModID"),
                    C("@Quantita", SqlDbType.Real, "Quantita"), C("@Prezzo", SqlDbType.Money, "Prezzo"), C("@Importo", SqlDbType.Money, "Importo")}
        End Function

        Protected Overrides Sub SetupUpdate(ByVal da As SqlDataAdapter)
            da.InsertCommand = MakeCommand("INSERT INTO PianoFattDetail (CliID, ContrattoID, ModID, Quantita, Prezzo, Importo) VALUES (@CliID, @ContrattoID, @ModID, @Quantita, @Prezzo, @Importo);" &
                                           " SELECT ID FROM PianoFattDetail WHERE (ID = SCOPE_IDENTITY())", Params())
            da.InsertCommand.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord
            Dim upd As New List(Of SqlParameter)(Params())
            upd.Add(C("@Original_ID", SqlDbType.Int, "ID"))
            da.UpdateCommand = MakeCommand("UPDATE PianoFattDetail SET CliID = @CliID, ContrattoID = @ContrattoID, ModID = @ModID, Quantita = @Quantita, Prezzo = @Prezzo, " &
                                           "Importo = @Importo WHERE (ID = @Original_ID)", upd.ToArray())
            da.DeleteCommand = MakeCommand("DELETE FROM PianoFattDetail WHERE (ID = @Original_ID)", C("@Original_ID", SqlDbType.Int, "ID"))
        End Sub
    End Class

    Friend Module SqlText
        ''' <summary>"A, B" with prefix "T" gives "T.A, T.B".</summary>
        Friend Function PrefixCols(ByVal table As String, ByVal cols As String) As String
            Return String.Join(", ", cols.Split(","c).Select(Function(s) table & "." & s.Trim()))
        End Function
    End Module

End Namespace
