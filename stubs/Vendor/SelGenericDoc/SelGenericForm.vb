' Stand-in for the vendor's SelGenericDoc.SelGenericForm: lists the documents of a customer
' (SelectedCliID; all customers when 0) of one kind - offers, orders, delivery notes or invoices -
' shows the lines of the document picked, and hands back the lines ticked as
' SelectedDocumentiDetail (Nothing when none), with the columns by position as the detail tables
' have them: 0 ID, 1 DocID, 2 ModID, 3 MisID, 4 ColID, 5 Gruppo, 6 DescMod, 7 DescMis, 8 DescCol,
' 9 Quantita, 10 Prezzo, 11 Importo, 12 Note, 13 Sconto, 14 Provvigione, 15 CodControl.
Namespace SelGenericDoc

    Public Class SelGenericForm
        Inherits Form

        Public Property SelectedCliID As Integer
        Public Property SelectedDocumentiDetail As DataTable

        ' Caption, header table, detail table, the detail's key to the header.
        Private Shared ReadOnly Kinds(,) As String = {
            {"Angebote", "Offerte", "OfferteDetail", "OffertaID"},
            {"Aufträge", "Ordini", "OrdiniDetail", "OrdineID"},
            {"Lieferscheine", "Bolle", "BolleDetail", "BollaID"},
            {"Rechnungen", "Fatture", "FattureDetail", "FatturaID"}}

        Private Shared ReadOnly DetailCols() As String = {"ID", "DocID", "ModID", "MisID", "ColID", "Gruppo", "DescMod", "DescMis", "DescCol", "Quantita", "Prezzo", "Importo", "Note", "Sconto", "Provvigione", "CodControl"}

        Private ReadOnly ComboTipo As New ComboBox() With {.Name = "ComboTipo", .DropDownStyle = ComboBoxStyle.DropDownList, .Width = 160}
        Private ReadOnly GridDoc As New DataGridView() With {.Name = "GridDoc", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        Private ReadOnly GridRighe As New DataGridView() With {.Name = "GridRighe", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
        Private ReadOnly butOk As New Button() With {.Name = "butOk", .Text = "Zeilen übernehmen", .AutoSize = True}
        Private ReadOnly butAnnulla As New Button() With {.Name = "butAnnulla", .Text = "Abbrechen", .AutoSize = True}
        Private Righe As DataTable

        Public Sub New()
            Text = "Zeilen aus anderen Dokumenten"
            Size = New Size(900, 600)
            StartPosition = FormStartPosition.CenterParent
            For i As Integer = 0 To Kinds.GetLength(0) - 1
                ComboTipo.Items.Add(Kinds(i, 0))
            Next
            Dim top As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .Height = 32}
            top.Controls.Add(ComboTipo)
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butAnnulla, butOk})
            Dim split As New SplitContainer() With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
            split.Panel1.Controls.Add(GridDoc)
            split.Panel2.Controls.Add(GridRighe)
            Controls.Add(split)
            Controls.Add(top)
            Controls.Add(bottom)
            CancelButton = butAnnulla
            AddHandler ComboTipo.SelectedIndexChanged, Sub() LoadDocumenti()
            AddHandler GridDoc.SelectionChanged, Sub() LoadRighe()
            AddHandler butOk.Click, Sub() Conferma()
            AddHandler butAnnulla.Click, Sub()
                                             SelectedDocumentiDetail = Nothing
                                             DialogResult = DialogResult.Cancel
                                         End Sub
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If SelectedCliID <> 0 Then Text &= " - Kunde Nr. " & SelectedCliID
            ComboTipo.SelectedIndex = 0
        End Sub

        Private Sub LoadDocumenti()
            Dim k As Integer = ComboTipo.SelectedIndex
            If k < 0 Then Return
            Dim sql As String = "SELECT ID, Numero, Data, CliID FROM " & Kinds(k, 1)
            If SelectedCliID <> 0 Then sql &= " WHERE CliID = @CliID"
            Try
                GridDoc.DataSource = VendorCommon.FillTable(VendorCommon.ConnStr(), sql & " ORDER BY Data DESC", "@CliID", SelectedCliID)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            LoadRighe()
        End Sub

        Private Sub LoadRighe()
            Dim k As Integer = ComboTipo.SelectedIndex
            Righe = New DataTable()
            Righe.Columns.Add("Sel", GetType(Boolean))
            If k >= 0 AndAlso GridDoc.CurrentRow IsNot Nothing AndAlso GridDoc.CurrentRow.DataBoundItem IsNot Nothing Then
                Dim docID As Object = CType(GridDoc.CurrentRow.DataBoundItem, DataRowView)("ID")
                Dim cols As New List(Of String)
                For Each c As String In DetailCols
                    cols.Add(If(c = "DocID", Kinds(k, 3) & " AS DocID", c))
                Next
                Dim t As DataTable = VendorCommon.FillTable(VendorCommon.ConnStr(), "SELECT " & String.Join(", ", cols) & " FROM " & Kinds(k, 2) & " WHERE " & Kinds(k, 3) & " = @DocID ORDER BY ID", "@DocID", docID)
                Righe.Merge(t, False, MissingSchemaAction.Add)
                For Each r As DataRow In Righe.Rows
                    r("Sel") = True
                Next
            End If
            GridRighe.DataSource = Righe
            For Each c As DataGridViewColumn In GridRighe.Columns
                c.ReadOnly = c.Name <> "Sel"
            Next
        End Sub

        Private Sub Conferma()
            GridRighe.EndEdit()
            Dim res As DataTable = Nothing
            If Righe IsNot Nothing AndAlso Righe.Columns.Contains("ID") Then
                res = Righe.Clone()
                res.Columns.Remove("Sel")
                For Each r As DataRow In Righe.Rows
                    If r("Sel") Is DBNull.Value OrElse Not CBool(r("Sel")) Then Continue For
                    Dim n As DataRow = res.NewRow()
                    For Each c As DataColumn In res.Columns
                        n(c.ColumnName) = r(c.ColumnName)
                    Next
                    res.Rows.Add(n)
                Next
                If res.Rows.Count = 0 Then res = Nothing
            End If
            SelectedDocumentiDetail = res
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
