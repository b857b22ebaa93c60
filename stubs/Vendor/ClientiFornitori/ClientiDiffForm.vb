' Stand-in for the vendor's ClientiFornitori.ClientiDiffForm: compares the customer CliID with the
' web-shop customer it is linked to (Clienti.Libero2ID: the ClientiWeb ID in its first seven digits).
' DiffClientiClientiWeb answers "no cli", "no link", "no cliweb", "diff" (the differing fields are
' then listed) or "" (no difference); the dialog copies the ticked shop values into Clienti.
Namespace ClientiFornitori

    Public Class ClientiDiffForm
        Inherits Form

        Public Property CliID As Integer

        Private Shared ReadOnly Campi() As String = {"Piva", "RagioneSoc", "Cognome", "Nome", "Indirizzo", "Localita", "Cap", "Nazione",
            "CodFiscale", "Intestazione", "Lingua", "Telefono", "Fax", "EmailDitta", "SpedNome", "SpedInd", "SpedCap", "SpedLoc",
            "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}

        Private ReadOnly Grid As New DataGridView() With {.Name = "GridDiff", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
        Private ReadOnly butOk As New Button() With {.Name = "butOk", .Text = "Shop-Daten übernehmen", .AutoSize = True}
        Private ReadOnly butChiudi As New Button() With {.Name = "butChiudi", .Text = "Schließen", .AutoSize = True}
        Private Diff As DataTable

        Public Sub New()
            Text = "Geänderte Shop-Kundendaten"
            Size = New Size(760, 440)
            StartPosition = FormStartPosition.CenterParent
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butChiudi, butOk})
            Controls.Add(Grid)
            Controls.Add(bottom)
            AddHandler butOk.Click, Sub() Applica()
            AddHandler butChiudi.Click, Sub() Close()
        End Sub

        ''' <summary>Compares the customer with its shop customer (see the top of this file).</summary>
        Public Function DiffClientiClientiWeb() As String
            Dim cs As String = VendorCommon.ConnStr()
            Dim cli As DataTable = VendorCommon.FillTable(cs, "SELECT * FROM Clienti WHERE ID = @ID", "@ID", CliID)
            If cli.Rows.Count = 0 Then Return "no cli"
            Dim link As String = VendorCommon.Txt(cli.Rows(0)("Libero2ID")).Trim()
            If link.Length < 7 OrElse Not IsNumeric(link.Substring(0, 7)) Then Return "no link"
            Dim web As DataTable = VendorCommon.FillTable(cs, "SELECT * FROM ClientiWeb WHERE ID = @ID", "@ID", CInt(link.Substring(0, 7)))
            If web.Rows.Count = 0 Then Return "no cliweb"
            Diff = New DataTable()
            Diff.Columns.Add("Übernehmen", GetType(Boolean))
            Diff.Columns.Add("Feld", GetType(String))
            Diff.Columns.Add("Kunde", GetType(String))
            Diff.Columns.Add("Shop", GetType(String))
            For Each f As String In Campi
                If Not cli.Columns.Contains(f) OrElse Not web.Columns.Contains(f) Then Continue For
                Dim a As String = VendorCommon.Txt(cli.Rows(0)(f)).Trim(), b As String = VendorCommon.Txt(web.Rows(0)(f)).Trim()
                If a <> b Then Diff.Rows.Add(True, f, a, b)
            Next
            Grid.DataSource = Diff
            Return If(Diff.Rows.Count > 0, "diff", "")
        End Function

        Private Sub Applica()
            Grid.EndEdit()
            If Diff Is Nothing Then Return
            Dim sets As New List(Of String), pars As New List(Of Object) From {"@ID", CliID}
            For Each r As DataRow In Diff.Rows
                If Not CBool(r("Übernehmen")) Then Continue For
                sets.Add("[" & CStr(r("Feld")) & "] = @p" & sets.Count)
                pars.Add("@p" & (sets.Count - 1))
                pars.Add(If(CStr(r("Shop")) = "", CObj(DBNull.Value), r("Shop")))
            Next
            If sets.Count > 0 Then VendorCommon.Exec(VendorCommon.ConnStr(), "UPDATE Clienti SET " & String.Join(", ", sets) & " WHERE ID = @ID", pars.ToArray())
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
