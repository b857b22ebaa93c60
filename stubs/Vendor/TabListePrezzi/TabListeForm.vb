' Stand-in for the vendor's price-list table form TabListePrezzi.TabListeForm: edits the rows of
' TabListePrezzi (ID, surcharge, base list, currency, exchange rate, decimals, rounding, VAT flag,
' real calculation and its parameters), as GetPrezzi reads them.
Namespace TabListePrezzi

    Public Class TabListeForm
        Inherits VendorCommon.TabbedTableForm

        Public Sub New()
            Text = "Preislisten"
            AddPage("TabPageListe", "Preislisten", "TabListePrezzi", {"ID"}, "ID")
        End Sub

    End Class

End Namespace
