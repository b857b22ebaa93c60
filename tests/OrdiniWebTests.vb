' Ordini, the web orders (OrdiniWebForm, opened from the order window's menu as a
' dialog) and the copy of orders from another company (OrdiniDaDitta). The web shop is a
' catalog of its own on the SQL Server stand-in, named by the setting ShopConnection1.
Imports System.Data.SqlClient
Imports System.Threading.Tasks

Public Class OrdiniWebTests
    Implements IDisposable

    ' The shop's catalog first: the catalog made last is the one the program works on.
    Private ReadOnly Shop As New TestDb("OrdiniWebShop")
    Private ReadOnly Db As New TestDb(NameOf(OrdiniWebTests))
    Private ReadOnly Restore As New List(Of Action)
    Private ReadOnly Handled As New HashSet(Of Form)
    Private F As Ordini.OrdiniForm
    Private Web As Ordini.OrdiniWebForm
    Private MenuClick As Task
    Private PickName As String = ""

    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Ui.Run(Sub()
                   For Each o As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Ordini").ToList()
                       o.Dispose()
                   Next
               End Sub)
        If MenuClick IsNot Nothing Then MenuClick.Wait(TimeSpan.FromSeconds(30))
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
    End Sub

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    ' A price list, two groups, a shepherd in two sizes, a lantern; two customers (IDs 1 and 2).
    Private Sub Catalogue(d As TestDb)
        d.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        For Each g As String() In {New String() {"KRIPPE", "Krippenfiguren", "Krippen"}, New String() {"LATERNE", "Laternen", "Licht"}}
            d.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (@p0, @p1, @p2, 1)", g(0), g(1), g(2))
        Next
        d.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur'), (N'-', N'')")
        d.Exec("INSERT INTO TabMisure (ID, MisCm) VALUES (N'10', N'10 cm'), (N'12', N'12 cm'), (N'-', N'')")
        d.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Hirte')")
        d.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA01', N'120 articolo prop no mis-col', N'LATERNE', N'Laterne')")
        For Each a As String() In {New String() {"KR100", "10", "NA", "25", Art}, New String() {"KR100", "12", "NA", "30", Art}, New String() {"LA01", "-", "-", "40", ArtSolo}}
            d.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(4))
            d.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(3)))
        Next
        d.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, Status) VALUES (N'Holzwerk Alpin', N'Via Roma 1', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', 0)")
        d.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
    End Sub

    ' The shop: web customer 501 (Anna Huber) with order 7 of two lines; customer 1 with order 8.
    Private Sub ShopOrders()
        Setting("ShopActive1", "1")
        Setting("ShopConnection1", Shop.ConnectionString)
        Catalogue(Db)
        Shop.Exec("INSERT INTO ClientiWeb (ID, RagioneSoc, Cognome, Nome, Indirizzo, Localita, Cap, Nazione, Lingua, EmailDitta, Telefono, Trasferito) " &
                  "VALUES (501, N'', N'Huber', N'Anna', N'Lauben 5', N'Meran', N'39012', N'ITALIA', N'Deu', N'anna@example.org', N'0473 555', 0)")
        ShopLine(7, Nothing, 501, "KR100", "10", "NA", 2, 25)
        ShopLine(7, Nothing, 501, "LA01", "-", "-", 1, 40)
        ShopLine(8, 1, Nothing, "KR100", "12", "NA", 3, 30)
    End Sub

    Private Sub ShopLine(numero As Integer, cliID As Object, cliWebID As Object, modID As String, misID As String, colID As String, q As Single, prezzo As Decimal)
        Shop.Exec("INSERT INTO OrdiniWeb (Data, Numero, CliID, CliWebID, ModID, MisID, ColID, Gruppo, Qord, Prezzo, TabID, Trasferito, PoolCliID) " &
                  "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, N'BASE', 0, 0)", Date.Today, numero, cliID, cliWebID, modID, misID, colID,
                  If(modID = "LA01", "LATERNE", "KRIPPE"), q, prezzo)
    End Sub

    ' The order window (in the layout that offers the web shop) and, from its menu, the web orders.
    Private Sub OpenWebOrders()
        Setting("SimoartLayout1", "woodcarvings")
        Setting("OrdNoPrtAfterSave", "1")
        Messages()
        F = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Assert.True(Ui.Run(Function() F.MenuOrdineDaWebshop.Visible))
        Ui.OnDialog = AddressOf Dialog
        MenuClick = Task.Run(Sub() Ui.Run(Sub() F.MenuOrdineDaWebshop.PerformClick()))
        ' Polled without Ui.WaitFor: its DoEvents could run the click (and the dialog) inside itself.
        Assert.True(Threading.SpinWait.SpinUntil(Function() Ui.Run(Function() Application.OpenForms.OfType(Of Ordini.OrdiniWebForm)().Any(Function(x) x.Visible)), TimeSpan.FromSeconds(20)))
        Web = Ui.Run(Function() Application.OpenForms.OfType(Of Ordini.OrdiniWebForm)().First())
    End Sub

    ' The other windows the web orders open: the customer search picks PickName, the new customer
    ' card and the shop-data comparison are confirmed; the web orders window is left to the test.
    Private Sub Dialog(d As Form)
        If TypeOf d Is Ordini.OrdiniWebForm OrElse Not Handled.Add(d) Then Return
        Select Case True
            Case TypeOf d Is CliForQuery.CliForQ1
                Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                For Each r As DataGridViewRow In g.Rows
                    If CStr(r.Cells("RagioneSoc").Value) = PickName Then g.CurrentCell = r.Cells("RagioneSoc")
                Next
                CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
            Case TypeOf d Is ClientiFornitori.CliForForm
                CType(d.Controls.Find("butSalva", True)(0), Button).PerformClick()
            Case TypeOf d Is ClientiFornitori.ClientiDiffForm
                CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
            Case Else
                d.DialogResult = DialogResult.Cancel
        End Select
    End Sub

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    Private Sub Menu(item As Func(Of MenuItem))
        Ui.Run(Sub() item().PerformClick())
    End Sub

    ' A click on the row of a customer grid, as the mouse gives it.
    Private Sub ClickRow(grid As Func(Of DataGrid), row As Integer)
        Ui.Run(Sub()
                   Dim g As DataGrid = grid()
                   Dim r As Drawing.Rectangle = g.GetCellBounds(row, 0)
                   GetType(DataGrid).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g,
                       {New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y + 3, 0)})
               End Sub)
    End Sub

    Private Function Listed() As String
        Return Ui.Run(Function() String.Join(" | ", Web.ListViewOrdWeb.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text & "," & i.SubItems(4).Text & "," & i.SubItems(5).Text)))
    End Function

    Private Sub Toolbar(bar As Func(Of ToolBar), index As Integer)
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar(), {New ToolBarButtonClickEventArgs(bar().Buttons(index))}))
    End Sub

    ' Waits for the web orders to close and the order window to take the order over.
    Private Sub Transferred()
        Assert.True(MenuClick.Wait(TimeSpan.FromSeconds(60)))
        MenuClick = Nothing
    End Sub

    Private Function Rows(d As TestDb, sql As String) As String
        Return String.Join(" | ", d.Query(sql).Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(If(TypeOf v Is DBNull, "", v)))))))
    End Function

    ' The new web orders come down from the shop; the open ones list by customer, and the
    ' transferred ones apart.
    <Fact>
    Public Sub DownloadsAndListsWebOrders()
        ShopOrders()
        Db.Exec("INSERT INTO OrdiniWeb (Data, Numero, CliID, CliWebID, ModID, MisID, ColID, Qord, Prezzo, TabID, Trasferito, PoolCliID) VALUES (@p0, 3, 2, 0, N'LA01', N'-', N'-', 5, 40, N'BASE', 1, 0)", Date.Today.AddDays(-9))
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        Assert.Equal("2 neue Webbestellungen (3 Zeilen) und 1 neue Webkunden abgeladen.", Messages())
        Assert.Equal("", Rows(Shop, "SELECT ID FROM OrdiniWeb"))
        Assert.Equal("Huber", Ui.Run(Function() CStr(Web.DsOrdini1.ClientiWeb(0)("Cognome"))))
        Assert.Equal("Holzwerk Alpin", Ui.Run(Function() CStr(Web.DsOrdini1.Clienti(0)("RagioneSoc"))))
        ClickRow(Function() Web.DataGridClientiWeb, 0)
        Assert.Equal(1, Ui.Run(Function() Web.ChkListSingoliOrdini.CheckedItems.Count))
        Assert.Equal("KR100,2,25.00 EUR | LA01,1,40.00 EUR", Listed())
        ClickRow(Function() Web.DataGridClienti, 0)
        Assert.Equal("KR100,3,30.00 EUR", Listed())
        Assert.True(Ui.Run(Function() Web.butTransfer.Enabled))

        ' "Ende", then the transferred web orders.
        Toolbar(Function() Web.ToolBar1, 1)
        Menu(Function() Web.MenuOrdiniChiusi)
        Assert.Equal("Krippenhaus Bayern", Ui.Run(Function() CStr(Web.DsOrdini1.Clienti(0)("RagioneSoc"))))
        ClickRow(Function() Web.DataGridClienti, 0)
        Assert.Equal("LA01,5,40.00 EUR", Listed())
        Assert.False(Ui.Run(Function() Web.butTransfer.Enabled))
        Assert.Equal("", Messages())
    End Sub

    ' A web customer's order becomes a local order: the new customer card (ClientiFornitori.
    ' CliForForm) takes the shop customer over, the order window takes the lines, the save books them.
    <Fact>
    Public Sub TransfersAWebOrderIntoALocalOrder()
        ShopOrders()
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        ClickRow(Function() Web.DataGridClientiWeb, 0)
        Messages()
        Ui.Run(Sub() Web.butTransfer.PerformClick())
        Transferred()
        Assert.StartsWith("Um den Kunden zu speichern", Messages())
        Assert.True(Handled.Any(Function(d) TypeOf d Is ClientiFornitori.CliForForm))
        Assert.Equal("Huber Anna,Deu,BASE,00005010", Rows(Db, "SELECT RagioneSoc, Lingua, Listino, Libero2ID FROM Clienti WHERE ID = 3"))
        Assert.Equal("", Rows(Db, "SELECT ID FROM ClientiWeb"))
        Toolbar(Function() F.ToolBar1, 0)
        Assert.Equal("", Messages())
        Assert.Equal("3,7", Rows(Db, "SELECT CliID, Numero FROM Ordini"))
        Assert.Equal("KR100,10,NA,Hirte,2,25,50 | LA01,-,-,Laterne,1,40,40", Rows(Db, "SELECT ModID, MisID, ColID, DescMod, Quantita, Prezzo, Importo FROM OrdiniDetail ORDER BY ID"))
        Assert.Equal("7,3,True | 7,3,True | 8,1,False", Rows(Db, "SELECT Numero, CliID, Trasferito FROM OrdiniWeb ORDER BY ID"))
    End Sub

    ' A customer linked to its shop account (Libero2ID) whose shop data changed: the comparison
    ' (ClientiFornitori.ClientiDiffForm) takes the new address over before the order is transferred.
    <Fact>
    Public Sub ChangedShopDataOfALinkedCustomerAreTakenOver()
        ShopOrders()
        Db.Exec("UPDATE Clienti SET Libero2ID = N'00005021' WHERE ID = 1")
        Shop.Exec("INSERT INTO ClientiWeb (ID, RagioneSoc, Indirizzo, Localita, Cap, Nazione, Lingua, Telefono, Trasferito) " &
                  "VALUES (502, N'Holzwerk Alpin', N'Via Roma 9', N'Bozen', N'39100', N'ITALIA', N'Deu', N'0471 123', 1)")
        Shop.Exec("DELETE FROM OrdiniWeb WHERE Numero = 8")
        ShopLine(9, 1, 502, "LA01", "-", "-", 4, 40)
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        ClickRow(Function() Web.DataGridClienti, 0)
        Messages()
        Ui.Run(Sub() Web.butTransfer.PerformClick())
        Transferred()
        Assert.True(Handled.Any(Function(d) TypeOf d Is ClientiFornitori.ClientiDiffForm))
        Assert.Equal("Via Roma 9", Rows(Db, "SELECT Indirizzo FROM Clienti WHERE ID = 1"))
        Toolbar(Function() F.ToolBar1, 0)
        Assert.Equal("", Messages())
        Assert.Equal("1,9", Rows(Db, "SELECT CliID, Numero FROM Ordini"))
        Assert.Equal("LA01,4,160", Rows(Db, "SELECT ModID, Quantita, Importo FROM OrdiniDetail"))
    End Sub

    ' A customer with no shop link whose data the shop sync left changed (ShopData1\TblChangedShopCli.Xml
    ' under PicturePath): the changes are offered on transfer, taken over on Yes, and the file emptied.
    <Fact>
    Public Sub ChangedDataOfAShopCustomerAreOfferedOnTransfer()
        ShopOrders()
        Dim pics As String = IO.Path.Combine(IO.Path.GetTempPath(), "OrdiniWebTests_" & Date.Now.ToString("HHmmssfff"))
        Setting("PicturePath", pics)
        Dim changed As DataTable = New Ordini.dsOrdini().Clienti.Clone()
        Using cn As New SqlConnection(Db.ConnectionString), da As New SqlDataAdapter("SELECT * FROM Clienti WHERE ID = 1", cn)
            da.Fill(changed)
        End Using
        changed.Rows(0)("Telefono") = "0471 999"
        IO.Directory.CreateDirectory(IO.Path.Combine(pics, "ShopData1"))
        Dim file As String = IO.Path.Combine(pics, "ShopData1", "TblChangedShopCli.Xml")
        changed.WriteXml(file, XmlWriteMode.WriteSchema)
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        ClickRow(Function() Web.DataGridClienti, 0)
        Messages()
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() Web.butTransfer.PerformClick())
        Transferred()
        Assert.StartsWith("Telephon: '0471 123' geändert in: '0471 999'", Messages())
        Assert.Equal("0471 999", Rows(Db, "SELECT Telefono FROM Clienti WHERE ID = 1"))
        Dim rest As DataTable = changed.Clone()
        rest.ReadXml(file)
        Assert.Equal(0, rest.Rows.Count)
        IO.Directory.Delete(pics, True)
    End Sub

    ' The web customer's order goes to another customer picked in the search; the shop data
    ' offered for that customer are refused (No), the web customer is dropped.
    <Fact>
    Public Sub TransfersAWebOrderToAnotherCustomer()
        ShopOrders()
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        ClickRow(Function() Web.DataGridClientiWeb, 0)
        Messages()
        PickName = "Krippenhaus Bayern"
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() Web.ButTransferOtherCli.PerformClick())
        Transferred()
        Assert.StartsWith("Folgende verschiedene Stammdatenfelder von ""Anna Huber"" können in ""Krippenhaus Bayern"" übertragen werden:", Messages())
        Assert.Equal("Marktplatz 2,", Rows(Db, "SELECT Indirizzo, EmailDitta FROM Clienti WHERE ID = 2"))
        Assert.Equal("", Rows(Db, "SELECT ID FROM ClientiWeb"))
        Toolbar(Function() F.ToolBar1, 0)
        Assert.Equal("", Messages())
        Assert.Equal("2,7", Rows(Db, "SELECT CliID, Numero FROM Ordini"))
        Assert.Equal("KR100,2,50 | LA01,1,40", Rows(Db, "SELECT ModID, Quantita, Importo FROM OrdiniDetail ORDER BY ID"))
        Assert.Equal("7,2,0,True | 7,2,0,True | 8,1,,False", Rows(Db, "SELECT Numero, CliID, CliWebID, Trasferito FROM OrdiniWeb ORDER BY ID"))
    End Sub

    ' The shop data taken over (Yes) for the other customer keep that customer's delivery address
    ' where the web customer has none, and the delivery place equal in both is not offered.
    <Fact>
    Public Sub TakenOverShopDataKeepTheDeliveryAddress()
        ShopOrders()
        Db.Exec("UPDATE Clienti SET SpedNome = N'Lager Bayern', SpedInd = N'Hafenstr. 3', SpedLoc = N'Meran' WHERE ID = 2")
        Shop.Exec("UPDATE ClientiWeb SET SpedLoc = N'Meran' WHERE ID = 501")
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        ClickRow(Function() Web.DataGridClientiWeb, 0)
        Messages()
        PickName = "Krippenhaus Bayern"
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() Web.ButTransferOtherCli.PerformClick())
        Transferred()
        Dim m As String = Messages()
        Assert.StartsWith("Folgende verschiedene Stammdatenfelder von ""Anna Huber"" können in ""Krippenhaus Bayern"" übertragen werden:", m)
        Assert.DoesNotContain("Bestimmungsort", m)
        Assert.Equal("Lauben 5,Lager Bayern,Hafenstr. 3,Meran", Rows(Db, "SELECT Indirizzo, SpedNome, SpedInd, SpedLoc FROM Clienti WHERE ID = 2"))
    End Sub

    ' A customer with another price list is offered only after a warning; No leaves the order as it was.
    <Fact>
    Public Sub AnotherPriceListIsRefusedOnNo()
        ShopOrders()
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'HANDEL', N'EUR', 2, 1)")
        Db.Exec("UPDATE Clienti SET Listino = N'HANDEL' WHERE ID = 2")
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        ClickRow(Function() Web.DataGridClienti, 0)
        Messages()
        PickName = "Krippenhaus Bayern"
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() Web.ButTransferOtherCli.PerformClick())
        Assert.Contains("Ursprungspreisliste = ""BASE"" und Zielpreisliste ""HANDEL"" sind verschieden!", Messages())
        Assert.True(Ui.Run(Function() Web.Visible))
        Assert.Equal("8,1,False", Rows(Db, "SELECT Numero, CliID, Trasferito FROM OrdiniWeb WHERE Numero = 8"))
    End Sub

    ' The open web orders are closed (marked transferred), then the transferred ones deleted
    ' with the web customers never taken over.
    <Fact>
    Public Sub ClosesAndDeletesWebOrders()
        ShopOrders()
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        Messages()
        Assert.Equal("schliesse nicht übertragene Webbest.", Ui.Run(Function() Web.butDeleteOrdiniWeb.Text))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() Web.butDeleteOrdiniWeb.PerformClick())
        Assert.EndsWith("Webbestellungen erfolgreich geschlossen!", Messages())
        Assert.Equal("True | True | True", Rows(Db, "SELECT Trasferito FROM OrdiniWeb"))

        Menu(Function() Web.MenuOrdiniChiusi)
        Assert.Equal("lösche übertragene Webbest.", Ui.Run(Function() Web.butDeleteOrdiniWeb.Text))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() Web.butDeleteOrdiniWeb.PerformClick())
        Assert.EndsWith("Webbestellungen erfolgreich gelöscht!", Messages())
        Assert.Equal("", Rows(Db, "SELECT ID FROM OrdiniWeb"))
        Assert.Equal("", Rows(Db, "SELECT ID FROM ClientiWeb"))
    End Sub

    ' Without the web shop switched on in the settings nothing is downloaded.
    <Fact>
    Public Sub NoDownloadWithTheShopSwitchedOff()
        ShopOrders()
        Setting("ShopActive1", "0")
        OpenWebOrders()
        Menu(Function() Web.MenuOrdiniNuovi)
        Assert.Equal("Webshop nicht aktiv: siehe Einstellungen", Messages())
        Assert.Equal(3, Shop.Query("SELECT ID FROM OrdiniWeb").Rows.Count)
        Assert.Equal(0, Db.Query("SELECT ID FROM OrdiniWeb").Rows.Count)
    End Sub

    ' The other company's catalog, with the catalogue and orders of customer 1 dated today, each
    ' "ModID,MisID,ColID,Quantita,Prezzo".
    Private Function OtherCompany(ParamArray orders As String()()) As TestDb
        Dim other As New TestDb("OrdiniAltraDitta")
        Dim cfg As New Config.Config()
        cfg.WriteCfg("connection", Db.ConnectionString)
        Setting("DitteListCount", "2")
        Setting("DittaKey2", "ALT")
        Setting("DittaDB2", New SqlConnectionStringBuilder(other.ConnectionString).InitialCatalog)
        Catalogue(other)
        For Each o As String() In orders
            other.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, Preparato, Evaso, PoolCliID, OperatoreID, PagamentoID, CausaleTraspID) VALUES (@p0, 5, 1, N'MAIN', 0, 0, 0, N'MARIA', N'-', N'VENDITA')", Date.Today)
            Dim id As Integer = CInt(other.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
            For Each l As String In o
                Dim v As String() = l.Split(","c)
                other.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, Quantita, Prezzo, Importo, QEvaso, QPreparato, OffDetailID, OffID, OrdiniForID) VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p4, @p5, @p6, 0, 0, 0, 0, 0)",
                           id, v(0), v(1), v(2), CDec(v(3)), CDec(v(4)), CDec(v(3)) * CDec(v(4)))
            Next
        Next
        Return other
    End Function

    Private Function OpenCopy() As Ordini.OrdiniDaDitta
        Messages()
        ' Offered by the order window's menu only with the MoreComp option (none here): opened as
        ' that menu opens it.
        Return Ui.Run(Function()
                          Dim c As New Ordini.OrdiniDaDitta()
                          c.Show()
                          Return c
                      End Function)
    End Function

    ' Orders of another company are loaded from its catalog, checked against this one's tables
    ' and saved here with new numbers, their lines with them.
    <Fact>
    Public Sub CopiesOrdersFromAnotherCompany()
        Catalogue(Db)
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, Preparato, Evaso, PoolCliID) VALUES (@p0, 2, N'MAIN', 0, 0, 0)", Date.Today.AddYears(-2))
        OtherCompany({"KR100,10,NA,2,25", "LA01,-,-,1,40"}, {"LA01,-,-,3,40"})
        Dim c As Ordini.OrdiniDaDitta = OpenCopy()
        Assert.Equal("ALT", Ui.Run(Function() c.ComboSigleDitte.Text))
        Ui.Run(Sub() c.ButOrdiniLoad.PerformClick())
        Assert.Equal("geladene Bestellungen: 2, Zeilen: 3", Ui.Run(Function() c.labCaptionOrdini.Text))
        Assert.Equal(2, Ui.Run(Function() c.OrdiniDetailBindingSource.Count))
        Ui.Run(Sub() c.ButRiporta.PerformClick())
        Assert.Equal("klicken Sie auf 'speichern', um die übertragene Bestellungen zu speichern", Messages())
        Ui.Run(Sub() c.butSalva.PerformClick())
        Assert.StartsWith("Bestellungen erfolgreich übertragen und gespeichert!", Messages())
        Assert.Equal("2,1,5 | 3,1,5", Rows(Db, "SELECT ID, CliID, Numero FROM Ordini WHERE ID > 1 ORDER BY ID"))
        Assert.Equal("2,KR100,2,50 | 2,LA01,1,40 | 3,LA01,3,120", Rows(Db, "SELECT OrdineID, ModID, Quantita, Importo FROM OrdiniDetail ORDER BY ID"))
    End Sub

    ' An order deleted from the loaded list is left out of the copy, its lines with it.
    <Fact>
    Public Sub OrdersDeletedFromTheListAreNotCopied()
        Catalogue(Db)
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        OtherCompany({"KR100,10,NA,2,25", "LA01,-,-,1,40"}, {"LA01,-,-,3,40"})
        Dim c As Ordini.OrdiniDaDitta = OpenCopy()
        Ui.Run(Sub() c.ButOrdiniLoad.PerformClick())
        Ui.Run(Sub() c.OrdiniBindingSource.RemoveCurrent())
        Ui.Run(Sub() c.ButRiporta.PerformClick())
        Ui.Run(Sub() c.butSalva.PerformClick())
        Assert.StartsWith("klicken Sie auf 'speichern'", Messages())
        Assert.Equal("1,LA01,3,120", Rows(Db, "SELECT OrdineID, ModID, Quantita, Importo FROM OrdiniDetail"))
        Assert.Equal(1, Db.Query("SELECT ID FROM Ordini").Rows.Count)
    End Sub

    ' An order naming what this company lacks is listed with its faults and cannot be saved.
    <Fact>
    Public Sub CopyRefusesOrdersWithUnknownArticles()
        Catalogue(Db)
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        OtherCompany({"KR100,10,NA,2,25", "XY9,-,-,1,40"})
        Dim c As Ordini.OrdiniDaDitta = OpenCopy()
        Ui.Run(Sub() c.ButOrdiniLoad.PerformClick())
        Ui.Run(Sub() c.ButRiporta.PerformClick())
        Assert.Equal("", Messages())
        Assert.Equal("Bestellzeilen in Bestellung ""Holzwerk Alpin"" vom " & Date.Today.ToShortDateString() & ": | Zeile 2: Modell: 'XY9' nicht vorhanden!",
                     Ui.Run(Function() String.Join(" | ", c.ListBoxError.Items.Cast(Of Object)())))
        Assert.False(Ui.Run(Function() c.butSalva.Enabled))
        Assert.Equal(0, Db.Query("SELECT ID FROM Ordini").Rows.Count)
    End Sub

End Class
