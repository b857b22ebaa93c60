' Stand-in for the vendor's settings form Impostazioni.ImpostazioniForm: the items of the settings
' file (Config.Config) by topic - TabAnagrafe (general and import), TabVendita (delivery notes and
' sales), TabFattura (invoices), TabOrdini (orders and offers), TabStat (statistics) - each page a
' list of name and value that can be changed or extended. It opens on the page TabControlName
' names; "Speichern" writes the changed items (Config.Config.WriteCfg) and raises ConfigUpdated.
Namespace Impostazioni

    Public Class ImpostazioniForm
        Inherits Form

        Public Property TabControlName As String = ""
        Public Event ConfigUpdated()

        ' Page name, caption, name prefixes of its items ("" = every item no other page takes).
        Private Shared ReadOnly Pagine(,) As String = {
            {"TabAnagrafe", "Allgemein", ""},
            {"TabVendita", "Verkauf", "Bol;Vend;Sales;Sconto;Mag;Doc;Insegna;EnableInsegna;ElrirenLayout;SimoartLayout;Listino;CompoInAllMisure;TestoDoc;Nation"},
            {"TabFattura", "Rechnungen", "Fatt;Ricevuta;FE_;ReverseCharge;SelDoc;ChkRif"},
            {"TabOrdini", "Aufträge", "Ord;Off"},
            {"TabStat", "Statistik", "Stat;Arch"}}

        Private ReadOnly Tabs As New TabControl() With {.Name = "TabControl1", .Dock = DockStyle.Fill}
        Private ReadOnly butSalva As New Button() With {.Name = "butSalva", .Text = "Speichern", .AutoSize = True}
        Private ReadOnly butChiudi As New Button() With {.Name = "butChiudi", .Text = "Schließen", .AutoSize = True}
        Private ReadOnly Tabelle As New List(Of DataTable)

        Public Sub New()
            Text = "Einstellungen"
            Size = New Size(720, 560)
            StartPosition = FormStartPosition.CenterParent
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butChiudi, butSalva})
            Controls.Add(Tabs)
            Controls.Add(bottom)
            AddHandler butSalva.Click, Sub() Salva()
            AddHandler butChiudi.Click, Sub() Close()
        End Sub

        Private Shared Function PaginaDi(key As String) As Integer
            For i As Integer = 1 To Pagine.GetLength(0) - 1
                For Each p As String In Pagine(i, 2).Split(";"c)
                    If key.StartsWith(p, StringComparison.Ordinal) Then Return i
                Next
            Next
            Return 0
        End Function

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Global.Config.Config.LoadDOM()
            Dim items As Hashtable = Global.Config.Config.xItem
            For i As Integer = 0 To Pagine.GetLength(0) - 1
                Dim t As New DataTable(Pagine(i, 0))
                t.Columns.Add("Name", GetType(String))
                t.Columns.Add("Wert", GetType(String))
                Dim keys As New List(Of String)
                If items IsNot Nothing Then
                    For Each k As Object In items.Keys
                        If PaginaDi(CStr(k)) = i Then keys.Add(CStr(k))
                    Next
                End If
                keys.Sort(StringComparer.OrdinalIgnoreCase)
                For Each k As String In keys
                    t.Rows.Add(k, CStr(items(k)))
                Next
                t.AcceptChanges()
                Tabelle.Add(t)
                Dim g As New DataGridView() With {.Name = "Grid" & Pagine(i, 0), .Dock = DockStyle.Fill, .DataSource = t}
                Dim p As New TabPage(Pagine(i, 1)) With {.Name = Pagine(i, 0)}
                p.Controls.Add(g)
                Tabs.TabPages.Add(p)
            Next
            If TabControlName IsNot Nothing AndAlso Tabs.TabPages.ContainsKey(TabControlName) Then Tabs.SelectedTab = Tabs.TabPages(TabControlName)
        End Sub

        Private Sub Salva()
            For Each p As TabPage In Tabs.TabPages
                CType(p.Controls(0), DataGridView).EndEdit()
            Next
            Dim saved As Boolean = False
            For Each t As DataTable In Tabelle
                If BindingContext(t) IsNot Nothing Then BindingContext(t).EndCurrentEdit()
                For Each r As DataRow In t.Rows
                    If r.RowState <> DataRowState.Added AndAlso r.RowState <> DataRowState.Modified Then Continue For
                    Dim k As String = VendorCommon.Txt(r("Name")).Trim()
                    If k = "" Then Continue For
                    If Not Global.Config.Config.WriteCfg(k, VendorCommon.Txt(r("Wert"))) Then
                        MessageBox.Show(k & ": " & Global.Config.Config.CfgMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If
                    saved = True
                Next
                t.AcceptChanges()
            Next
            If saved Then RaiseEvent ConfigUpdated()
        End Sub

    End Class

    ''' <summary>Stand-in for the vendor's Impostazioni.ComCfg, which one part only declares a variable of.</summary>
    Public Class ComCfg
    End Class

End Namespace
