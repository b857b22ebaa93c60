' Stand-in helper shared by the vendor's table-maintenance forms below (TabVendite, TabArticoli,
' TabListePrezzi): a window with one page per table, each page a grid of the table's rows, and
' "Speichern" writing the changed pages back.
Namespace VendorCommon

    Public MustInherit Class TabbedTableForm
        Inherits Form

        Protected ReadOnly Tabs As New TabControl() With {.Name = "TabControl1", .Dock = DockStyle.Fill}
        Protected ReadOnly butSalva As New Button() With {.Name = "butSalva", .Text = "Speichern", .AutoSize = True}
        Protected ReadOnly butChiudi As New Button() With {.Name = "butChiudi", .Text = "Schließen", .AutoSize = True}
        Private ReadOnly Panels As New List(Of TableEditPanel)

        Public Sub New()
            Size = New Size(900, 560)
            StartPosition = FormStartPosition.CenterParent
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butChiudi, butSalva})
            Controls.Add(Tabs)
            Controls.Add(bottom)
            AddHandler butSalva.Click, Sub() SaveAll()
            AddHandler butChiudi.Click, Sub() Close()
        End Sub

        ''' <summary>Adds a page named pageName editing tableName (key keyCols).</summary>
        Protected Sub AddPage(pageName As String, caption As String, tableName As String, keyCols() As String, Optional orderBy As String = "")
            Dim p As New TabPage(caption) With {.Name = pageName}
            Dim ed As New TableEditPanel(ConnStr(), tableName, keyCols, orderBy) With {.Name = "Grid" & tableName}
            p.Controls.Add(ed)
            Tabs.TabPages.Add(p)
            Panels.Add(ed)
        End Sub

        Protected Sub SelectPage(pageName As String)
            If pageName IsNot Nothing AndAlso Tabs.TabPages.ContainsKey(pageName) Then Tabs.SelectedTab = Tabs.TabPages(pageName)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            For Each ed As TableEditPanel In Panels
                Try
                    ed.LoadRows()
                Catch ex As Exception
                    MessageBox.Show(ed.TableName & ": " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
        End Sub

        ''' <summary>Called with the table name of each page that was saved.</summary>
        Protected Overridable Sub OnTableSaved(tableName As String)
        End Sub

        Private Sub SaveAll()
            For Each ed As TableEditPanel In Panels
                Try
                    If ed.SaveRows() Then OnTableSaved(ed.TableName)
                Catch ex As Exception
                    MessageBox.Show(ed.TableName & ": " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
        End Sub

    End Class

End Namespace
