Imports System.Data.SqlClient

Namespace dsPackageListTableAdapters

    ''' <summary>
    ''' What the four read-only TableAdapters below share: the connection (the designer's default
    ''' until the form sets its own) and a fill with one SELECT and its parameters.
    ''' </summary>
    Public MustInherit Class ReadTableAdapter
        Inherits Global.System.ComponentModel.Component

        ''' <summary>
        ''' Created lazily on the first read of Connection. Every fill of one adapter instance then
        ''' reuses it until the form assigns another one.
        ''' </summary>
        Private _connection As SqlConnection

        Public Sub New()
            MyBase.New()
            ' With the default True, each fill replaces the table's rows instead of adding to
            ' them.
            Me.ClearBeforeFill = True
        End Sub

        ''' <summary>
        ''' Friend, so only code in this assembly can swap the connection. The getter falls back to
        ''' the connection string from the application settings only when nothing was assigned.
        ''' </summary>
        Friend Property Connection() As SqlConnection
            Get
                If Me._connection Is Nothing Then
                    Me._connection = New SqlConnection(Global.PackageList.My.MySettings.Default.Dorribex1ConnectionString1)
                End If
                Return Me._connection
            End Get
            Set(ByVal value As SqlConnection)
                Me._connection = value
            End Set
        End Property

        Public Property ClearBeforeFill() As Boolean

        ''' <summary>
        ''' Runs one SELECT with the given parameters into dataTable and returns the number of rows
        ''' that Fill added. SqlDataAdapter.Fill opens a closed connection and closes it again
        ''' afterwards. The command and the adapter are disposed here, but the connection is not,
        ''' because it stays with this adapter.
        ''' </summary>
        Protected Function FillWith(ByVal dataTable As DataTable, ByVal sql As String, ByVal ParamArray parameters() As SqlParameter) As Integer
            Using cmd As New SqlCommand(sql, Me.Connection)
                ' Callers without a WHERE clause pass no parameters. The ParamArray is then an
                ' empty array, and nothing is added.
                cmd.Parameters.AddRange(parameters)
                If Me.ClearBeforeFill Then
                    ' With ClearBeforeFill off, Fill merges rows into what is already there. If
                    ' the table has a primary key, rows with the same key are updated instead of
                    ' duplicated.
                    dataTable.Clear()
                End If
                Using adapter As New SqlDataAdapter(cmd)
                    Return adapter.Fill(dataTable)
                End Using
            End Using
        End Function
    End Class

    ''' <summary>Invoices, with the customer's name and the German document type. A missing carrier reads as "-".</summary>
    Public Class FattureTableAdapter
        Inherits ReadTableAdapter

        ''' <summary>
        ''' The text ends with a space so that a WHERE clause can be appended directly. The INNER
        ''' JOIN leaves out invoices whose CliID has no row in Clienti. The LEFT JOIN keeps invoices
        ''' without a document type, and their CauDeu is then null.
        ''' </summary>
        Private Const SelectFatture As String =
            "SELECT Fatture.ID, Fatture.CauPartiID, Fatture.Numero, Fatture.Data, Fatture.CliID, Fatture.PartiID, " &
            "Fatture.Imponibile1, Fatture.Imponibile2, Fatture.Imponibile3, Fatture.Iva1, Fatture.Iva2, Fatture.Iva3, " &
            "Fatture.IvaID1, Fatture.IvaID2, Fatture.IvaID3, Fatture.Conto1, Fatture.Conto2, Fatture.Conto3, " &
            "Fatture.ContoID1, Fatture.ContoID2, Fatture.ContoID3, Fatture.Scad1, Fatture.Scad2, Fatture.Scad3, " &
            "Fatture.ScadData1, Fatture.ScadData2, Fatture.ScadData3, Fatture.RicBanca1, Fatture.RicBanca2, Fatture.RicBanca3, " &
            "Fatture.RicevutaID, Fatture.OperatoreID, Fatture.PagamentoID, Fatture.AgenteID, Fatture.BancaID, " &
            "ISNULL(Fatture.VettoreID, N'-') AS VettoreID, Fatture.Porto, Fatture.Colli, Fatture.Peso, " &
            "Fatture.SpedNome, Fatture.SpedInd, Fatture.SpedLoc, Fatture.SpedCap, Fatture.SpedProv, " &
            "Fatture.Contabilizzato, Fatture.Evaso, Fatture.ScontoPagImp, Fatture.ScontoPag, Fatture.PoolCliID, " &
            "Fatture.AspettoColli, Fatture.InizioTrasporto, Fatture.IsFattAcc, Fatture.IsCompress, " &
            "Clienti.RagioneSoc, TabCauParti.CauDeu " &
            "FROM Fatture INNER JOIN Clienti ON Fatture.CliID = Clienti.ID " &
            "LEFT OUTER JOIN TabCauParti ON Fatture.CauPartiID = TabCauParti.ID "

        ''' <summary>
        ''' Both bounds are inclusive, and the rows come back in date order. A Data value whose time
        ''' of day lies after DataA is excluded. For example, DataA at midnight on a day does not
        ''' cover a row at 10:00 on that same day.
        ''' </summary>
        Public Overridable Function FillDaDataAData(ByVal dataTable As dsPackageList.FattureDataTable, ByVal DataDa As Date, ByVal DataA As Date) As Integer
            Return FillWith(dataTable, SelectFatture & "WHERE (Fatture.Data >= @DataDa) AND (Fatture.Data <= @DataA) ORDER BY Fatture.Data",
                            New SqlParameter("@DataDa", SqlDbType.DateTime) With {.Value = DataDa},
                            New SqlParameter("@DataA", SqlDbType.DateTime) With {.Value = DataA})
        End Function

        ''' <summary>
        ''' Returns 0 when no invoice has this ID, and also when that invoice's customer is missing
        ''' from Clienti.
        ''' </summary>
        Public Overridable Function FillByID(ByVal dataTable As dsPackageList.FattureDataTable, ByVal ID As Integer) As Integer
            Return FillWith(dataTable, SelectFatture & "WHERE (Fatture.ID = @ID)",
                            New SqlParameter("@ID", SqlDbType.Int) With {.Value = ID})
        End Function
    End Class

    ''' <summary>Delivery notes, with the customer's name and the German document type. A missing carrier reads as "-".</summary>
    Public Class BolleTableAdapter
        Inherits ReadTableAdapter

        ''' <summary>
        ''' Built like SelectFatture: a trailing space for the appended WHERE, the INNER JOIN
        ''' dropping delivery notes without a matching customer, and the LEFT JOIN keeping those
        ''' without a document type.
        ''' </summary>
        Private Const SelectBolle As String =
            "SELECT Bolle.ID, Bolle.CauPartiID, Bolle.Data, Bolle.Numero, Bolle.CliID, Bolle.MagID, Bolle.FatturaID, Bolle.Fattura, " &
            "Bolle.ConsegnaData, Bolle.ConsegnaNote, Bolle.OperatoreID, Bolle.PagamentoID, Bolle.AgenteID, Bolle.CausaleTraspID, " &
            "ISNULL(Bolle.VettoreID, N'-') AS VettoreID, Bolle.Porto, Bolle.Colli, Bolle.Peso, " &
            "Bolle.SpedNome, Bolle.SpedInd, Bolle.SpedLoc, Bolle.SpedCap, Bolle.SpedProv, " &
            "Bolle.Preparato, Bolle.Evaso, Bolle.PoolCliID, Clienti.RagioneSoc, TabCauParti.CauDeu " &
            "FROM Bolle INNER JOIN Clienti ON Bolle.CliID = Clienti.ID " &
            "LEFT OUTER JOIN TabCauParti ON Bolle.CauPartiID = TabCauParti.ID "

        ''' <summary>
        ''' Both bounds are inclusive, as in the invoice query, so a time of day later than DataA's
        ''' excludes the row.
        ''' </summary>
        Public Overridable Function FillDaDataAData(ByVal dataTable As dsPackageList.BolleDataTable, ByVal DataDa As Date, ByVal DataA As Date) As Integer
            Return FillWith(dataTable, SelectBolle & "WHERE (Bolle.Data >= @DataDa) AND (Bolle.Data <= @DataA) ORDER BY Bolle.Data",
                            New SqlParameter("@DataDa", SqlDbType.DateTime) With {.Value = DataDa},
                            New SqlParameter("@DataA", SqlDbType.DateTime) With {.Value = DataA})
        End Function

        ''' <summary>
        ''' Returns 0 both for an unknown ID and for a delivery note whose customer row is missing.
        ''' </summary>
        Public Overridable Function FillByID(ByVal dataTable As dsPackageList.BolleDataTable, ByVal ID As Integer) As Integer
            Return FillWith(dataTable, SelectBolle & "WHERE (Bolle.ID = @ID)",
                            New SqlParameter("@ID", SqlDbType.Int) With {.Value = ID})
        End Function
    End Class

    ''' <summary>All carriers.</summary>
    Public Class TabVettoriTableAdapter
        Inherits ReadTableAdapter

        ''' <summary>
        ''' Has no WHERE clause and no parameters, so it loads the whole carrier table. It returns
        ''' the row count.
        ''' </summary>
        Public Overridable Function Fill(ByVal dataTable As dsPackageList.TabVettoriDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, RagioneSoc, Indirizzo, Localita, Cap, Nazione, Piva, Telefono, Cellulare, Fax, Email, " &
                            "IxsatraID, Status, ImportoForfait FROM TabVettori")
        End Function
    End Class

    ''' <summary>All customers.</summary>
    Public Class ClientiTableAdapter
        Inherits ReadTableAdapter

        ''' <summary>
        ''' Loads every customer row unfiltered. That includes the UserName and Password columns,
        ''' which end up in the in-memory table.
        ''' </summary>
        Public Overridable Function Fill(ByVal dataTable As dsPackageList.ClientiDataTable) As Integer
            Return FillWith(dataTable, "SELECT ID, DittaID, Piva, RagioneSoc, Cognome, Nome, Indirizzo, Localita, Cap, Provincia, Nazione, " &
                            "Intestazione, Lingua, Attivita, Telefono, Telefono1, NoteTel1, Cellulare, Cellulare1, NoteCell1, Fax, " &
                            "EmailDitta, EmailPrivato, Website, Listino, Sconto, Credito, CodFiscale, Pagamento, DichIntento, Attributo, " &
                            "Lavorazione, BancaDesc, BancaDom, BancaIBAN, BancaBIC, Porto, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, " &
                            "PagamentoID, AgenteID, VettoreID, CliForSiglaID, Libero2ID, ContoID, Info1, Info2, Info3, Info4, Info5, " &
                            "UserName, Password, Status FROM Clienti")
        End Function
    End Class

End Namespace
