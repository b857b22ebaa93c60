' 006_Ordini, the customer orders: the order window opens from the start with its lists filled from
' the database, and its menus open the order print, the supplier orders and the web orders; the
' copy from another company is offered only with the MoreComp option (none here).
Imports System.Threading

Public Class OrdiniTests

    Private ReadOnly Db As New TestDb(NameOf(OrdiniTests))

    Private Sub NewOrder(customer As String)
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Localita, Status) VALUES (@p0, N'Deu', N'BASE', N'Bozen', 0)", customer)
        Dim cliID As Integer = CInt(Db.Query("SELECT ID FROM Clienti WHERE RagioneSoc = @p0", customer).Rows(0)(0))
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, Preparato, Evaso, PoolCliID, LayoutInsegna) VALUES (@p0, @p1, N'MAIN', 0, 0, 0, N'woodcarvings')", Date.Today, cliID)
        Dim ordID As Integer = CInt(Db.Query("SELECT ID FROM Ordini WHERE CliID = @p0", cliID).Rows(0)(0))
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, QEvaso, QPreparato, CodControl, OffDetailID, OffID, OrdiniForID) " &
                "VALUES (@p0, N'KR100', N'-', N'-', N'KRIPPE', N'Krippe', 2, 10, 20, 0, 0, N'0F01030700         0000000000000', 0, 0, 0)", ordID)
    End Sub

    Private Shared Sub ClearMessages()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    ' Called on the UI thread (inside Ui.WaitFor).
    Private Shared Function OpenFormNames() As String()
        Return Application.OpenForms.Cast(Of Form)().Select(Function(x) x.GetType().FullName).ToArray()
    End Function

    <Fact>
    Public Sub OrderWindowOpensWithItsListsFilled()
        NewOrder("Holzwerk Alpin")
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        ClearMessages()

        Dim f As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Try
            Assert.Equal("VENDITA", Ui.Run(Function() CStr(CType(f.ComboCausaleTrasp.Items(0), DataRowView)("ID"))))
            Assert.Equal(1, Ui.Run(Function() f.ComboPagamID.Items.Count))
            Assert.Equal(1, Ui.Run(Function() f.ComboOperatore.Items.Count))
            Assert.Equal(5, Ui.Run(Function() f.ComboSpedNaz.Items.Count))

            ' "Ändern" lists the open orders of the last days.
            Ui.Run(Sub() f.MenuEdit.PerformClick())
            Assert.Equal(1, Ui.Run(Function() f.DataViewOrdini.Count))
            Assert.Equal("Holzwerk Alpin", Ui.Run(Function() CStr(f.DataViewOrdini(0)("RagioneSoc"))))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub MenusOpenPrintSupplierAndWebOrderWindows()
        NewOrder("Tischlerei Berg")
        ClearMessages()
        Dim dialogs As New List(Of String)
        Ui.OnDialog = Sub(d)
                          SyncLock dialogs
                              dialogs.Add(d.GetType().FullName)
                          End SyncLock
                          d.Close()
                      End Sub

        Dim f As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Try
            Ui.Run(Sub() f.MenuStampa.PerformClick())
            Ui.Run(Sub() f.MenuOrdFornitori.PerformClick())
            Assert.True(Ui.WaitFor(Function() OpenFormNames().Contains("Ordini.OrdiniStampa") AndAlso OpenFormNames().Contains("Ordini.OrdFornitoriForm")))

            ' The web orders open as a dialog.
            Ui.Run(Sub() f.MenuOrdineDaWebshop.PerformClick())
            Assert.Contains("Ordini.OrdiniWebForm", dialogs)

            ' Copying orders from another company needs the MoreComp option, which this
            ' installation has not: the menu stays hidden, the window itself opens.
            Assert.False(Ui.Run(Function() f.MenuOrdineDaDitta.Visible))
            Ui.Run(Sub() Call New Ordini.OrdiniDaDitta().Show())
            Assert.True(Ui.WaitFor(Function() OpenFormNames().Contains("Ordini.OrdiniDaDitta")))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.OnDialog = Nothing
            Ui.Run(Sub()
                       For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                           If o.GetType().Namespace = "Ordini" AndAlso o IsNot f Then o.Close()
                       Next
                       f.Close()
                   End Sub)
        End Try
    End Sub

End Class
