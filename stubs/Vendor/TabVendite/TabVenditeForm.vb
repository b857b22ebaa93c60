' Stand-in for the vendor's sales tables form TabVendite.TabVenditeForm: edits the payment terms
' (TabPagamenti), carriers (TabVettori), agents (TabAgenti) and banks (TabBanche), and after a save
' raises the ...Updated event of each table written, so the calling form reloads its lists.
Namespace TabVendite

    Public Class TabVenditeForm
        Inherits VendorCommon.TabbedTableForm

        Public Event TabPagamentiUpdated()
        Public Event TabVettoriUpdated()
        Public Event TabAgentiUpdated()
        Public Event TabBancheUpdated()

        Public Sub New()
            Text = "Tabellen Verkauf"
            AddPage("TabPagamenti", "Zahlungsbedingungen", "TabPagamenti", {"ID"}, "ID")
            AddPage("TabVettori", "Spediteure", "TabVettori", {"ID"}, "ID")
            AddPage("TabAgenti", "Vertreter", "TabAgenti", {"ID"}, "ID")
            AddPage("TabBanche", "Banken", "TabBanche", {"ID"}, "ID")
        End Sub

        Protected Overrides Sub OnTableSaved(tableName As String)
            Select Case tableName
                Case "TabPagamenti" : RaiseEvent TabPagamentiUpdated()
                Case "TabVettori" : RaiseEvent TabVettoriUpdated()
                Case "TabAgenti" : RaiseEvent TabAgentiUpdated()
                Case "TabBanche" : RaiseEvent TabBancheUpdated()
            End Select
        End Sub

    End Class

End Namespace
