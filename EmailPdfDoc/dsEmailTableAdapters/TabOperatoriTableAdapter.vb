Imports System.Data.SqlClient

Namespace dsEmailTableAdapters

    ''' <summary>The operators (users), read for the signature-image operator list.</summary>
    Public Class TabOperatoriTableAdapter
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' Stays Nothing until Connection is first read or assigned.
        ''' </summary>
        Private _connection As SqlConnection

        ''' <summary>
        ''' ClearBeforeFill defaults to True, so each Fill replaces the table's contents unless a
        ''' caller turns it off first.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ClearBeforeFill = True
        End Sub

        ''' <summary>
        ''' On first read, a connection is created from the application's connection string setting.
        ''' That same instance is then reused by every later Fill. Assigning a connection before the
        ''' first read replaces the default.
        ''' </summary>
        Friend Property Connection() As SqlConnection
            Get
                If Me._connection Is Nothing Then
                    Me._connection = New SqlConnection(Global.EmailPdfDoc.My.MySettings.Default.Dorribex1ConnectionString1)
                End If
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Property ClearBeforeFill() As Boolean

        Public Overridable Function Fill(ByVal dataTable As dsEmail.TabOperatoriDataTable) As Integer
            Using cmd As New SqlCommand("SELECT ID, Cognome, Nome, Status FROM TabOperatori", Me.Connection)
                ' When ClearBeforeFill is False, the existing rows are kept, and loaded rows are
                ' merged by the ID primary key.
                If Me.ClearBeforeFill Then
                    dataTable.Clear()
                End If
                Using adapter As New SqlDataAdapter(cmd)
                    ' Fill opens the connection if it is closed and closes it again afterwards. It
                    ' returns the number of rows added or refreshed, which is 0 for an empty
                    ' TabOperatori.
                    Return adapter.Fill(dataTable)
                End Using
            End Using
        End Function
    End Class

End Namespace
