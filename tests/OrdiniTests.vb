' 006_Ordini, the customer orders: the order window opens from the start with its lists filled from
' the database, and its menus open the order print, the supplier orders and the web orders; the
' copy from another company is offered only with the MoreComp option (none here).
Imports System.Threading

Public Class OrdiniTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(OrdiniTests))
    Private ReadOnly Restore As New List(Of Action)
    Private F As Ordini.OrdiniForm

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
        Restore.ForEach(Sub(a) a())
    End Sub

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    ' A price list, two groups, a shepherd in two sizes, a lantern; two customers.
    Private Sub Catalogue()
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        For Each g As String() In {New String() {"KRIPPE", "Krippenfiguren", "Krippen"}, New String() {"LATERNE", "Laternen", "Licht"}}
            Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (@p0, @p1, @p2, 1)", g(0), g(1), g(2))
        Next
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Hirte')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA01', N'120 articolo prop no mis-col', N'LATERNE', N'Laterne')")
        For Each a As String() In {New String() {"KR100", "10", "NA", "25", Art}, New String() {"KR100", "12", "NA", "30", Art}, New String() {"LA01", "-", "-", "40", ArtSolo}}
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(4))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(3)))
        Next
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, Piva, Status) VALUES (N'Holzwerk Alpin', N'Via Roma 1', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', N'IT01234567890', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
    End Sub

    Private Sub Open()
        F = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
    End Sub

    ' Answers the customer search with the customer of that name; other modal forms are cancelled.
    Private Shared Sub PickCustomer(name As String)
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              For Each r As DataGridViewRow In g.Rows
                                  If CStr(r.Cells("RagioneSoc").Value) = name Then g.CurrentCell = r.Cells("RagioneSoc")
                              Next
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
    End Sub

    ' Types a line in the detail grid: the code (model/size/colour) and, when given, the amount.
    Private Sub TypeLine(modID As String, misID As String, colID As String, Optional quantita As Single = 0)
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewOrdiniDetail, "")
                   bm.AddNew()
                   Dim r As DataRowView = CType(bm.Current, DataRowView)
                   r("MisID") = misID
                   r("ColID") = colID
                   r("ModID") = modID
                   If quantita <> 0 Then r("Quantita") = quantita
                   bm.EndCurrentEdit()
               End Sub)
    End Sub

    Private Sub Toolbar(index As Integer)
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ToolBar1, {New ToolBarButtonClickEventArgs(F.ToolBar1.Buttons(index))}))
    End Sub

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    Private Function Lines(Optional where As String = "1 = 1") As String
        Return String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, Quantita, Prezzo, Importo FROM OrdiniDetail WHERE " & where & " ORDER BY ID").Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v))))))
    End Function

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

    ' Job 1: "Ändern" lists the orders; the state radios filter them.
    <Fact>
    Public Sub Job01_BrowsesAndFiltersTheOrders()
        NewOrder("Holzwerk Alpin")
        NewOrder("Krippenhaus Bayern")
        Db.Exec("UPDATE Ordini SET Evaso = 1 WHERE CliID = (SELECT ID FROM Clienti WHERE RagioneSoc = N'Krippenhaus Bayern')")
        Db.Exec("UPDATE OrdiniDetail SET QEvaso = Quantita WHERE OrdineID = (SELECT MAX(ID) FROM Ordini)")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Ui.Run(Sub() F.RadioAll.Checked = True)
        Assert.Equal("Holzwerk Alpin,Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")).OrderBy(Function(x) x))))
        Ui.Run(Sub() F.RadioEvaso.Checked = True)
        Assert.Equal("Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")))))
        Ui.Run(Sub() F.RadioDaEvadere.Checked = True)
        Assert.Equal("Holzwerk Alpin", Ui.Run(Function() String.Join(",", F.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")))))
        Assert.Equal("", Messages())
    End Sub

    ' Job 2 (with 4 and 6): a new order for a customer, two lines typed, saved.
    <Fact>
    Public Sub Job02_NewOrderIsTypedAndSaved()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,40,120", Lines())
        Assert.Equal("1,MAIN", String.Join(",", Db.Query("SELECT CliID, MagID FROM Ordini").Rows(0).ItemArray))
    End Sub

    Private Function Shown() As String
        Return Ui.Run(Function() String.Join(" | ", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) String.Join(",", r("ModID"), r("Quantita"), CDec(r("Prezzo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CDec(r("Importo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
    End Function

    ' Job 3: articles picked from the picture catalogue of a group become lines; an article with sizes
    ' is refused in the "universal" layout.
    <Fact>
    Public Sub Job03_PicksArticlesFromTheCatalogue()
        Catalogue()
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA02', N'120 articolo prop no mis-col', N'LATERNE', N'Laterne groß')")
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (N'LA02', N'-', N'-', N'', @p0)", ArtSolo)
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', N'LA02', N'-', N'-', 55)")
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "LATERNE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(2, Ui.Run(Function() F.ListViewArt.Items.Count))
        Ui.Run(Sub() F.ListViewArt.Items(0).Selected = True)
        Ui.Run(Sub() F.ListViewArt.Items(1).Selected = True)
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "KRIPPE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(2, Ui.Run(Function() F.ListViewArt.Items.Count))
        Ui.Run(Sub() F.ListViewArt.Items(1).Selected = True)
        Assert.Equal("Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", Messages())
        Assert.Equal("LA01,1,40,40 | LA02,1,55,55", Shown())
    End Sub

    ' Job 4: a typed line gets its description and list price; a new amount re-prices it; an unknown
    ' code is refused with a message.
    <Fact>
    Public Sub Job04_TypedLinesArePricedFromTheList()
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("KR100", "12", "NA")
        Assert.Equal("Hirte", Ui.Run(Function() CStr(F.DataViewOrdiniDetail(0)("DescMod"))))
        Ui.Run(Sub() F.DataViewOrdiniDetail(0)("Quantita") = 4)
        TypeLine("LA01", "-", "-", 2)
        Ui.Answers.Enqueue(DialogResult.No)
        Dim refused As Boolean
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewOrdiniDetail, "")
                   bm.AddNew()
                   Try
                       CType(bm.Current, DataRowView)("ModID") = "XY9"
                   Catch ex As Exception
                       refused = True
                   End Try
                   bm.CancelCurrentEdit()
               End Sub)
        Assert.True(refused)
        Assert.Contains("XY9", Messages())
        Assert.Equal("KR100,4,30,120 | LA01,2,40,80", Shown())
    End Sub

    ' A saved order of the customer (ID 1 or 2) with its lines "ModID,MisID,ColID,Quantita,Prezzo" each.
    Private Function Order(cliID As Integer, bollaID As Integer, ParamArray lines As String()) As Integer
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, BollaID, Preparato, Evaso, PoolCliID, LayoutInsegna, OperatoreID, CausaleTraspID, PagamentoID, AgenteID, VettoreID, Porto) " &
                "VALUES (@p0, @p1, N'MAIN', @p2, 0, 0, 0, N'universal', N'MARIA', N'VENDITA', N'-', N'-', N'-', N'-')", Date.Today, cliID, bollaID)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            Dim q As Decimal = CDec(v(3)), pr As Decimal = CDec(v(4))
            Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, CodControl, OffDetailID, OffID, OrdiniForID) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p7, @p8, @p9, @p4, @p5, @p6, 0, 0, 0, @p10, 0, 0, 0)", id, v(0), v(1), v(2), q, pr, q * pr,
                    If(v(0) = "LA01", "Laterne", "Hirte"), If(v(1) = "-", "", v(1) & " cm"), If(v(2) = "-", "", "natur"), If(v(1) = "-", ArtSolo, Art))
        Next
        Return id
    End Function

    Private Sub Choose(id As Integer)
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdini).Position = F.DataViewOrdini.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = id))
    End Sub

    ' Job 5: the chosen order opens with its lines and total; an amount changed is saved.
    <Fact>
    Public Sub Job05_OpensAnOrderForEditing()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Order(2, 0, "LA01,-,-,1,40")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Toolbar(1)
        Assert.Equal(2, Ui.Run(Function() F.DataViewOrdiniDetail.Count))
        Assert.StartsWith("170", Ui.Run(Function() F.labTotaleOrdine.Text))
        Ui.Run(Sub()
                   F.DataViewOrdiniDetail(1)("Quantita") = 1
                   F.BindingContext(F.DataViewOrdiniDetail, "").EndCurrentEdit()
               End Sub)
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,1,40,40", Lines("OrdineID = " & id))
        Assert.Equal("LA01,-,-,1,40,40", Lines("OrdineID <> " & id))
    End Sub

    ' Job 6: a saved order books its lines as ordered stock (UpdateMagaz, QOrdCli).
    <Fact>
    Public Sub Job06_SaveBooksOrderedStock()
        Setting("MagActive", "1")
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,40,120", Lines())
        Assert.Equal("KR100,10,NA,2 | LA01,-,-,3", String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, QOrdCli FROM ArtMagaz ORDER BY ModID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray))))
    End Sub

    ' Job 7: an order deleted after the question is gone with its lines, and its ordered stock comes back.
    <Fact>
    Public Sub Job07_DeletesAnOrder()
        Setting("MagActive", "1")
        Catalogue()
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Order(2, 0, "LA01,-,-,1,40")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QOrdCli) VALUES (N'LA01', N'-', N'-', N'MAIN', 4)")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Toolbar(2)
        Assert.Contains("Holzwerk Alpin", Messages())
        Assert.Equal(1, Db.Query("SELECT ID FROM Ordini").Rows.Count)
        Assert.Equal("LA01,-,-,1,40,40", Lines())
        Assert.Equal("1", CStr(Db.Query("SELECT QOrdCli FROM ArtMagaz WHERE ModID = N'LA01'").Rows(0)(0)))
    End Sub

End Class
