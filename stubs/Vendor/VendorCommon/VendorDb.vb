' Stand-in helpers shared by the vendor stand-ins below (not a vendor library of its own):
' the connection string the settings name, parameterised SQL, and a grid that edits one table.
Imports System.Data.SqlClient

Namespace VendorCommon

    Friend Module VendorDb

        ''' <summary>The program's connection string, as the parts read it.</summary>
        Public Function ConnStr() As String
            Return Global.Config.Config.ReadCfg("connection")
        End Function

        Private Sub AddParams(cmd As SqlCommand, params() As Object)
            If params Is Nothing Then Return
            For i As Integer = 0 To params.Length - 2 Step 2
                Dim v As Object = params(i + 1)
                If v Is Nothing Then v = DBNull.Value
                cmd.Parameters.AddWithValue(CStr(params(i)), v)
            Next
        End Sub

        ''' <summary>Runs a query; params are name/value pairs ("@ID", 5, ...).</summary>
        Public Function FillTable(connStr As String, sql As String, ParamArray params() As Object) As DataTable
            Dim tbl As New DataTable
            Using cn As New SqlConnection(connStr), cmd As New SqlCommand(sql, cn)
                AddParams(cmd, params)
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(tbl)
                End Using
            End Using
            Return tbl
        End Function

        Public Function Scalar(connStr As String, sql As String, ParamArray params() As Object) As Object
            Using cn As New SqlConnection(connStr), cmd As New SqlCommand(sql, cn)
                AddParams(cmd, params)
                cn.Open()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Function Exec(connStr As String, sql As String, ParamArray params() As Object) As Integer
            Using cn As New SqlConnection(connStr), cmd As New SqlCommand(sql, cn)
                AddParams(cmd, params)
                cn.Open()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>
        ''' Writes the added, changed and deleted rows of tbl back to tableName, keyed on keyCols.
        ''' Columns left empty in a new row are not inserted, so an identity key or a default applies.
        ''' True when something was written.
        ''' </summary>
        Public Function SaveTable(connStr As String, tbl As DataTable, tableName As String, keyCols() As String) As Boolean
            ' A new row left empty (the grid's row for adding) is dropped, not written.
            For Each r As DataRow In tbl.Select("", "", DataViewRowState.Added)
                If r.ItemArray.All(Function(v) v Is DBNull.Value) Then tbl.Rows.Remove(r)
            Next
            Dim changes As DataTable = tbl.GetChanges()
            If changes Is Nothing Then Return False
            Using cn As New SqlConnection(connStr)
                cn.Open()
                Using tr As SqlTransaction = cn.BeginTransaction()
                    For Each r As DataRow In changes.Rows
                        Using cmd As New SqlCommand() With {.Connection = cn, .Transaction = tr}
                            Dim n As Integer = 0
                            Select Case r.RowState
                                Case DataRowState.Added
                                    Dim cols As New List(Of String), vals As New List(Of String)
                                    For Each c As DataColumn In changes.Columns
                                        If r(c) Is DBNull.Value Then Continue For
                                        n += 1
                                        cols.Add("[" & c.ColumnName & "]")
                                        vals.Add("@p" & n)
                                        cmd.Parameters.AddWithValue("@p" & n, r(c))
                                    Next
                                    cmd.CommandText = "INSERT INTO [" & tableName & "] (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & ")"
                                Case DataRowState.Modified
                                    Dim sets As New List(Of String)
                                    For Each c As DataColumn In changes.Columns
                                        n += 1
                                        sets.Add("[" & c.ColumnName & "] = @p" & n)
                                        cmd.Parameters.AddWithValue("@p" & n, r(c))
                                    Next
                                    cmd.CommandText = "UPDATE [" & tableName & "] SET " & String.Join(", ", sets) & KeyWhere(cmd, r, keyCols)
                                Case DataRowState.Deleted
                                    cmd.CommandText = "DELETE FROM [" & tableName & "]" & KeyWhere(cmd, r, keyCols)
                                Case Else
                                    Continue For
                            End Select
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                    tr.Commit()
                End Using
            End Using
            tbl.AcceptChanges()
            Return True
        End Function

        Private Function KeyWhere(cmd As SqlCommand, r As DataRow, keyCols() As String) As String
            Dim parts As New List(Of String)
            For i As Integer = 0 To keyCols.Length - 1
                parts.Add("[" & keyCols(i) & "] = @k" & i)
                cmd.Parameters.AddWithValue("@k" & i, r(keyCols(i), DataRowVersion.Original))
            Next
            Return " WHERE " & String.Join(" AND ", parts)
        End Function

        ''' <summary>The text of a cell, "" for DBNull.</summary>
        Public Function Txt(v As Object) As String
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            Return CStr(v)
        End Function

    End Module

    ''' <summary>A grid that shows and edits the rows of one table (SELECT * FROM it) and saves them back.</summary>
    Friend Class TableEditPanel
        Inherits Panel

        Public ReadOnly Grid As New DataGridView()
        Public Property TableName As String
        Public Property KeyCols As String()
        Public Property OrderBy As String = ""
        Public Table As DataTable
        Private ReadOnly Conn As String

        Public Sub New(connStr As String, tableName As String, keyCols As String(), Optional orderBy As String = "")
            Me.Conn = connStr
            Me.TableName = tableName
            Me.KeyCols = keyCols
            Me.OrderBy = orderBy
            Dock = DockStyle.Fill
            Grid.Dock = DockStyle.Fill
            Grid.AllowUserToAddRows = True
            Grid.AllowUserToDeleteRows = True
            Controls.Add(Grid)
        End Sub

        Public Sub LoadRows()
            Dim sql As String = "SELECT * FROM [" & TableName & "]"
            If OrderBy <> "" Then sql &= " ORDER BY " & OrderBy
            Table = FillTable(Conn, sql)
            Table.TableName = TableName
            Grid.DataSource = Table
        End Sub

        ''' <summary>Saves the pending edits; True when something was written.</summary>
        Public Function SaveRows() As Boolean
            If Table Is Nothing Then Return False
            Grid.EndEdit()
            If BindingContext IsNot Nothing AndAlso BindingContext(Table) IsNot Nothing Then BindingContext(Table).EndCurrentEdit()
            Return SaveTable(Conn, Table, TableName, KeyCols)
        End Function
    End Class

End Namespace
