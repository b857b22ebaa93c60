' The order and offer picker of the delivery notes (the form did not come with the code), written from
' its callers in BolleForm: in "Select" mode it lists the customer's open orders (DaOrdine) or offers
' (DaOfferta), the user ticks the ones to take over and the header to copy (Testata), and on
' "Übernehmen" only those documents and their lines are left in DsBolle1 (SelOk = True). In
' "Display" mode it shows the orders the current note was made from, read-only.
Imports System.Data.SqlClient

''' <summary>
''' Lets the user pick, for one customer, the open orders or offers to copy into a delivery note,
''' working on the tables of the dsBolle it is given. In select mode the kind comes from
''' DaTipoDocumento or a radio button, and Radio_CheckedChanged then runs LoadDocuments to fill the
''' header and line tables and ShowDocuments to bind them. The user ticks Selez and optionally
''' Testata, and the current header row sets the filter of the line grid. butRiporta_Click deletes
''' what is not ticked and sets SelOk. In display mode nothing is loaded and the Ordini tables are
''' shown as they stand; CliRow must be set before the form loads.
''' </summary>
Public Class SelOrdini
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The header columns of Ordini or Offerte; LoadDocuments prefixes each one with the table
    ''' name, and the names match the columns dsBolle declares, so the fill lands in existing
    ''' columns.
    ''' </summary>
    Private Const DocCols As String = "ID, Data, Numero, CliID, MagID, ConsegnaData, ConsegnaNote, OperatoreID, PagamentoID, AgenteID, CausaleTraspID, VettoreID, " &
        "Porto, Colli, Peso, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv, SpedNaz, SpedTel, SpedEmail, Preparato, Evaso, PoolCliID, TestoDoc, LayoutInsegna"
    ''' <summary>
    ''' The line columns, prefixed the same way; LoadDocuments appends the key column OrdineID or
    ''' OffertaID after them.
    ''' </summary>
    Private Const LineCols As String = "ID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Note, Sconto, Provvigione, " &
        "QEvaso, QPreparato, CodControl, IvaID, ContoID"

    ''' <summary>
    ''' The caller's dataset when it is passed to the constructor; butRiporta_Click deletes rows
    ''' from its tables, and the caller reads the rows that remain.
    ''' </summary>
    Friend DsBolle1 As dsBolle
    Public Property CliRow As DataRow
    Public Property PoolCliID As Integer
    Public Property IsDistributor As Boolean
    Public Property ShowPoolCliDesc As Boolean
    Public Property FormatPrezziTot As String
    ''' <summary>"Select" (pick documents to take over) or "Display" (show the note's orders).</summary>
    Public Property Mode As String = "Select"
    ''' <summary>"DaOrdine", "DaOfferta", or Nothing to let the user choose.</summary>
    Public Property DaTipoDocumento As String
    ''' <summary>
    ''' Set to False on load and to True only in butRiporta_Click, so closing the form any other way
    ''' leaves it False.
    ''' </summary>
    Public Property SelOk As Boolean

    Private ReadOnly labCliente As New Label()
    Private ReadOnly RadioDaOrdine As New RadioButton() With {.Text = "Bestellungen"}
    Private ReadOnly RadioDaOfferta As New RadioButton() With {.Text = "Angebote"}
    Private ReadOnly CheckSelezAll As New CheckBox() With {.Text = "alle wählen"}
    Private ReadOnly GridDoc As New DataGridView()
    Private ReadOnly GridDetail As New DataGridView()
    Private ReadOnly butRiporta As New Button() With {.Text = "Übernehmen"}
    Private ReadOnly butClose As New Button() With {.Text = "Schliessen"}
    Private DocView As DataView
    Private DetailView As DataView

    Public Sub New()
        Me.New(New dsBolle())
    End Sub

    Public Sub New(ByVal ds As dsBolle)
        DsBolle1 = ds
        Text = "Bestellungen / Angebote"
        ClientSize = New Size(900, 560)
        StartPosition = FormStartPosition.CenterParent
        labCliente.SetBounds(10, 10, 560, 20)
        labCliente.Font = New Font(Font, FontStyle.Bold)
        RadioDaOrdine.SetBounds(580, 8, 110, 22)
        RadioDaOfferta.SetBounds(690, 8, 100, 22)
        CheckSelezAll.SetBounds(790, 8, 100, 22)
        For Each g As DataGridView In {GridDoc, GridDetail}
            g.AutoGenerateColumns = False
            g.AllowUserToAddRows = False
            g.AllowUserToDeleteRows = False
            g.RowHeadersWidth = 24
            g.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Next
        GridDoc.SetBounds(10, 36, 880, 220)
        GridDetail.SetBounds(10, 262, 880, 250)
        GridDetail.ReadOnly = True
        butRiporta.SetBounds(680, 522, 100, 28)
        butClose.SetBounds(790, 522, 100, 28)
        Controls.AddRange(New System.Windows.Forms.Control() {labCliente, RadioDaOrdine, RadioDaOfferta, CheckSelezAll, GridDoc, GridDetail, butRiporta, butClose})
        AddHandler RadioDaOrdine.CheckedChanged, AddressOf Radio_CheckedChanged
        AddHandler RadioDaOfferta.CheckedChanged, AddressOf Radio_CheckedChanged
        AddHandler CheckSelezAll.CheckedChanged, AddressOf CheckSelezAll_CheckedChanged
        AddHandler GridDoc.SelectionChanged, AddressOf GridDoc_SelectionChanged
        AddHandler GridDoc.CellFormatting, AddressOf GridDoc_CellFormatting
        ' Commits a tick as soon as it is made, so Selez in the row changes before the user leaves
        ' the cell.
        AddHandler GridDoc.CurrentCellDirtyStateChanged, Sub() GridDoc.CommitEdit(DataGridViewDataErrorContexts.Commit)
        AddHandler butRiporta.Click, AddressOf butRiporta_Click
        AddHandler butClose.Click, Sub() Close()
    End Sub

    ''' <summary>
    ''' Sets up one grid column; an empty prop leaves the column unbound and names it after its
    ''' header, as with Betrag, which GridDoc_CellFormatting fills.
    ''' </summary>
    Private Shared Function Col(ByVal c As DataGridViewColumn, ByVal prop As String, ByVal header As String, ByVal width As Integer, Optional ByVal format As String = "") As DataGridViewColumn
        c.DataPropertyName = prop
        c.Name = If(prop = "", header, prop)
        c.HeaderText = header
        c.Width = width
        c.DefaultCellStyle.Format = format
        Return c
    End Function

    Private Sub SelOrdini_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SelOk = False
        If CliRow IsNot Nothing Then
            Dim s As String = CStr(CliRow("RagioneSoc"))
            ' Localita and Telefono are added only when they are not DBNull, giving for example
            ' "Name - Town - Phone".
            If CliRow("Localita") IsNot DBNull.Value Then s &= " - " & CStr(CliRow("Localita"))
            If CliRow("Telefono") IsNot DBNull.Value Then s &= " - " & CStr(CliRow("Telefono"))
            labCliente.Text = s
        End If
        Dim display As Boolean = (Mode = "Display")
        butRiporta.Visible = Not display
        CheckSelezAll.Visible = Not display
        GridDoc.ReadOnly = display
        If display Then
            ' The orders the note was made from, as RetriveBolle loaded them.
            DaTipoDocumento = "DaOrdine"
            RadioDaOrdine.Enabled = False
            RadioDaOfferta.Enabled = False
            ShowDocuments()
        ElseIf DaTipoDocumento IsNot Nothing Then
            ' The caller decides the kind of document; the user only picks the documents.
            RadioDaOrdine.Enabled = False
            RadioDaOfferta.Enabled = False
            ' Checking a radio button raises Radio_CheckedChanged, which loads and shows the
            ' documents even though both radios are disabled.
            If DaTipoDocumento = "DaOrdine" Then RadioDaOrdine.Checked = True Else RadioDaOfferta.Checked = True
        Else
            ' With no kind given, nothing is loaded until the user checks a radio button, and the
            ' button stays disabled until documents are ticked.
            butRiporta.Enabled = False
        End If
    End Sub

    Private Sub Radio_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Switching radios also raises the event for the one being unchecked; that call returns
        ' here, so the documents load once. Display mode ignores the radios.
        If Not CType(sender, RadioButton).Checked OrElse Mode = "Display" Then Return
        DaTipoDocumento = If(RadioDaOrdine.Checked, "DaOrdine", "DaOfferta")
        LoadDocuments()
        ShowDocuments()
    End Sub

    ''' <summary>Fills the customer's open orders or offers and their lines (for a distributor only those of the pool customer).</summary>
    Private Sub LoadDocuments()
        Dim ordini As Boolean = (DaTipoDocumento = "DaOrdine")
        Dim head As DataTable = If(ordini, CType(DsBolle1.Ordini, DataTable), DsBolle1.Offerte)
        Dim lines As DataTable = If(ordini, CType(DsBolle1.OrdiniDetail, DataTable), DsBolle1.OfferteDetail)
        Dim tbl As String = If(ordini, "Ordini", "Offerte")
        Dim key As String = If(ordini, "OrdineID", "OffertaID")
        Dim where As String = "WHERE (" & tbl & ".CliID = @CliID) AND (" & tbl & ".Evaso = 0)"
        ' For a distributor with a pool customer, documents are also filtered by PoolCliID; the
        ' parameter is added to both commands in either case.
        If IsDistributor AndAlso PoolCliID <> 0 Then where &= " AND (" & tbl & ".PoolCliID = @PoolCliID)"
        ' Both tables are emptied first, so a reload replaces their rows and does not add to them.
        lines.Clear()
        head.Clear()
        Using conn As New SqlConnection(Config.Cfg.ReadCfg("connection"))
            ' For orders, DocCols becomes "Ordini.ID, Ordini.Data, …", followed by Ordini.BollaID
            ' and the pool customer's name as PoolCliDesc; the LEFT OUTER JOIN keeps documents
            ' that have no pool customer, with PoolCliDesc as DBNull.
            Dim da As New SqlDataAdapter("SELECT " & tbl & "." & DocCols.Replace(", ", ", " & tbl & ".") & ", " & tbl & "." & If(ordini, "BollaID", "OrdineID") &
                                         ", Pool.RagioneSoc AS PoolCliDesc FROM " & tbl & " LEFT OUTER JOIN Clienti AS Pool ON " & tbl & ".PoolCliID = Pool.ID " &
                                         where & " ORDER BY " & tbl & ".Data, " & tbl & ".ID", conn)
            ' The lines reuse the header's WHERE through the join, so they are exactly the lines
            ' of the documents just read.
            Dim dl As New SqlDataAdapter("SELECT " & tbl & "Detail." & LineCols.Replace(", ", ", " & tbl & "Detail.") & ", " & tbl & "Detail." & key &
                                         " FROM " & tbl & "Detail INNER JOIN " & tbl & " ON " & tbl & "Detail." & key & " = " & tbl & ".ID " & where &
                                         " ORDER BY " & tbl & "Detail.ID", conn)
            For Each a As SqlDataAdapter In {da, dl}
                ' Fill opens and closes conn itself; Selez and Testata are not in the result, so
                ' the filled rows take their default of False from dsBolle.
                a.SelectCommand.Parameters.Add("@CliID", SqlDbType.Int).Value = CInt(CliRow("ID"))
                a.SelectCommand.Parameters.Add("@PoolCliID", SqlDbType.Int).Value = PoolCliID
                a.Fill(If(a Is da, head, lines))
            Next
        End Using
        ' A single open document is taken as chosen.
        If head.Rows.Count = 1 Then head.Rows(0)("Selez") = True
    End Sub

    Private Sub ShowDocuments()
        Dim ordini As Boolean = (DaTipoDocumento = "DaOrdine")
        ' New views over the whole tables on each call; DocView has no filter, so
        ' SetButRiportaEnabled and CheckSelezAll_CheckedChanged see every document.
        DocView = New DataView(If(ordini, CType(DsBolle1.Ordini, DataTable), DsBolle1.Offerte))
        DetailView = New DataView(If(ordini, CType(DsBolle1.OrdiniDetail, DataTable), DsBolle1.OfferteDetail))
        GridDoc.Columns.Clear()
        ' Poolkunde is bound only when the table has PoolCliDesc, which the fill in LoadDocuments
        ' adds; otherwise it is an unbound, hidden column named Poolkunde.
        GridDoc.Columns.AddRange(New DataGridViewColumn() {
            Col(New DataGridViewCheckBoxColumn(), "Selez", "wählen", 50), Col(New DataGridViewCheckBoxColumn(), "Testata", "Kopfdaten", 60),
            Col(New DataGridViewTextBoxColumn() With {.ReadOnly = True}, "ID", "Zähler", 60),
            Col(New DataGridViewTextBoxColumn() With {.ReadOnly = True}, "Data", "Datum", 80, "d"),
            Col(New DataGridViewTextBoxColumn() With {.ReadOnly = True}, "Numero", "Nummer", 60),
            Col(New DataGridViewTextBoxColumn() With {.ReadOnly = True}, "ConsegnaNote", "Noten", 220),
            Col(New DataGridViewTextBoxColumn() With {.ReadOnly = True, .Visible = ShowPoolCliDesc AndAlso DocView.Table.Columns.Contains("PoolCliDesc")},
                If(DocView.Table.Columns.Contains("PoolCliDesc"), "PoolCliDesc", ""), "Poolkunde", 180),
            Col(New DataGridViewTextBoxColumn() With {.ReadOnly = True}, "", "Betrag", 100)})
        ' The two check-box columns are added first, so indexes 0 and 1 are Selez and Testata;
        ' display mode hides them.
        GridDoc.Columns(0).Visible = (Mode <> "Display")
        GridDoc.Columns(1).Visible = (Mode <> "Display")
        GridDoc.DataSource = DocView
        GridDetail.Columns.Clear()
        GridDetail.Columns.AddRange(New DataGridViewColumn() {
            Col(New DataGridViewTextBoxColumn(), "ModID", "Kodex", 70), Col(New DataGridViewTextBoxColumn(), "MisID", "Mass", 40),
            Col(New DataGridViewTextBoxColumn(), "ColID", "Ausf.", 40), Col(New DataGridViewTextBoxColumn(), "DescMod", "Beschreibung", 250),
            Col(New DataGridViewTextBoxColumn(), "Quantita", "Menge", 60), Col(New DataGridViewTextBoxColumn(), "QEvaso", "geliefert", 60),
            Col(New DataGridViewTextBoxColumn(), "Prezzo", "Preis", 80, "0.00"), Col(New DataGridViewTextBoxColumn(), "Importo", "Betrag", 90, "#,##0.00")})
        GridDetail.DataSource = DetailView
        ShowLines()
        SetButRiportaEnabled()
    End Sub

    ''' <summary>The lines of the current document.</summary>
    Private Sub ShowLines()
        If DetailView Is Nothing Then Return
        Dim key As String = If(DaTipoDocumento = "DaOrdine", "OrdineID", "OffertaID")
        ' With no bound current row, id stays -1 and the filter becomes, for example, "OrdineID =
        ' -1".
        Dim id As Integer = -1
        If GridDoc.CurrentRow IsNot Nothing AndAlso TypeOf GridDoc.CurrentRow.DataBoundItem Is DataRowView Then
            id = CInt(CType(GridDoc.CurrentRow.DataBoundItem, DataRowView)("ID"))
        End If
        DetailView.RowFilter = key & " = " & id
    End Sub

    Private Sub GridDoc_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ShowLines()
        SetButRiportaEnabled()
    End Sub

    ''' <summary>The "Betrag" column: the sum of the document's lines.</summary>
    Private Sub GridDoc_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
        ' Only the last column, Betrag, is computed here; header cells (RowIndex -1) and calls
        ' before ShowDocuments are skipped.
        If e.ColumnIndex <> GridDoc.Columns.Count - 1 OrElse e.RowIndex < 0 OrElse DetailView Is Nothing Then Return
        Dim drv As DataRowView = TryCast(GridDoc.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If drv Is Nothing Then Return
        Dim key As String = If(DaTipoDocumento = "DaOrdine", "OrdineID", "OffertaID")
        ' Compute runs on the whole line table and not the filtered view, so every row shows its
        ' own total. Lines of 10.50 and 4.50 show "15.00" in the default format; with no lines the
        ' sum is DBNull and 0 is shown.
        Dim tot As Object = DetailView.Table.Compute("Sum(Importo)", key & " = " & CInt(drv("ID")))
        e.Value = If(tot Is DBNull.Value, 0D, CDec(tot)).ToString(If(String.IsNullOrEmpty(FormatPrezziTot), "#,##0.00", FormatPrezziTot))
        e.FormattingApplied = True
    End Sub

    Private Sub CheckSelezAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If DocView Is Nothing Then Return
        ' Sets Selez on every document and leaves Testata unchanged.
        For Each drv As DataRowView In DocView
            drv.Row("Selez") = CheckSelezAll.Checked
        Next
        SetButRiportaEnabled()
    End Sub

    Private Sub SetButRiportaEnabled()
        Dim selez As Boolean = False
        If DocView IsNot Nothing Then
            For Each drv As DataRowView In DocView
                ' The button is enabled as soon as one document is ticked.
                If CBool(drv("Selez")) Then selez = True : Exit For
            Next
        End If
        butRiporta.Enabled = selez
    End Sub

    ''' <summary>Keeps only the chosen documents and their lines, with one of them giving the header data (Testata).</summary>
    Private Sub butRiporta_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Commits a pending edit so the last tick is in the rows before they are read.
        GridDoc.EndEdit()
        Dim ordini As Boolean = (DaTipoDocumento = "DaOrdine")
        Dim head As DataTable = DocView.Table
        Dim lines As DataTable = DetailView.Table
        Dim key As String = If(ordini, "OrdineID", "OffertaID")
        Dim chosen As New List(Of Integer)
        For Each dr As DataRow In head.Rows
            If CBool(dr("Selez")) Then chosen.Add(CInt(dr("ID")))
        Next
        ' Delete only marks these filled rows as deleted, so the For Each can go on; AcceptChanges
        ' then removes them from the table.
        For Each dr As DataRow In lines.Rows
            If Not chosen.Contains(CInt(dr(key))) Then dr.Delete()
        Next
        lines.AcceptChanges()
        Dim testata As Boolean = False
        For Each dr As DataRow In head.Rows
            If Not CBool(dr("Selez")) Then
                dr.Delete()
            ElseIf CBool(dr("Testata")) Then
                testata = True
            End If
        Next
        head.AcceptChanges()
        ' If no kept document has Testata, the last one in the table takes it: with documents 5
        ' and 8 kept in that order and neither marked, 8 gives the header.
        If Not testata AndAlso head.Rows.Count > 0 Then head.Rows(head.Rows.Count - 1)("Testata") = True
        SelOk = True
        Close()
    End Sub

End Class
