' Stand-in for the vendor's web-shop synchroniser ShopDataUpdate.ShopDataUpdateForm, which the web
' orders (006_Ordini, OrdiniWebForm) call to download the new orders and customers of the web shop
' into OrdiniWeb and ClientiWeb. No web shop is reachable here: nothing is downloaded, the window
' (when asked for) says so, and the orders already in OrdiniWeb are worked on as they are.
Namespace ShopDataUpdate

    Public Class ShopDataUpdateForm
        Inherits Form

        Private Const NoShopText As String = "Kein Webshop angeschlossen: es wurden keine neuen Webbestellungen abgeladen."

        Public Sub New()
            Text = "Webshop Datenabgleich"
            Size = New Size(460, 160)
            StartPosition = FormStartPosition.CenterParent
            Dim lab As New Label() With {.Name = "labInfo", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = NoShopText}
            Dim but As New Button() With {.Name = "butChiudi", .Text = "Schließen", .Dock = DockStyle.Bottom}
            AddHandler but.Click, Sub() Close()
            Controls.Add(lab)
            Controls.Add(but)
        End Sub

        ''' <summary>
        ''' Downloads the new web orders; the answer is a flag ("1" done, "0" failed) followed by
        ''' the text to show. With showForm the window is shown first.
        ''' </summary>
        Public Function DownloadOrdiniWeb(ByVal showForm As Boolean) As String
            If showForm Then ShowDialog()
            Return "1" & NoShopText
        End Function

    End Class

End Namespace
