' The TableAdapters of dsOrdini (its generated code did not come with the code): the quotations and
' their lines, which the orders take over (SelOfferte) and mark as fulfilled (OrdiniForm).
Imports System.Data.SqlClient

Namespace dsOrdiniTableAdapters

    ''' <summary>
    ''' A TableAdapter over one table with an identity ID: Fill… by a condition, Update with
    ''' INSERT (refreshing the new ID), UPDATE and DELETE by ID, all values as parameters.
    ''' </summary>
    <System.ComponentModel.DesignerCategory("code"), System.ComponentModel.ToolboxItem(True)>
    Public MustInherit Class OrdTableAdapter
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' There is one adapter per instance. Its INSERT, UPDATE and DELETE commands are built once
        ''' in the constructor, while the SELECT text is replaced on every fill.
        ''' </summary>
        Private ReadOnly _adapter As New SqlDataAdapter()
        Private _connection As SqlConnection
        Private ReadOnly _select As String

        ''' <summary>
        ''' With the default True, each fill empties the table first. Setting it False lets
        ''' successive fills add to what is already loaded.
        ''' </summary>
        Public Property ClearBeforeFill As Boolean = True

        ''' <param name="tableName">the database table, also the DataTable filled</param>
        ''' <param name="selectFrom">"SELECT … FROM …" without WHERE</param>
        ''' <param name="columns">the columns written by INSERT and UPDATE (ID excluded)</param>
        ''' <param name="types">their SQL types</param>
        Protected Sub New(ByVal tableName As String, ByVal selectFrom As String, ByVal columns() As String, ByVal types() As SqlDbType)
            _select = selectFrom
            ' For table T with columns A and B, this gives INSERT INTO [T] ([A], [B]) VALUES (@A,
            ' @B); SELECT ID, A, B FROM T WHERE (ID = SCOPE_IDENTITY()). The trailing SELECT
            ' returns the row just inserted in the same batch.
            Dim ins As New SqlCommand("INSERT INTO [" & tableName & "] ([" & String.Join("], [", columns) & "]) VALUES (@" & String.Join(", @", columns) &
                                      "); SELECT ID, " & String.Join(", ", columns) & " FROM " & tableName & " WHERE (ID = SCOPE_IDENTITY())")
            ' Every listed column is written on each update, changed or not. The row is matched by
            ' ID alone, and no other original value is compared.
            Dim upd As New SqlCommand("UPDATE [" & tableName & "] SET " & String.Join(", ", columns.Select(Function(c) "[" & c & "] = @" & c)) &
                                      " WHERE ([ID] = @Original_ID)")
            ' Names and types are paired by index, so types needs at least as many entries as
            ' columns. Each parameter's source column has the same name as the database column, so
            ' the DataTable columns must carry those names.
            For i As Integer = 0 To columns.Length - 1
                ins.Parameters.Add("@" & columns(i), types(i), 0, columns(i))
                upd.Parameters.Add("@" & columns(i), types(i), 0, columns(i))
            Next
            ' The returned row's values are copied back into the DataRow, so the ID the row had
            ' before the insert is replaced by the identity the database gave it.
            ins.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord
            ' The original version lets the UPDATE still find the row when ID was changed in the
            ' DataTable.
            upd.Parameters.Add("@Original_ID", SqlDbType.Int, 0, "ID").SourceVersion = DataRowVersion.Original
            Dim del As New SqlCommand("DELETE FROM [" & tableName & "] WHERE ([ID] = @Original_ID)")
            ' The current values of a deleted row cannot be read, so the DELETE takes ID from the
            ' original version.
            del.Parameters.Add("@Original_ID", SqlDbType.Int, 0, "ID").SourceVersion = DataRowVersion.Original
            _adapter.InsertCommand = ins
            _adapter.UpdateCommand = upd
            _adapter.DeleteCommand = del
            ' The select command starts with no text; FillWhere sets it on each call.
            _adapter.SelectCommand = New SqlCommand()
            _adapter.TableMappings.Add("Table", tableName)
        End Sub

        ''' <summary>
        ''' The commands are created without a connection. This must be set before any fill or
        ''' Update, and it assigns the same connection to all four commands.
        ''' </summary>
        Friend Property Connection As SqlConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As SqlConnection)
                _connection = value
                _adapter.SelectCommand.Connection = value
                _adapter.InsertCommand.Connection = value
                _adapter.UpdateCommand.Connection = value
                _adapter.DeleteCommand.Connection = value
            End Set
        End Property

        ''' <summary>Fills the table with the rows matching where (one parameter); the open state of the connection is kept.</summary>
        Protected Function FillWhere(ByVal table As DataTable, ByVal where As String, ByVal paramName As String, ByVal value As Object) As Integer
            ' The previous WHERE is dropped on each call. The where text may end with an ORDER BY,
            ' as the FillBy… methods below do.
            _adapter.SelectCommand.CommandText = _select & " WHERE " & where
            _adapter.SelectCommand.Parameters.Clear()
            _adapter.SelectCommand.Parameters.AddWithValue(paramName, value)
            If ClearBeforeFill Then table.Clear()
            ' Fill opens a closed connection and closes it again afterwards. It returns the number
            ' of rows added.
            Return _adapter.Fill(table)
        End Function

        Public Overridable Function Update(ByVal table As DataTable) As Integer
            ' Each Added, Modified or Deleted row runs its command, and the count of rows handled
            ' is returned. An UPDATE or DELETE that affects no row raises a
            ' DBConcurrencyException.
            Return _adapter.Update(table)
        End Function

    End Class

    ''' <summary>Quotation headers (Offerte) with the customer's name.</summary>
    Public Class OfferteTableAdapter
        Inherits OrdTableAdapter

        ''' <summary>
        ''' This single list gives the SELECT columns, the INSERT and UPDATE columns and their
        ''' types. ID and RagioneSoc are read but never written, because RagioneSoc comes from the
        ''' joined Clienti.
        ''' </summary>
        Private Shared ReadOnly Cols() As String = {"Data", "Numero", "CliID", "MagID", "OrdineID", "ConsegnaData", "ConsegnaNote", "OperatoreID",
            "PagamentoID", "AgenteID", "CausaleTraspID", "VettoreID", "Porto", "Colli", "Peso", "SpedNome", "SpedInd", "SpedLoc", "SpedCap",
            "SpedProv", "SpedNaz", "SpedTel", "SpedEmail", "Preparato", "Evaso", "PoolCliID", "TestoDoc", "LayoutInsegna"}

        Public Sub New()
            ' Because of the INNER JOIN, a quotation whose CliID has no Clienti row is not loaded.
            MyBase.New("Offerte", "SELECT Offerte.ID, Offerte." & String.Join(", Offerte.", Cols) & ", Clienti.RagioneSoc FROM Offerte INNER JOIN Clienti ON Offerte.CliID = Clienti.ID",
                       Cols, Cols.Select(Function(c) SqlType(c)).ToArray())
        End Sub

        ''' <summary>
        ''' Only the listed columns get a specific type; every other column in Cols is sent as
        ''' NVarChar.
        ''' </summary>
        Private Shared Function SqlType(ByVal col As String) As SqlDbType
            Select Case col
                Case "Data", "ConsegnaData" : Return SqlDbType.DateTime
                Case "Numero", "CliID", "OrdineID", "PoolCliID" : Return SqlDbType.Int
                Case "Preparato", "Evaso" : Return SqlDbType.Bit
                Case Else : Return SqlDbType.NVarChar
            End Select
        End Function

        Public Function FillByID(ByVal table As dsOrdini.OfferteDataTable, ByVal ID As Integer) As Integer
            Return FillWhere(table, "(Offerte.ID = @ID)", "@ID", ID)
        End Function

        Public Function FillByCliID(ByVal table As dsOrdini.OfferteDataTable, ByVal CliID As Integer) As Integer
            Return FillWhere(table, "(Offerte.CliID = @CliID) ORDER BY Offerte.Data", "@CliID", CliID)
        End Function
    End Class

    ''' <summary>Quotation lines (OfferteDetail); RifID is the order that took the line over.</summary>
    Public Class OfferteDetailTableAdapter
        Inherits OrdTableAdapter

        ''' <summary>
        ''' Quantities are Real, amounts Money and Sconto SmallMoney, as SqlType below decides.
        ''' </summary>
        Private Shared ReadOnly Cols() As String = {"OffertaID", "ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol", "Quantita",
            "Prezzo", "Importo", "Note", "Sconto", "Provvigione", "QEvaso", "QPreparato", "CodControl", "IvaID", "ContoID", "RifDetailID", "RifID"}

        Public Sub New()
            ' The join with Offerte is what lets FillByCliID filter lines by the client of their
            ' quotation.
            MyBase.New("OfferteDetail", "SELECT OfferteDetail.ID, OfferteDetail." & String.Join(", OfferteDetail.", Cols) & " FROM OfferteDetail INNER JOIN Offerte ON OfferteDetail.OffertaID = Offerte.ID",
                       Cols, Cols.Select(Function(c) SqlType(c)).ToArray())
        End Sub

        Private Shared Function SqlType(ByVal col As String) As SqlDbType
            Select Case col
                Case "OffertaID", "RifDetailID", "RifID" : Return SqlDbType.Int
                Case "Quantita", "QEvaso", "QPreparato" : Return SqlDbType.Real
                Case "Prezzo", "Importo", "Provvigione" : Return SqlDbType.Money
                Case "Sconto" : Return SqlDbType.SmallMoney
                Case Else : Return SqlDbType.NVarChar
            End Select
        End Function

        Public Function FillByOffertaID(ByVal table As dsOrdini.OfferteDetailDataTable, ByVal OffertaID As Integer) As Integer
            Return FillWhere(table, "(OfferteDetail.OffertaID = @OffertaID) ORDER BY OfferteDetail.ID", "@OffertaID", OffertaID)
        End Function

        Public Function FillByCliID(ByVal table As dsOrdini.OfferteDetailDataTable, ByVal CliID As Integer) As Integer
            ' This returns the lines of all quotations of the client, ordered by line ID rather
            ' than grouped by quotation.
            Return FillWhere(table, "(Offerte.CliID = @CliID) ORDER BY OfferteDetail.ID", "@CliID", CliID)
        End Function
    End Class

End Namespace
