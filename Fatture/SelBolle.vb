Imports System.Data.SqlClient

''' <summary>
''' Picks the delivery notes of a customer that are not yet invoiced (FatturaID 0), for the invoice
''' "from delivery notes" of FattureForm.FattDaBolla. The caller sets CliRow, PoolCliID (the pool
''' customer to filter by, 0 for none), IsDistributor, ShowPoolCliDesc, FormatPrezziTot and merges
''' TabCauParti into DsFatture1. After ShowDialog, SelOk tells whether notes were taken over: then
''' DsFatture1.Bolle holds only the chosen notes, one of them marked Testata (the note whose header
''' data the invoice takes), DsFatture1.BolleDetail their lines, and DataviewBolleDetailSort the order
''' in which the lines go into the invoice.
''' </summary>
Public Class SelBolle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the connection string that LoadBolle reads each time it runs.
    ''' </summary>
    Private ReadOnly Cfg As New Config.Config

    ''' <summary>The customer row (Clienti) whose delivery notes are listed.</summary>
    Public Property CliRow As DataRow
    ''' <summary>When not 0, only the notes of this pool customer are listed.</summary>
    Public Property PoolCliID As Integer
    Public Property IsDistributor As Boolean
    ''' <summary>Shows the pool customer's name in the list of notes.</summary>
    Public Property ShowPoolCliDesc As Boolean
    ''' <summary>The number format of the amounts.</summary>
    Public Property FormatPrezziTot As String
    ''' <summary>True when the notes were taken over with the button, False when the window was closed.</summary>
    Public Property SelOk As Boolean
    ''' <summary>The sort of the taken-over lines: by note, or by article.</summary>
    Public Property DataviewBolleDetailSort As String = "BollaID, ID"

    ''' <summary>
    ''' Both grids bind to this dataset through the two binding sources. LoadBolle refills its Bolle
    ''' and BolleDetail tables, and butRiporta_Click reduces them to the chosen notes.
    ''' </summary>
    Friend DsFatture1 As New dsFatture
    ''' <summary>
    ''' The adapters in LoadBolle open and close this connection themselves during Fill, so it is
    ''' never opened here.
    ''' </summary>
    Private ReadOnly SqlConn As New SqlConnection

    Friend WithEvents labCliente As New Label
    Friend WithEvents DataGridVMain As New DataGridView
    Friend WithEvents DataGridVDetail As New DataGridView
    Friend WithEvents CheckSelezAll As New CheckBox
    Friend WithEvents RadioSortBolla As New RadioButton
    Friend WithEvents RadioSortArticolo As New RadioButton
    ''' <summary>
    ''' Starts disabled, and SetButRiportaEnabled turns it on once at least one note is ticked.
    ''' </summary>
    Friend WithEvents butRiporta As New Button
    Friend WithEvents butAnnulla As New Button
    Friend WithEvents BolleBindingSource As New BindingSource
    Friend WithEvents BolleDetailBindingSource As New BindingSource

    ' The header columns the invoice takes over (FattureForm.FattDaBolla) and the lines' columns.
    Private Const BolleCols As String = "Bolle.ID, Bolle.Data, Bolle.Numero, Bolle.CliID, Bolle.MagID, Bolle.FatturaID, Bolle.Fattura, Bolle.CauPartiID, " &
        "Bolle.ConsegnaData, Bolle.ConsegnaNote, Bolle.OperatoreID, Bolle.PagamentoID, Bolle.AgenteID, Bolle.CausaleTraspID, Bolle.VettoreID, Bolle.Porto, " &
        "Bolle.Colli, Bolle.Peso, Bolle.SpedNome, Bolle.SpedInd, Bolle.SpedLoc, Bolle.SpedCap, Bolle.SpedProv, Bolle.SpedNaz, Bolle.SpedTel, Bolle.SpedEmail, " &
        "Bolle.Preparato, Bolle.Evaso, Bolle.PoolCliID, Bolle.TestoDoc, Bolle.LayoutInsegna"
    ''' <summary>
    ''' Every column carries its table name because the detail query joins Bolle to apply the same
    ''' WHERE clause, and both tables have an ID column.
    ''' </summary>
    Private Const DetailCols As String = "BolleDetail.ID, BolleDetail.BollaID, BolleDetail.ModID, BolleDetail.MisID, BolleDetail.ColID, BolleDetail.Gruppo, " &
        "BolleDetail.DescMod, BolleDetail.DescMis, BolleDetail.DescCol, BolleDetail.DescUnica, BolleDetail.Quantita, BolleDetail.Prezzo, BolleDetail.Importo, " &
        "BolleDetail.Note, BolleDetail.Sconto, BolleDetail.Provvigione, BolleDetail.QEvaso, BolleDetail.QPreparato, BolleDetail.CodControl, BolleDetail.IvaID, " &
        "BolleDetail.ContoID, BolleDetail.OrdDetailID, BolleDetail.OrdID"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Text = "Lieferscheine fakturieren"
        Size = New Size(900, 600)
        MinimumSize = New Size(700, 450)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False

        labCliente.SetBounds(10, 8, 860, 20)
        labCliente.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        labCliente.Font = New Font(Font, FontStyle.Bold)

        SetupGrid(DataGridVMain, 10, 32, 250)
        DataGridVMain.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridVMain.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "SelezColumn", .DataPropertyName = "Selez", .HeaderText = "Wahl", .Width = 40})
        AddTextColumn(DataGridVMain, "ID", "Nr.", 50)
        AddTextColumn(DataGridVMain, "Numero", "Dok.Nr.", 60)
        AddTextColumn(DataGridVMain, "Data", "Datum", 80).DefaultCellStyle.Format = "d"
        AddTextColumn(DataGridVMain, "CauPartiID", "Art", 70)
        AddTextColumn(DataGridVMain, "PoolCliDesc", "Poolkunde", 160).Name = "PoolCliDescColumn"
        AddTextColumn(DataGridVMain, "ConsegnaNote", "Lieferhinweis", 220)
        AddTextColumn(DataGridVMain, "OperatoreID", "Operator", 70)
        DataGridVMain.Columns.Add(New DataGridViewCheckBoxColumn With {.DataPropertyName = "Preparato", .HeaderText = "vorbereitet", .Width = 70, .ReadOnly = True})

        SetupGrid(DataGridVDetail, 10, 290, 220)
        DataGridVDetail.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        AddTextColumn(DataGridVDetail, "ModID", "Kodex", 90)
        AddTextColumn(DataGridVDetail, "MisID", "Maß", 50)
        AddTextColumn(DataGridVDetail, "ColID", "Ausf", 50)
        AddTextColumn(DataGridVDetail, "DescMod", "Beschreibung", 300)
        AddTextColumn(DataGridVDetail, "Quantita", "Menge", 60)
        AddTextColumn(DataGridVDetail, "Prezzo", "Preis", 80).Name = "PrezzoColumn"
        AddTextColumn(DataGridVDetail, "Importo", "Betrag", 90).Name = "ImportoColumn"

        CheckSelezAll.Text = "alle wählen"
        CheckSelezAll.SetBounds(10, 520, 110, 24)
        RadioSortBolla.Text = "Zeilen nach Lieferschein"
        RadioSortBolla.SetBounds(130, 520, 170, 24)
        RadioSortBolla.Checked = True
        RadioSortArticolo.Text = "Zeilen nach Artikel"
        RadioSortArticolo.SetBounds(305, 520, 150, 24)
        butRiporta.Text = "Übernehmen"
        butRiporta.SetBounds(650, 516, 110, 30)
        butRiporta.Enabled = False
        butAnnulla.Text = "Abbrechen"
        butAnnulla.SetBounds(765, 516, 110, 30)
        For Each c As Control In New Control() {CheckSelezAll, RadioSortBolla, RadioSortArticolo}
            c.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        Next
        butRiporta.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        butAnnulla.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        CancelButton = butAnnulla

        Controls.AddRange(New Control() {labCliente, DataGridVMain, DataGridVDetail, CheckSelezAll, RadioSortBolla, RadioSortArticolo, butRiporta, butAnnulla})
    End Sub

    ''' <summary>
    ''' Both grids share x and width and differ only in top and height. The main grid spans 32–282
    ''' and the detail grid 290–510, which leaves the row of buttons at 520 clear.
    ''' </summary>
    Private Shared Sub SetupGrid(ByVal g As DataGridView, ByVal x As Integer, ByVal y As Integer, ByVal height As Integer)
        g.SetBounds(x, y, 865, height)
        g.AutoGenerateColumns = False
        g.AllowUserToAddRows = False
        g.AllowUserToDeleteRows = False
        g.RowHeadersWidth = 24
        g.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>
    ''' Returns the column so the caller can set a Name or Format in the same statement. Every text
    ''' column is read-only, so in the main grid only the Selez check box can be edited.
    ''' </summary>
    Private Shared Function AddTextColumn(ByVal g As DataGridView, ByVal prop As String, ByVal header As String, ByVal width As Integer) As DataGridViewColumn
        Dim c As New DataGridViewTextBoxColumn With {.DataPropertyName = prop, .HeaderText = header, .Width = width, .ReadOnly = True}
        g.Columns.Add(c)
        Return c
    End Function

    ''' <summary>
    ''' Runs when ShowDialog shows the form, so the caller's properties must already be set. CliRow
    ''' must contain RagioneSoc, Localita, Telefono and ID.
    ''' </summary>
    Private Sub SelBolle_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Only butRiporta_Click sets SelOk to True, so closing the window any other way leaves it
        ' False.
        SelOk = False
        Dim lab As String = CStr(CliRow("RagioneSoc"))
        If CliRow("Localita") IsNot DBNull.Value Then lab &= " - " & CStr(CliRow("Localita"))
        If CliRow("Telefono") IsNot DBNull.Value Then lab &= " - " & CStr(CliRow("Telefono"))
        labCliente.Text = lab
        DataGridVMain.Columns("PoolCliDescColumn").Visible = ShowPoolCliDesc
        ' With no format given, the grid's default number formatting is kept.
        If Not String.IsNullOrEmpty(FormatPrezziTot) Then
            DataGridVDetail.Columns("PrezzoColumn").DefaultCellStyle.Format = FormatPrezziTot
            DataGridVDetail.Columns("ImportoColumn").DefaultCellStyle.Format = FormatPrezziTot
        End If

        LoadBolle()

        BolleBindingSource.DataSource = DsFatture1
        BolleBindingSource.DataMember = "Bolle"
        BolleDetailBindingSource.DataSource = BolleBindingSource
        ' Binding to the relation through the parent binding source makes the detail grid show
        ' only the lines of the note that is current in the main grid.
        BolleDetailBindingSource.DataMember = "FK_BolleDetail_Bolle"
        DataGridVMain.DataSource = BolleBindingSource
        DataGridVDetail.DataSource = BolleDetailBindingSource
        ' A single open note is chosen at once.
        If DsFatture1.Bolle.Rows.Count = 1 Then CheckSelezAll.Checked = True
        ' Ticking CheckSelezAll already refreshes the button through its handler. This call covers
        ' the case of zero or several notes.
        SetButRiportaEnabled()
    End Sub

    ''' <summary>Reads the customer's notes that are not invoiced yet, with their lines.</summary>
    Private Sub LoadBolle()
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        ' A FatturaID of 0 or NULL both count as not invoiced. The same clause goes into both
        ' queries, so the lines match the notes that are listed.
        Dim where As String = " WHERE (Bolle.CliID = @CliID) AND (Bolle.FatturaID = 0 OR Bolle.FatturaID IS NULL)"
        ' Example: PoolCliID 0 adds no pool condition, while 7 adds both this condition and the
        ' @PoolCliID parameter.
        If PoolCliID <> 0 Then where &= " AND (Bolle.PoolCliID = @PoolCliID)"
        Try
            ' Lines are cleared before the notes they refer to through FK_BolleDetail_Bolle.
            DsFatture1.BolleDetail.Clear()
            DsFatture1.Bolle.Clear()
            ' The left join keeps notes without a pool customer, whose PoolCliDesc is then DBNull.
            ' Ordering by date, then ID, puts the latest note last, and butRiporta_Click relies on
            ' that order.
            Using daB As New SqlDataAdapter("SELECT " & BolleCols & ", Pool.RagioneSoc AS PoolCliDesc FROM Bolle LEFT OUTER JOIN Clienti AS Pool ON Bolle.PoolCliID = Pool.ID" &
                                            where & " ORDER BY Bolle.Data, Bolle.ID", SqlConn),
                  daD As New SqlDataAdapter("SELECT " & DetailCols & " FROM BolleDetail INNER JOIN Bolle ON BolleDetail.BollaID = Bolle.ID" & where &
                                            " ORDER BY BolleDetail.BollaID, BolleDetail.ID", SqlConn)
                ' Each adapter's command gets its own parameter objects, because one SqlParameter
                ' cannot belong to two commands.
                For Each da As SqlDataAdapter In {daB, daD}
                    da.SelectCommand.Parameters.Add("@CliID", SqlDbType.Int).Value = CInt(CliRow("ID"))
                    If PoolCliID <> 0 Then da.SelectCommand.Parameters.Add("@PoolCliID", SqlDbType.Int).Value = PoolCliID
                Next
                ' Notes are filled before lines so that every line finds its parent row in the
                ' relation.
                daB.Fill(DsFatture1.Bolle)
                daD.Fill(DsFatture1.BolleDetail)
            End Using
        Catch ex As Exception
            ' After a failure the dialog still opens, with whatever rows were filled, possibly
            ' none.
            MessageBox.Show(ex.Message, "Lieferscheine laden", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetButRiportaEnabled()
        ' The button is enabled when at least one note has Selez True.
        butRiporta.Enabled = DsFatture1.Bolle.Rows.Cast(Of DataRow)().Any(Function(r) CBool(r("Selez")))
    End Sub

    ''' <summary>
    ''' Sets Selez on every row, so unticking also clears notes that were ticked one by one.
    ''' </summary>
    Private Sub CheckSelezAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckSelezAll.CheckedChanged
        For Each r As DataRow In DsFatture1.Bolle.Rows
            r("Selez") = CheckSelezAll.Checked
        Next
        SetButRiportaEnabled()
    End Sub

    Private Sub DataGridVMain_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridVMain.CurrentCellDirtyStateChanged
        ' A click on the check box counts at once, not only when the cell is left.
        If DataGridVMain.IsCurrentCellDirty Then DataGridVMain.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub DataGridVMain_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridVMain.CellValueChanged
        If e.RowIndex >= 0 AndAlso DataGridVMain.Columns(e.ColumnIndex).Name = "SelezColumn" Then
            ' EndEdit writes the pending value into the DataRow, so SetButRiportaEnabled reads the
            ' new Selez state.
            BolleBindingSource.EndEdit()
            SetButRiportaEnabled()
        End If
    End Sub

    Private Sub RadioSort_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioSortBolla.CheckedChanged, RadioSortArticolo.CheckedChanged
        ' Sorting by article puts the same article from different notes on adjacent lines, ordered
        ' by note within it.
        DataviewBolleDetailSort = If(RadioSortArticolo.Checked, "Gruppo, ModID, MisID, ColID, BollaID", "BollaID, ID")
    End Sub

    ''' <summary>
    ''' Keeps only the chosen notes and their lines, and marks the last chosen note (the latest) as
    ''' the one whose header the invoice takes.
    ''' </summary>
    Private Sub butRiporta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRiporta.Click
        ' Commits a check that is still pending, so the last click counts.
        BolleBindingSource.EndEdit()
        Dim chosen As New List(Of Integer)
        For Each r As DataRow In DsFatture1.Bolle.Rows
            If CBool(r("Selez")) Then chosen.Add(CInt(r("ID")))
        Next
        ' Returning here also keeps last from staying Nothing when Testata is set below.
        If chosen.Count = 0 Then Return
        For Each r As DataRow In DsFatture1.BolleDetail.Rows
            ' Delete only marks the row, so iterating over Rows is not disturbed. AcceptChanges
            ' then removes the marked rows.
            If Not chosen.Contains(CInt(r("BollaID"))) Then r.Delete()
        Next
        DsFatture1.BolleDetail.AcceptChanges()
        Dim last As DataRow = Nothing
        ' The rows keep the query's date and ID order, so last ends up as the latest chosen note.
        For Each r As DataRow In DsFatture1.Bolle.Rows
            If Not CBool(r("Selez")) Then
                r.Delete()
            Else
                last = r
            End If
        Next
        ' Removes the deleted notes before Testata is set, so the change below touches a live row.
        DsFatture1.Bolle.AcceptChanges()
        last("Testata") = True
        ' Leaves every remaining note Unchanged, so the caller sees no pending edits in the table.
        DsFatture1.Bolle.AcceptChanges()
        SelOk = True
        Close()
    End Sub

    ''' <summary>
    ''' The loaded rows stay in the tables. SelOk False tells the caller to ignore them.
    ''' </summary>
    Private Sub butAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAnnulla.Click
        SelOk = False
        Close()
    End Sub

End Class
