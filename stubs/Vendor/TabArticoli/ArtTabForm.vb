' Stand-in for the vendor's article tables form TabArticoli.ArtTabForm: edits the article groups
' (TabArtGruppi), colours (TabColori) and sizes (TabMisure) on the pages TabPageGruppi,
' TabPageColori and TabPageMisure, opens on the page TabControlName names, and raises TabsUpdated
' after a save.
Namespace TabArticoli

    Public Class ArtTabForm
        Inherits VendorCommon.TabbedTableForm

        Public Property TabControlName As String = ""
        Public Event TabsUpdated()

        Public Sub New()
            Text = "Artikeltabellen"
            AddPage("TabPageGruppi", "Gruppen", "TabArtGruppi", {"ID"}, "ID")
            AddPage("TabPageColori", "Farben", "TabColori", {"ID"}, "ID")
            AddPage("TabPageMisure", "Masse", "TabMisure", {"ID"}, "ID")
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            SelectPage(TabControlName)
        End Sub

        Protected Overrides Sub OnTableSaved(tableName As String)
            RaiseEvent TabsUpdated()
        End Sub

    End Class

End Namespace
