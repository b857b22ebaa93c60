' Stand-in for the vendor's class Config.Control: the program-wide settings kept in the database
' table Control (VarName, VarValue), shared by all workstations. The prefix of a name tells its type:
' "Bool…" reads as Boolean, "Int…" as Integer, any other as String; a name not in the table reads
' as Nothing (the callers test "Is Nothing" for a setting never stored and take their default).
Imports System.Data.SqlClient
Imports System.Globalization

Namespace Config

    Public Class Control

        ''' <summary>Names of Control settings that the parts read by member.</summary>
        Public NotInheritable Class CtlVarNames
            Private Sub New()
            End Sub
            Public Const BoolIsDistributor As String = "BoolIsDistributor"
            Public Const Int32DistributorID As String = "Int32DistributorID"
            Public Const BoolQryPoolCliSenzaDistributor As String = "BoolQryPoolCliSenzaDistributor"
            Public Const BoolPdfEmailActive As String = "BoolPdfEmailActive"
            Public Const StrPdfRootDirectory As String = "StrPdfRootDirectory"
            Public Const StrInsegnaLayoutCombinaz As String = "StrInsegnaLayoutCombinaz"
        End Class

        Private ReadOnly connectionString As String

        ''' <summary>Works on the database of the settings item "connection".</summary>
        Public Sub New()
            Me.New(Cfg.ReadCfg("connection"))
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.connectionString = connectionString
        End Sub

        ''' <summary>The value of a setting, typed by the prefix of its name (see the top of this file).</summary>
        Public Function CtlRead(ByVal varName As String) As Object
            Dim stored As Object
            Using conn As New SqlConnection(connectionString)
                Using cmd As New SqlCommand("SELECT VarValue FROM Control WHERE VarName = @VarName", conn)
                    cmd.Parameters.Add("@VarName", SqlDbType.NVarChar, 100).Value = varName
                    conn.Open()
                    stored = cmd.ExecuteScalar()
                End Using
            End Using
            If stored Is Nothing Then Return Nothing
            Dim text As String = If(stored Is Nothing OrElse stored Is DBNull.Value, "", CStr(stored)).Trim()
            If varName.StartsWith("Bool", StringComparison.Ordinal) Then
                Return text = "1" OrElse String.Equals(text, "True", StringComparison.OrdinalIgnoreCase)
            ElseIf varName.StartsWith("Int", StringComparison.Ordinal) Then
                Dim n As Integer
                Integer.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, n)
                Return n
            End If
            Return If(stored Is Nothing OrElse stored Is DBNull.Value, "", CStr(stored))
        End Function

        ''' <summary>Stores a setting (added when missing). False when the database refused it.</summary>
        Public Function CtlUpdate(ByVal varName As String, ByVal value As Object) As Boolean
            Dim text As String
            If value Is Nothing OrElse value Is DBNull.Value Then
                text = ""
            ElseIf TypeOf value Is Boolean Then
                text = If(CBool(value), "True", "False")
            ElseIf TypeOf value Is IFormattable Then
                text = DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.InvariantCulture)
            Else
                text = value.ToString()
            End If
            Try
                Using conn As New SqlConnection(connectionString)
                    conn.Open()
                    Using upd As New SqlCommand("UPDATE Control SET VarValue = @VarValue WHERE VarName = @VarName", conn)
                        upd.Parameters.Add("@VarName", SqlDbType.NVarChar, 100).Value = varName
                        upd.Parameters.Add("@VarValue", SqlDbType.NVarChar, -1).Value = text
                        If upd.ExecuteNonQuery() > 0 Then Return True
                    End Using
                    Using ins As New SqlCommand("INSERT INTO Control (VarName, VarValue) VALUES (@VarName, @VarValue)", conn)
                        ins.Parameters.Add("@VarName", SqlDbType.NVarChar, 100).Value = varName
                        ins.Parameters.Add("@VarValue", SqlDbType.NVarChar, -1).Value = text
                        Return ins.ExecuteNonQuery() > 0
                    End Using
                End Using
            Catch ex As SqlException
                Return False
            End Try
        End Function

    End Class

End Namespace
