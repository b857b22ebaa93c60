' The window that closes delivery notes (it did not come with the code; BolleForm's menu
' "Abschliessen" opens it): it lists the open notes (Evaso = 0) up to a date, the user ticks them and
' "Abschliessen" marks them done (Evaso = 1), as the print window's "Erledigte" then shows them.
Imports System.Data.SqlClient

''' <summary>
''' Lists the delivery notes still open up to a chosen day and sets Evaso = 1 on the ones the user
''' ticks. Load sets the day to today and calls LoadBolle, and "Anzeigen" calls it again for another
''' day. TblBolle is shared by every handler: LoadBolle refills it, the grid and "alle wählen" write
''' its Selez column, and butChiudi_Click reads Selez, updates each ticked note by ID and reloads.
''' </summary>
Public Class CloseBolle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its connection string is set only in CloseBolle_Load, so LoadBolle and butChiudi_Click need
    ''' the form to be loaded first.
    ''' </summary>
    Private ReadOnly SqlConn As New SqlConnection()
    Private ReadOnly TblBolle As New DataTable("Bolle")
    Private ReadOnly DateTimeA As New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
    Private ReadOnly butCerca As New Button() With {.Text = "Anzeigen"}
    Private ReadOnly CheckSelezAll As New CheckBox() With {.Text = "alle wählen"}
    Private ReadOnly GridBolle As New DataGridView()
    Private ReadOnly butChiudi As New Button() With {.Text = "Abschliessen"}
    Private ReadOnly butClose As New Button() With {.Text = "Schliessen"}

    Public Sub New()
        Text = "Lieferscheine abschliessen"
        ClientSize = New Size(760, 480)
        StartPosition = FormStartPosition.CenterScreen
        Dim lab As New Label() With {.Text = "offene Dokumente bis"}
        lab.SetBounds(10, 13, 130, 18)
        DateTimeA.SetBounds(140, 10, 110, 21)
        butCerca.SetBounds(260, 9, 90, 24)
        CheckSelezAll.SetBounds(370, 11, 120, 22)
        GridBolle.SetBounds(10, 40, 740, 390)
        GridBolle.AllowUserToAddRows = False
        GridBolle.AllowUserToDeleteRows = False
        GridBolle.RowHeadersWidth = 24
        butChiudi.SetBounds(540, 442, 100, 28)
        butClose.SetBounds(650, 442, 100, 28)
        Controls.AddRange(New System.Windows.Forms.Control() {lab, DateTimeA, butCerca, CheckSelezAll, GridBolle, butChiudi, butClose})
        AddHandler butCerca.Click, Sub() LoadBolle()
        AddHandler CheckSelezAll.CheckedChanged, AddressOf CheckSelezAll_CheckedChanged
        ' Commits a tick as soon as the cell changes, so Selez reaches TblBolle at once and not
        ' only when the cell is left.
        AddHandler GridBolle.CurrentCellDirtyStateChanged, Sub() GridBolle.CommitEdit(DataGridViewDataErrorContexts.Commit)
        AddHandler butChiudi.Click, AddressOf butChiudi_Click
        AddHandler butClose.Click, Sub() Close()
    End Sub

    Private Sub CloseBolle_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SqlConn.ConnectionString = Config.Cfg.ReadCfg("connection")
        DateTimeA.Value = Date.Today
        LoadBolle()
    End Sub

    ''' <summary>The open notes dated up to the chosen day, with the customer and the type of document.</summary>
    Private Sub LoadBolle()
        ' Without Clear, a refill would add the rows again next to the old ones.
        TblBolle.Clear()
        Using da As New SqlDataAdapter("SELECT Bolle.ID, Bolle.Data, Bolle.Numero, TabCauParti.CauDeu AS Dokument, Bolle.CliID, Clienti.RagioneSoc, Bolle.Fattura " &
                                       "FROM Bolle INNER JOIN Clienti ON Bolle.CliID = Clienti.ID LEFT OUTER JOIN TabCauParti ON Bolle.CauPartiID = TabCauParti.ID " &
                                       "WHERE (Bolle.Evaso = 0) AND (Bolle.Data < @DataA) ORDER BY Bolle.Data, Bolle.ID", SqlConn)
            ' The filter uses "<" against the start of the next day, so the whole chosen day
            ' counts: for day D the limit is D+1 at midnight, which keeps a note stamped D at
            ' 18:30.
            da.SelectCommand.Parameters.Add("@DataA", SqlDbType.DateTime).Value = DateTimeA.Value.Date.AddDays(1)
            da.Fill(TblBolle)
        End Using
        ' Selez is added after the first fill and moved to position 0, so it becomes the grid's
        ' first column; later fills keep it.
        If Not TblBolle.Columns.Contains("Selez") Then
            TblBolle.Columns.Add("Selez", GetType(Boolean)).DefaultValue = False
            TblBolle.Columns("Selez").SetOrdinal(0)
        End If
        ' Rows filled before the column existed hold DBNull in Selez, which CBool in
        ' butChiudi_Click cannot convert, so every row starts at False.
        For Each dr As DataRow In TblBolle.Rows
            dr("Selez") = False
        Next
        TblBolle.AcceptChanges()
        ' The grid is bound only once, because later reloads refill the same table; the columns
        ' and their ReadOnly flags stay, and only Selez is editable.
        If GridBolle.DataSource Is Nothing Then
            GridBolle.DataSource = TblBolle
            For Each c As DataGridViewColumn In GridBolle.Columns
                c.ReadOnly = (c.Name <> "Selez")
            Next
        End If
    End Sub

    Private Sub CheckSelezAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        For Each dr As DataRow In TblBolle.Rows
            dr("Selez") = CheckSelezAll.Checked
        Next
    End Sub

    Private Sub butChiudi_Click(ByVal sender As Object, ByVal e As EventArgs)
        GridBolle.EndEdit()
        Dim n As Integer = 0
        Using cmd As New SqlCommand("UPDATE Bolle SET Evaso = 1 WHERE (ID = @ID)", SqlConn)
            cmd.Parameters.Add("@ID", SqlDbType.Int)
            ' The connection is opened once for the whole loop and closed in Finally, even when an
            ' update fails; n adds up the rows each update reports.
            SqlConn.Open()
            Try
                For Each dr As DataRow In TblBolle.Rows
                    If CBool(dr("Selez")) Then
                        cmd.Parameters(0).Value = dr("ID")
                        n += cmd.ExecuteNonQuery()
                    End If
                Next
            Finally
                SqlConn.Close()
            End Try
        End Using
        MessageBox.Show(n & " Dokumente abgeschlossen", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Reloading drops the notes just closed, since they no longer match Evaso = 0, and clears
        ' every tick.
        LoadBolle()
    End Sub

End Class
