' Stand-in for the vendor's customer/supplier record form ClientiFornitori.CliForForm: one record of
' Clienti (or Fornitori, CliForTyp) shown field by field for editing. With NewCliFor it is a new
' record filled from HashCliForImport (column name -> value; the imported "ID" and "Trasferito" of a
' shop customer become Libero2ID, the shop ID in seven digits followed by 1 when transferred, else
' 0), otherwise the first record of SelectedCliForArray. "Speichern" checks language / price list
' (ChkLingua / ChkListino), writes the record, sets SomeSaved and puts its ID first in
' SelectedCliForArray.
Imports System.Data.SqlClient

Namespace ClientiFornitori

    Public Class CliForForm
        Inherits Form

        Public Property NewCliFor As Boolean
        Public Property CliForTyp As String = "Clienti"
        Public Property CliForCaption As String = ""
        Public Property SelectedCliForArray As ArrayList
        Public Property HashCliForImport As Hashtable
        Public Property ChkLingua As Boolean
        Public Property ChkListino As Boolean
        Public Property QueryStatus As String = ""
        Public Property SomeSaved As Boolean

        Private ReadOnly PkgName As String
        Private ReadOnly Grid As New DataGridView() With {.Name = "GridCampi", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
        Private ReadOnly butSalva As New Button() With {.Name = "butSalva", .Text = "Speichern", .AutoSize = True}
        Private ReadOnly butChiudi As New Button() With {.Name = "butChiudi", .Text = "Schließen", .AutoSize = True}
        Private Record As DataTable
        Private Campi As DataTable

        Public Sub New(pkgName As String)
            Me.PkgName = pkgName
            Size = New Size(560, 640)
            StartPosition = FormStartPosition.CenterParent
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butChiudi, butSalva})
            Controls.Add(Grid)
            Controls.Add(bottom)
            AddHandler butSalva.Click, Sub() Salva()
            AddHandler butChiudi.Click, Sub() Close()
        End Sub

        Private ReadOnly Property Tabella As String
            Get
                Return If(String.Equals(CliForTyp, "Fornitori", StringComparison.OrdinalIgnoreCase), "Fornitori", "Clienti")
            End Get
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = If(CliForCaption <> "", CliForCaption, Tabella) & If(NewCliFor, " - neu", "")
            Dim cs As String = VendorCommon.ConnStr()
            If NewCliFor OrElse SelectedCliForArray Is Nothing OrElse SelectedCliForArray.Count = 0 Then
                Record = VendorCommon.FillTable(cs, "SELECT * FROM " & Tabella & " WHERE 1 = 0")
                Dim r As DataRow = Record.NewRow()
                If HashCliForImport IsNot Nothing Then
                    For Each k As Object In HashCliForImport.Keys
                        Dim name As String = CStr(k)
                        If name = "ID" OrElse Not Record.Columns.Contains(name) Then Continue For
                        Dim v As Object = HashCliForImport(k)
                        If v Is Nothing Then v = DBNull.Value
                        r(name) = v
                    Next
                    If HashCliForImport.ContainsKey("ID") AndAlso Record.Columns.Contains("Libero2ID") AndAlso IsNumeric(HashCliForImport("ID")) Then
                        Dim trasf As Boolean = HashCliForImport.ContainsKey("Trasferito") AndAlso HashCliForImport("Trasferito") IsNot DBNull.Value AndAlso CBool(HashCliForImport("Trasferito"))
                        r("Libero2ID") = CStr(CInt(HashCliForImport("ID"))).PadLeft(7, "0"c) & If(trasf, "1", "0")
                    End If
                End If
                Record.Rows.Add(r)
            Else
                Record = VendorCommon.FillTable(cs, "SELECT * FROM " & Tabella & " WHERE ID = @ID", "@ID", SelectedCliForArray(0))
            End If
            Campi = New DataTable()
            Campi.Columns.Add("Feld", GetType(String))
            Campi.Columns.Add("Wert", GetType(String))
            If Record.Rows.Count > 0 Then
                For Each c As DataColumn In Record.Columns
                    Campi.Rows.Add(c.ColumnName, If(Record.Rows(0)(c) Is DBNull.Value, "", Convert.ToString(Record.Rows(0)(c))))
                Next
            End If
            Grid.DataSource = Campi
            Grid.Columns("Feld").ReadOnly = True
            Grid.Columns("Wert").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End Sub

        Private Function Valore(name As String) As String
            For Each r As DataRow In Campi.Rows
                If CStr(r("Feld")) = name Then Return VendorCommon.Txt(r("Wert")).Trim()
            Next
            Return ""
        End Function

        Private Sub Salva()
            Grid.EndEdit()
            If Record Is Nothing OrElse Record.Rows.Count = 0 Then Return
            If ChkLingua AndAlso Record.Columns.Contains("Lingua") AndAlso Valore("Lingua") = "" Then
                MessageBox.Show("Bitte die Sprache angeben!", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            If ChkListino AndAlso Record.Columns.Contains("Listino") AndAlso Valore("Listino") = "" Then
                MessageBox.Show("Bitte die Preisliste angeben!", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            Dim row As DataRow = Record.Rows(0)
            Try
                For Each c As DataColumn In Record.Columns
                    Dim s As String = Valore(c.ColumnName)
                    Dim v As Object = DBNull.Value
                    If s <> "" Then v = If(c.DataType Is GetType(Boolean), CObj(s = "1" OrElse s.Equals("True", StringComparison.OrdinalIgnoreCase)), Convert.ChangeType(s, c.DataType))
                    If Not Equals(row(c), v) Then row(c) = v
                Next
                Dim cs As String = VendorCommon.ConnStr()
                Dim id As Integer
                If row.RowState = DataRowState.Added Then
                    Dim cols As New List(Of String), vals As New List(Of String), pars As New List(Of Object)
                    For Each c As DataColumn In Record.Columns
                        If row(c) Is DBNull.Value Then Continue For
                        cols.Add("[" & c.ColumnName & "]") : vals.Add("@p" & cols.Count)
                        pars.Add("@p" & cols.Count) : pars.Add(row(c))
                    Next
                    Dim sql As String = "INSERT INTO " & Tabella & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & ")"
                    If row("ID") Is DBNull.Value Then
                        id = CInt(VendorCommon.Scalar(cs, sql & "; SELECT CAST(SCOPE_IDENTITY() AS int)", pars.ToArray()))
                    Else
                        VendorCommon.Exec(cs, sql, pars.ToArray())
                        id = CInt(row("ID"))
                    End If
                    row("ID") = id
                    Record.AcceptChanges()
                Else
                    id = CInt(row("ID", DataRowVersion.Original))
                    VendorCommon.SaveTable(cs, Record, Tabella, {"ID"})
                End If
                SomeSaved = True
                If SelectedCliForArray Is Nothing Then SelectedCliForArray = New ArrayList()
                SelectedCliForArray.Remove(id)
                SelectedCliForArray.Insert(0, id)
                NewCliFor = False
                DialogResult = DialogResult.OK
            Catch ex As Exception
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

    End Class

End Namespace
