' Stand-in for the vendor's customer/supplier search CliForQuery.CliForQ1: lists the rows of
' Clienti (or Fornitori, CliForTyp) whose name, place or number match the search text and hands
' back the one chosen: CliForID (0 when cancelled), CliForName, CliForListino, DistributorID (the
' owner of a pool customer, whose SpedNome is "pool# <owner ID>"), IsPwd (the customer has a
' password), CurrInsegna (the customer's shop sign, where Clienti has one) and ShowBloccoNote (open
' the notes pad, ticked when the customer has notes). Pool customers are listed only with
' ShowQueryPoolCli; ChkLingua / ChkListino refuse a customer without language / price list.
Namespace CliForQuery

    Public Class CliForQ1
        Inherits Form

        Public Property CliForTyp As String = "Clienti"
        Public Property CliForCaption As String = ""
        Public Property ChkLingua As Boolean
        Public Property ChkListino As Boolean
        Public Property ShowQueryPoolCli As Boolean
        Public Property CurrInsegna As String = ""
        Public Property CliForID As Integer
        Public Property CliForName As String = ""
        Public Property CliForListino As String = ""
        Public Property DistributorID As Integer
        Public Property IsPwd As Boolean
        Public Property ShowBloccoNote As Boolean

        Private ReadOnly PkgName As String
        Private ReadOnly txbCerca As New TextBox() With {.Name = "txbCerca"}
        Private ReadOnly butCerca As New Button() With {.Text = "Suchen", .Name = "butCerca"}
        Private ReadOnly Grid As New DataGridView() With {.Name = "GridCliFor"}
        Private ReadOnly chkBloccoNote As New CheckBox() With {.Text = "Notizblock öffnen", .AutoSize = True, .Name = "chkBloccoNote"}
        Private ReadOnly butOk As New Button() With {.Text = "OK", .Name = "butOk"}
        Private ReadOnly butAnnulla As New Button() With {.Text = "Abbrechen", .Name = "butAnnulla"}
        Private Rows As DataTable

        Public Sub New(pkgName As String)
            Me.PkgName = pkgName
            Text = "Suche"
            Size = New Size(760, 480)
            StartPosition = FormStartPosition.CenterParent
            Dim top As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .Height = 32}
            txbCerca.Width = 300
            top.Controls.AddRange(New Control() {New Label() With {.Text = "Name / Ort / Nr.:", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}, txbCerca, butCerca})
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butAnnulla, butOk, chkBloccoNote})
            Grid.Dock = DockStyle.Fill
            Grid.ReadOnly = True
            Grid.AllowUserToAddRows = False
            Grid.AllowUserToDeleteRows = False
            Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Grid.MultiSelect = False
            Controls.Add(Grid)
            Controls.Add(top)
            Controls.Add(bottom)
            AcceptButton = butCerca
            CancelButton = butAnnulla
            AddHandler butCerca.Click, Sub() Cerca()
            AddHandler butOk.Click, Sub() Scegli()
            AddHandler butAnnulla.Click, Sub()
                                             CliForID = 0
                                             DialogResult = DialogResult.Cancel
                                         End Sub
            AddHandler Grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then Scegli()
            AddHandler Grid.SelectionChanged, Sub() chkBloccoNote.Checked = HasNote(CurrentRow())
        End Sub

        Private ReadOnly Property Tabella As String
            Get
                Return If(String.Equals(CliForTyp, "Fornitori", StringComparison.OrdinalIgnoreCase), "Fornitori", "Clienti")
            End Get
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = If(CliForCaption <> "", CliForCaption, If(Tabella = "Fornitori", "Lieferanten", "Kunden")) & " suchen"
            Cerca()
        End Sub

        ''' <summary>Lists the customers or suppliers matching the search text (all for an empty text).</summary>
        Public Sub Cerca()
            Dim q As String = txbCerca.Text.Trim()
            Dim sql As String = "SELECT * FROM " & Tabella & " WHERE (@Q = '' OR RagioneSoc LIKE @Like OR Localita LIKE @Like OR CAST(ID AS nvarchar(20)) = @Q)"
            If Tabella = "Clienti" AndAlso Not ShowQueryPoolCli Then sql &= " AND (SpedNome IS NULL OR SpedNome NOT LIKE 'pool# %')"
            Rows = VendorCommon.FillTable(VendorCommon.ConnStr(), sql & " ORDER BY RagioneSoc", "@Q", q, "@Like", "%" & q & "%")
            Grid.DataSource = Rows
            For Each c As DataGridViewColumn In Grid.Columns
                c.Visible = Array.IndexOf({"ID", "RagioneSoc", "Indirizzo", "Cap", "Localita", "Provincia", "Telefono", "Lingua", "Listino"}, c.Name) >= 0
            Next
        End Sub

        Private Function CurrentRow() As DataRow
            If Grid.CurrentRow Is Nothing OrElse Grid.CurrentRow.Index < 0 Then Return Nothing
            Dim drv As DataRowView = TryCast(Grid.CurrentRow.DataBoundItem, DataRowView)
            Return If(drv Is Nothing, Nothing, drv.Row)
        End Function

        Private Function HasNote(r As DataRow) As Boolean
            If r Is Nothing Then Return False
            Try
                Dim v As Object = VendorCommon.Scalar(VendorCommon.ConnStr(), "SELECT Note FROM CliForNote WHERE CliForTyp = @Typ AND CliForID = @ID", "@Typ", Tabella, "@ID", r("ID"))
                Return VendorCommon.Txt(v).Trim() <> ""
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Takes the current row of the list, unless ChkLingua / ChkListino refuse it.</summary>
        Private Function Scegli() As Boolean
            Dim r As DataRow = CurrentRow()
            If r Is Nothing Then Return False
            If ChkLingua AndAlso r.Table.Columns.Contains("Lingua") AndAlso VendorCommon.Txt(r("Lingua")).Trim() = "" Then
                MessageBox.Show("Keine Sprache für Nr. " & CStr(r("ID")) & " definiert!", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If ChkListino AndAlso r.Table.Columns.Contains("Listino") AndAlso VendorCommon.Txt(r("Listino")).Trim() = "" Then
                MessageBox.Show("Keine Preisliste für Nr. " & CStr(r("ID")) & " definiert!", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            CliForID = CInt(r("ID"))
            CliForName = VendorCommon.Txt(r("RagioneSoc"))
            If r.Table.Columns.Contains("Listino") Then CliForListino = VendorCommon.Txt(r("Listino"))
            DistributorID = 0
            If r.Table.Columns.Contains("SpedNome") Then
                Dim sped As String = VendorCommon.Txt(r("SpedNome"))
                Dim owner As Integer
                If sped.StartsWith("pool# ") AndAlso Integer.TryParse(sped.Substring(6).Trim(), owner) Then DistributorID = owner
            End If
            IsPwd = r.Table.Columns.Contains("Password") AndAlso VendorCommon.Txt(r("Password")).Trim() <> ""
            If r.Table.Columns.Contains("Insegna") AndAlso VendorCommon.Txt(r("Insegna")).Trim() <> "" Then CurrInsegna = VendorCommon.Txt(r("Insegna")).Trim()
            ShowBloccoNote = chkBloccoNote.Checked
            DialogResult = DialogResult.OK
            Return True
        End Function

    End Class

End Namespace
