' Ordini, the customer orders: the order window opens from the start with its lists filled from
' the database, and its menus open the order print, the supplier orders and the web orders; the
' copy from another company is offered only with the MoreComp option (none here).
Imports System.Threading

''' <summary>
''' xUnit creates a fresh instance of this class for every test and calls Dispose after it, so Db,
''' Restore and F never carry over from one test to the next; each test builds its rows, opens the
''' window through Open and drives it only through the helpers below.
''' </summary>
Public Class OrdiniTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(OrdiniTests))
    ''' <summary>
    ''' Undo actions recorded by Setting; Dispose runs them newest first, so every configuration key
    ''' changed by a test ends up back at its value from before the test.
    ''' </summary>
    Private ReadOnly Restore As New List(Of Action)
    ''' <summary>
    ''' Set by Open; TypeLine, Toolbar, Shown, Choose, Validate and MenuItemOf all work on it, so a
    ''' test must call Open before any of them.
    ''' </summary>
    Private F As Ordini.OrdiniForm

    ''' <summary>
    ''' Written as CodControl of detail rows: Order and Offer choose Art when the size is not "-"
    ''' and ArtSolo when it is, and BigLantern uses ArtSolo.
    ''' </summary>
    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour

    ''' <summary>
    ''' Clearing the dialog handler and queued answers first keeps a test's handler from answering
    ''' questions raised while its windows are disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Ui.Run(Sub()
                   ' ToList copies the list first, because disposing a form removes it from
                   ' Application.OpenForms while the loop would still be walking it.
                   For Each o As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Ordini").ToList()
                       o.Dispose()
                   Next
               End Sub)
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
    End Sub

    ''' <summary>
    ''' Records the current value before writing, so the restore action put into Restore writes back
    ''' exactly what the key held before this call.
    ''' </summary>
    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    ' A price list, two groups, a shepherd in two sizes, a lantern; two customers.
    Private Sub Catalogue()
        ' The price list BASE that both customers reference; the prices below (25 and 30 for the
        ' two sizes, 40 for the lantern) are the figures expected in the tests' line totals.
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        For Each g As String() In {New String() {"KRIPPE", "Krippenfiguren", "Krippen"}, New String() {"LATERNE", "Laternen", "Licht"}}
            Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (@p0, @p1, @p2, 1)", g(0), g(1), g(2))
        Next
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Hirte')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA01', N'120 articolo prop no mis-col', N'LATERNE', N'Laterne')")
        ' Each entry is model, size, colour, price, control code; "-" marks an article without
        ' size or colour.
        For Each a As String() In {New String() {"KR100", "10", "NA", "25", Art}, New String() {"KR100", "12", "NA", "30", Art}, New String() {"LA01", "-", "-", "40", ArtSolo}}
            ' MisCm is "10 cm" for size "10" and empty for "-"; the same price is then inserted
            ' under list BASE.
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(4))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(3)))
        Next
        ' Inserted first, so tests use 1 as this customer's ID and 2 for the next one.
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, Piva, Status) VALUES (N'Holzwerk Alpin', N'Via Roma 1', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', N'IT01234567890', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
    End Sub

    ''' <summary>
    ''' Opens the window by its type name through Ui.OpenEntryForm and keeps it in F for the other
    ''' helpers.
    ''' </summary>
    Private Sub Open()
        F = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
    End Sub

    ' Answers the customer search with the customer of that name; other modal forms are cancelled.
    Private Shared Sub PickCustomer(name As String)
        ' The handler receives each modal form; the customer search gets a row picked and
        ' confirmed, anything else is cancelled so the call that opened it returns.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              ' Every matching row is made current in turn, so the last row with
                              ' the name wins; with no match the current row stays as it was and
                              ' is still confirmed.
                              For Each r As DataGridViewRow In g.Rows
                                  If CStr(r.Cells("RagioneSoc").Value) = name Then g.CurrentCell = r.Cells("RagioneSoc")
                              Next
                              ' Clicking OK inside the handler lets the search close with the
                              ' chosen customer.
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          Else
                              ' Setting DialogResult on a modal form closes it, which ends
                              ' ShowDialog with Cancel.
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
    End Sub

    ' Types a line in the detail grid: the code (model/size/colour) and, when given, the amount.
    Private Sub TypeLine(modID As String, misID As String, colID As String, Optional quantita As Single = 0)
        Ui.Run(Sub()
                   ' The currency manager of the detail view is the one the grid is bound to, so
                   ' AddNew and EndCurrentEdit add and commit a row the way the grid would.
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewOrdiniDetail, "")
                   bm.AddNew()
                   Dim r As DataRowView = CType(bm.Current, DataRowView)
                   ' Size and colour are set before ModID; the tests show that setting ModID is
                   ' what looks up the article (an unknown code throws there), and the lookup then
                   ' has the size and colour.
                   r("MisID") = misID
                   r("ColID") = colID
                   r("ModID") = modID
                   ' Zero means "not given", so the row keeps its own default quantity; a quantity
                   ' of zero cannot be typed through this helper.
                   If quantita <> 0 Then r("Quantita") = quantita
                   bm.EndCurrentEdit()
               End Sub)
    End Sub

    ''' <summary>
    ''' Calls the non-public ToolBar.OnButtonClick, which raises ButtonClick for that button as a
    ''' click would. Indexes used here: 0 saves, 1 opens the chosen order, 2 deletes, 5 and 6 copy
    ''' and paste lines, 7 imports lines from another document, 8 compresses, 9 and 10 move a line.
    ''' </summary>
    Private Sub Toolbar(index As Integer)
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ToolBar1, {New ToolBarButtonClickEventArgs(F.ToolBar1.Buttons(index))}))
    End Sub

    ''' <summary>
    ''' Returns every message since the previous call and empties the list, so tests call it once
    ''' before acting to drop messages from setting up.
    ''' </summary>
    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            ' Join and clear happen under one lock, so nothing added by code taking the same lock
            ' can fall between them and be lost unseen.
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    ''' <summary>
    ''' The where text goes into the SQL as it is; the default "1 = 1" takes all lines, ordered by
    ''' ID, i.e. as they were saved.
    ''' </summary>
    Private Function Lines(Optional where As String = "1 = 1") As String
        ' Numbers are written invariant with "0.##", so 25.00 gives "25" and 2.5 gives "2.5"; a
        ' row reads e.g. "KR100,10,NA,2,25,50".
        Return String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, Quantita, Prezzo, Importo FROM OrdiniDetail WHERE " & where & " ORDER BY ID").Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v))))))
    End Function

    ''' <summary>
    ''' Builds a customer, one open order of today in warehouse MAIN and one line (2 at 10, amount
    ''' 20), enough for the order to appear in the list of orders.
    ''' </summary>
    Private Sub NewOrder(customer As String)
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Localita, Status) VALUES (@p0, N'Deu', N'BASE', N'Bozen', 0)", customer)
        ' The customer is looked up by name, so the name must not already exist in Clienti.
        Dim cliID As Integer = CInt(Db.Query("SELECT ID FROM Clienti WHERE RagioneSoc = @p0", customer).Rows(0)(0))
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, Preparato, Evaso, PoolCliID, LayoutInsegna) VALUES (@p0, @p1, N'MAIN', 0, 0, 0, N'woodcarvings')", Date.Today, cliID)
        ' Looked up by customer, which assumes this customer has no other order.
        Dim ordID As Integer = CInt(Db.Query("SELECT ID FROM Ordini WHERE CliID = @p0", cliID).Rows(0)(0))
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, QEvaso, QPreparato, CodControl, OffDetailID, OffID, OrdiniForID) " &
                "VALUES (@p0, N'KR100', N'-', N'-', N'KRIPPE', N'Krippe', 2, 10, 20, 0, 0, N'0F01030700         0000000000000', 0, 0, 0)", ordID)
    End Sub

    ''' <summary>
    ''' Drops the collected messages under the same lock that Messages uses.
    ''' </summary>
    Private Shared Sub ClearMessages()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    ' Called on the UI thread (inside Ui.WaitFor).
    Private Shared Function OpenFormNames() As String()
        ' Full type names, so callers can test for e.g. "Ordini.OrdiniStampa".
        Return Application.OpenForms.Cast(Of Form)().Select(Function(x) x.GetType().FullName).ToArray()
    End Function

    <Fact>
    Public Sub OrderWindowOpensWithItsListsFilled()
        ' One open order, which the list of orders must show after "Ändern".
        NewOrder("Holzwerk Alpin")
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        ClearMessages()

        ' A local variable, not F: the Finally below closes it, and Dispose disposes whatever else
        ' of the Ordini namespace stays open.
        Dim f As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Try
            ' The first transport reason must be VENDITA; each combo is read on the UI thread
            ' through Ui.Run.
            Assert.Equal("VENDITA", Ui.Run(Function() CStr(CType(f.ComboCausaleTrasp.Items(0), DataRowView)("ID"))))
            Assert.Equal(1, Ui.Run(Function() f.ComboPagamID.Items.Count))
            ' The operator combo holds exactly the one operator inserted above.
            Assert.Equal(1, Ui.Run(Function() f.ComboOperatore.Items.Count))
            Assert.Equal(5, Ui.Run(Function() f.ComboSpedNaz.Items.Count))

            ' "Ändern" lists the open orders of the last days.
            Ui.Run(Sub() f.MenuEdit.PerformClick())
            ' NewOrder made exactly one order, so the view holds one row, with the customer name
            ' joined in.
            Assert.Equal(1, Ui.Run(Function() f.DataViewOrdini.Count))
            Assert.Equal("Holzwerk Alpin", Ui.Run(Function() CStr(f.DataViewOrdini(0)("RagioneSoc"))))
            ' Checked directly on Ui.Messages; ClearMessages above emptied it, so any entry here
            ' came from opening or listing.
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
        ' Each modal form is recorded by type and closed at once, so the menu click that showed it
        ' returns.
        Ui.OnDialog = Sub(d)
                          SyncLock dialogs
                              dialogs.Add(d.GetType().FullName)
                          End SyncLock
                          ' Closing right away ends the modal call without any choice made in the
                          ' form.
                          d.Close()
                      End Sub

        Dim f As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Try
            ' The print and supplier order windows are looked for in Application.OpenForms, not in
            ' dialogs.
            Ui.Run(Sub() f.MenuStampa.PerformClick())
            Ui.Run(Sub() f.MenuOrdFornitori.PerformClick())
            ' WaitFor polls until both windows are open, since they may appear after the click
            ' returns.
            Assert.True(Ui.WaitFor(Function() OpenFormNames().Contains("Ordini.OrdiniStampa") AndAlso OpenFormNames().Contains("Ordini.OrdFornitoriForm")))

            ' The web orders open as a dialog.
            Ui.Run(Sub() f.MenuOrdineDaWebshop.PerformClick())
            ' Only a modal form reaches the handler, so finding the web orders window in dialogs
            ' shows it was opened as a dialog.
            Assert.Contains("Ordini.OrdiniWebForm", dialogs)

            ' Copying orders from another company needs the MoreComp option, which this
            ' installation has not: the menu stays hidden, the window itself opens.
            Assert.False(Ui.Run(Function() f.MenuOrdineDaDitta.Visible))
            ' Opened directly, since its menu entry is hidden without MoreComp.
            Ui.Run(Sub() Call New Ordini.OrdiniDaDitta().Show())
            Assert.True(Ui.WaitFor(Function() OpenFormNames().Contains("Ordini.OrdiniDaDitta")))
            Assert.Empty(Ui.Messages)
        Finally
            ' The handler is removed before closing, so forms closed below are not intercepted.
            Ui.OnDialog = Nothing
            Ui.Run(Sub()
                       ' Every other Ordini window is closed before f itself, from a copied list
                       ' because closing changes Application.OpenForms.
                       For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                           If o.GetType().Namespace = "Ordini" AndAlso o IsNot f Then o.Close()
                       Next
                       f.Close()
                   End Sub)
        End Try
    End Sub

    ' "Ändern" lists the orders; the state radios filter them.
    <Fact>
    Public Sub BrowsesAndFiltersTheOrders()
        ' Two open orders; the second customer's is then made fulfilled, so each filter has one
        ' order to show.
        NewOrder("Holzwerk Alpin")
        NewOrder("Krippenhaus Bayern")
        Db.Exec("UPDATE Ordini SET Evaso = 1 WHERE CliID = (SELECT ID FROM Clienti WHERE RagioneSoc = N'Krippenhaus Bayern')")
        ' MAX(ID) is the second customer's order, inserted last; its lines count as fully
        ' delivered.
        Db.Exec("UPDATE OrdiniDetail SET QEvaso = Quantita WHERE OrdineID = (SELECT MAX(ID) FROM Ordini)")
        ' Drops messages from setting up.
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Ui.Run(Sub() F.RadioAll.Checked = True)
        ' Names are sorted, so the check does not depend on the view's own order.
        Assert.Equal("Holzwerk Alpin,Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")).OrderBy(Function(x) x))))
        Ui.Run(Sub() F.RadioEvaso.Checked = True)
        ' The fulfilled filter keeps only the second customer.
        Assert.Equal("Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")))))
        Ui.Run(Sub() F.RadioDaEvadere.Checked = True)
        ' The "to fulfil" filter keeps only the first customer.
        Assert.Equal("Holzwerk Alpin", Ui.Run(Function() String.Join(",", F.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")))))
        Assert.Equal("", Messages())
    End Sub

    ' A new order for a customer, two lines typed, saved.
    <Fact>
    Public Sub NewOrderIsTypedAndSaved()
        ' Each test that saves sets OrdNoPrtAfterSave to 1; Restore puts the old value back
        ' afterwards.
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Messages()
        Open()
        ' Installed before the menu click, because the new order starts with the customer search.
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        ' Button 0 saves the order.
        Toolbar(0)
        Assert.Equal("", Messages())
        ' Each amount is quantity times list price: 2 × 25 = 50 and 3 × 40 = 120.
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,40,120", Lines())
        ' The order belongs to customer 1 and warehouse MAIN.
        Assert.Equal("1,MAIN", String.Join(",", Db.Query("SELECT CliID, MagID FROM Ordini").Rows(0).ItemArray))
    End Sub

    ' A customer whose price list is not in the list table gets a new order after the
    ' warning, with the plain price format, and two lines are typed and saved.
    <Fact>
    Public Sub NewOrderForACustomerWithoutAKnownPriceList()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' ALT is not in TabListePrezzi, so the window cannot find a price format for this
        ' customer.
        Db.Exec("UPDATE Clienti SET Listino = N'ALT' WHERE RagioneSoc = N'Krippenhaus Bayern'")
        Messages()
        Open()
        PickCustomer("Krippenhaus Bayern")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        ' The warning expected when the customer's price list is unknown; the order is still
        ' started.
        Assert.Equal("FormatPrezzi(InitCliValues) returns nothing!" & ControlChars.NewLine & "set to '0.00'", Messages())
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        ' Drops whatever messages typing the lines may have raised without a known list.
        Messages()
        Toolbar(0)
        ' Only codes and quantities are checked, since without a known list the prices are not the
        ' list ones.
        Assert.Equal("KR100,10,NA,2 | LA01,-,-,3", String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, Quantita FROM OrdiniDetail ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r(0), r(1), r(2), CDec(r(3)).ToString("0")))))
        ' The order is saved for customer 2.
        Assert.Equal("2", CStr(Db.Query("SELECT CliID FROM Ordini").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' Reads the unsaved lines held by the window, not the database: code, quantity, price and
    ''' amount.
    ''' </summary>
    Private Function Shown() As String
        ' Quantity comes out with its own ToString, price and amount with "0.##" invariant, e.g.
        ' "LA01,1,40,40".
        Return Ui.Run(Function() String.Join(" | ", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) String.Join(",", r("ModID"), r("Quantita"), CDec(r("Prezzo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CDec(r("Importo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
    End Function

    ' Articles picked from the picture catalogue of a group become lines; an article with sizes
    ' is refused in the "universal" layout.
    ' A second lantern, without size and colour, in the catalogue.
    Private Sub BigLantern()
        ' With this second lantern, priced 55, the LATERNE group lists two articles.
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA02', N'120 articolo prop no mis-col', N'LATERNE', N'Laterne groß')")
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (N'LA02', N'-', N'-', N'', @p0)", ArtSolo)
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', N'LA02', N'-', N'-', 55)")
    End Sub

    <Fact>
    Public Sub PicksArticlesFromTheCatalogue()
        Catalogue()
        BigLantern()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        ' Choosing the group and pressing the button loads that group's articles into ListViewArt.
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "LATERNE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        ' WaitFor polls until the button is enabled again, i.e. until the load is over.
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(2, Ui.Run(Function() F.ListViewArt.Items.Count))
        ' Selecting an item adds it as a line with quantity 1 at its list price: 40 and 55.
        Ui.Run(Sub() F.ListViewArt.Items(0).Selected = True)
        Ui.Run(Sub() F.ListViewArt.Items(1).Selected = True)
        ' Loads the KRIPPE group; its second item is an article with sizes.
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "KRIPPE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(2, Ui.Run(Function() F.ListViewArt.Items.Count))
        Ui.Run(Sub() F.ListViewArt.Items(1).Selected = True)
        ' Picking an article with sizes is refused with this message instead of adding a line.
        Assert.Equal("Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", Messages())
        ' Only the two lanterns became lines: 1 × 40 and 1 × 55.
        Assert.Equal("LA01,1,40,40 | LA02,1,55,55", Shown())
    End Sub

    ' A typed line gets its description and list price; a new amount re-prices it; an unknown
    ' code is refused with a message.
    <Fact>
    Public Sub TypedLinesArePricedFromTheList()
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        ' No quantity is given, so the line keeps its default quantity until it is changed below.
        TypeLine("KR100", "12", "NA")
        ' Setting the code filled in the model's description.
        Assert.Equal("Hirte", Ui.Run(Function() CStr(F.DataViewOrdiniDetail(0)("DescMod"))))
        ' A new quantity re-prices the line: 4 × 30 = 120.
        Ui.Run(Sub() F.DataViewOrdiniDetail(0)("Quantita") = 4)
        TypeLine("LA01", "-", "-", 2)
        ' A No is queued for the question the refused code may bring up.
        Ui.Answers.Enqueue(DialogResult.No)
        Dim refused As Boolean
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewOrdiniDetail, "")
                   bm.AddNew()
                   ' An unknown code makes the assignment throw; the exception is the sign of the
                   ' refusal.
                   Try
                       CType(bm.Current, DataRowView)("ModID") = "XY9"
                   Catch ex As Exception
                       refused = True
                   End Try
                   ' Cancelling drops the half-made row, so only the two good lines remain.
                   bm.CancelCurrentEdit()
               End Sub)
        Assert.True(refused)
        Assert.Contains("XY9", Messages())
        ' Size 12 at 30, 4 × 30 = 120, and the lantern 2 × 40 = 80.
        Assert.Equal("KR100,4,30,120 | LA01,2,40,80", Shown())
    End Sub

    ' A saved order of the customer (ID 1 or 2) with its lines "ModID,MisID,ColID,Quantita,Prezzo" each.
    Private Function Order(cliID As Integer, bollaID As Integer, ParamArray lines As String()) As Integer
        ' A bollaID other than 0 gives the order a delivery note, which marking fulfilled needs;
        ' "-" fills the payment, agent, carrier and port columns.
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, BollaID, Preparato, Evaso, PoolCliID, LayoutInsegna, OperatoreID, CausaleTraspID, PagamentoID, AgenteID, VettoreID, Porto) " &
                "VALUES (@p0, @p1, N'MAIN', @p2, 0, 0, 0, N'universal', N'MARIA', N'VENDITA', N'-', N'-', N'-', N'-')", Date.Today, cliID, bollaID)
        ' MAX(ID) is the order just inserted.
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            ' The amount is quantity times price, e.g. "LA01,-,-,3,40" gives 120.
            Dim q As Decimal = CDec(v(3)), pr As Decimal = CDec(v(4))
            ' Descriptions follow the catalogue: LA01 is "Laterne", anything else "Hirte"; size
            ' "10" becomes "10 cm"; a colour becomes "natur"; a "-" size takes ArtSolo as control
            ' code.
            Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, CodControl, OffDetailID, OffID, OrdiniForID) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p7, @p8, @p9, @p4, @p5, @p6, 0, 0, 0, @p10, 0, 0, 0)", id, v(0), v(1), v(2), q, pr, q * pr,
                    If(v(0) = "LA01", "Laterne", "Hirte"), If(v(1) = "-", "", v(1) & " cm"), If(v(2) = "-", "", "natur"), If(v(1) = "-", ArtSolo, Art))
        Next
        Return id
    End Function

    ''' <summary>
    ''' Moves the current position of the list of orders to the row with that ID, as clicking it
    ''' would.
    ''' </summary>
    Private Sub Choose(id As Integer)
        ' FindIndex gives -1 when the order is not in the view, e.g. when the filter hides it.
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdini).Position = F.DataViewOrdini.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = id))
    End Sub

    ' The chosen order opens with its lines and total; an amount changed is saved.
    <Fact>
    Public Sub OpensAnOrderForEditing()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Its total is 2 × 25 + 3 × 40 = 170, which the total label must show.
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        ' An order of customer 2 that saving the first must leave alone.
        Order(2, 0, "LA01,-,-,1,40")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        ' Button 1 loads the chosen order's lines into the window.
        Toolbar(1)
        Assert.Equal(2, Ui.Run(Function() F.DataViewOrdiniDetail.Count))
        Assert.StartsWith("170", Ui.Run(Function() F.labTotaleOrdine.Text))
        Ui.Run(Sub()
                   ' EndCurrentEdit commits the new quantity, so the save sees the row as changed.
                   F.DataViewOrdiniDetail(1)("Quantita") = 1
                   F.BindingContext(F.DataViewOrdiniDetail, "").EndCurrentEdit()
               End Sub)
        Toolbar(0)
        Assert.Equal("", Messages())
        ' The lantern line now reads 1 × 40 = 40; the other line is unchanged.
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,1,40,40", Lines("OrdineID = " & id))
        ' The other order's line is as it was inserted.
        Assert.Equal("LA01,-,-,1,40,40", Lines("OrdineID <> " & id))
    End Sub

    ' A saved order books its lines as ordered stock (UpdateMagaz, QOrdCli).
    <Fact>
    Public Sub SaveBooksOrderedStock()
        ' With MagActive on, saving books the ordered quantities in ArtMagaz.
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
        ' Ordered by model: KR100 gets 2 and LA01 gets 3, one row per article.
        Assert.Equal("KR100,10,NA,2 | LA01,-,-,3", String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, QOrdCli FROM ArtMagaz ORDER BY ModID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray))))
    End Sub

    ' An order deleted after the question is gone with its lines, and its ordered stock comes back.
    <Fact>
    Public Sub DeletesAnOrder()
        Setting("MagActive", "1")
        Catalogue()
        ' The order to delete holds 3 lanterns.
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Order(2, 0, "LA01,-,-,1,40")
        ' 4 lanterns are booked as ordered; removing the deleted order's 3 leaves 1.
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QOrdCli) VALUES (N'LA01', N'-', N'-', N'MAIN', 4)")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        ' Yes answers the question asked before deleting.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Toolbar(2)
        ' The question names the customer of the order.
        Assert.Contains("Holzwerk Alpin", Messages())
        ' Only customer 2's order is left, with its one line below.
        Assert.Equal(1, Db.Query("SELECT ID FROM Ordini").Rows.Count)
        Assert.Equal("LA01,-,-,1,40,40", Lines())
        Assert.Equal("1", CStr(Db.Query("SELECT QOrdCli FROM ArtMagaz WHERE ModID = N'LA01'").Rows(0)(0)))
    End Sub

    ' Opens a context menu as a right click would and clicks its item of that text.
    Private Sub MenuItemOf(menu As ContextMenu, text As String)
        ' Calling the non-public OnPopup raises Popup, where the menu's items can be set up for
        ' the chosen row, before the item is looked for.
        Ui.Run(Sub()
                   GetType(ContextMenu).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
                   ' First throws when no item has that text, so the helper fails loudly on a
                   ' missing entry.
                   menu.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = text).PerformClick()
               End Sub)
    End Sub

    ' An order with a delivery note is marked fulfilled: its lines count as delivered.
    <Fact>
    Public Sub MarksAnOrderFulfilled()
        Catalogue()
        ' Delivery note 7 makes this order one that can be marked fulfilled.
        Dim id As Integer = Order(1, 7, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Order(2, 0, "LA01,-,-,1,40")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' The "all" filter must be on, or marking is refused (see the next test).
        Ui.Run(Sub() F.RadioAll.Checked = True)
        Choose(id)
        ' Yes confirms the question before marking.
        Ui.Answers.Enqueue(DialogResult.Yes)
        MenuItemOf(F.ContextMenuOrdini, "Bestellung als erledigt markieren")
        Assert.Contains("erledigt", Messages())
        ' Each line counts as fully delivered: QEvaso equals its quantity, 2 and 3.
        Assert.Equal("2,3", String.Join(",", Db.Query("SELECT QEvaso FROM OrdiniDetail WHERE OrdineID = @p0 ORDER BY ID", id).Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0)).ToString("0"))))
        Assert.True(CBool(Db.Query("SELECT Evaso FROM Ordini WHERE ID = @p0", id).Rows(0)(0)))
        ' Customer 2's order stays open.
        Assert.False(CBool(Db.Query("SELECT Evaso FROM Ordini WHERE ID <> @p0", id).Rows(0)(0)))
    End Sub

    ' Marking fulfilled is offered only for an order with a delivery note, and needs the "all"
    ' option: with another filter it is refused.
    <Fact>
    Public Sub MarkingFulfilledNeedsTheAllFilter()
        Catalogue()
        Dim id As Integer = Order(1, 7, "KR100,10,NA,2,25")
        Dim noNote As Integer = Order(2, 0, "LA01,-,-,1,40")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' An order without a delivery note.
        Choose(noNote)
        ' The popup is run here instead of through MenuItemOf, whose First would throw on the
        ' missing item.
        Assert.DoesNotContain("Bestellung als erledigt markieren", Ui.Run(Function()
                                                                             GetType(ContextMenu).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ContextMenuOrdini, {EventArgs.Empty})
                                                                             Return F.ContextMenuOrdini.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text).ToArray()
                                                                         End Function))
        ' With the "to fulfil" filter the item is offered but its click is refused.
        Ui.Run(Sub() F.RadioDaEvadere.Checked = True)
        Choose(id)
        MenuItemOf(F.ContextMenuOrdini, "Bestellung als erledigt markieren")
        ' The refusal message names the "all" option.
        Assert.Contains("alle", Messages())
        ' Neither order's lines were marked as delivered.
        Assert.Equal("0,0", String.Join(",", Db.Query("SELECT QEvaso FROM OrdiniDetail").Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0)).ToString("0"))))
    End Sub

    ' An open offer of the customer with its lines "ModID,MisID,ColID,Quantita,Prezzo".
    Private Function Offer(cliID As Integer, ParamArray lines As String()) As Integer
        ' OrdineID 0 and Evaso 0 make it an open offer; its delivery note is expected to end up on
        ' the order.
        Db.Exec("INSERT INTO Offerte (Data, CliID, MagID, OrdineID, Preparato, Evaso, PoolCliID, LayoutInsegna, PagamentoID, ConsegnaNote) VALUES (@p0, @p1, N'MAIN', 0, 0, 0, 0, N'universal', N'-', N'bis Ostern')", Date.Today, cliID)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Offerte").Rows(0)(0))
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            ' RifID and RifDetailID start at 0; OrderFromAnOffer expects RifID to hold the new
            ' order's ID after saving.
            Db.Exec("INSERT INTO OfferteDetail (OffertaID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, CodControl, RifDetailID, RifID) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', N'Hirte', @p4, @p5, @p6, 0, 0, 0, @p7, 0, 0)", id, v(0), v(1), v(2), CDec(v(3)), CDec(v(4)), CDec(v(3)) * CDec(v(4)), If(v(1) = "-", ArtSolo, Art))
        Next
        Return id
    End Function

    ' The customer's open offer becomes an order; on saving, the offer is linked and done.
    <Fact>
    Public Sub OrderFromAnOffer()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Customer 1's offer; the lantern at the offer's 38, not the list's 40.
        Dim off As Integer = Offer(1, "KR100,10,NA,2,25", "LA01,-,-,3,38")
        ' Customer 2's offer, which must not be taken and stays open.
        Offer(2, "LA01,-,-,9,40")
        Messages()
        Open()
        ' Customer search gets customer 1, the offer selection takes over its offers, anything
        ' else is cancelled.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              g.CurrentCell = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("RagioneSoc").Value) = "Holzwerk Alpin").Cells("RagioneSoc")
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          ElseIf TypeOf d Is Ordini.SelOfferte Then
                              CType(d, Ordini.SelOfferte).butRiporta.PerformClick()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        Ui.Run(Sub() F.MenuOrdineDaOfferta.PerformClick())
        ' The lines keep the offer prices: 2 × 25 = 50 and 3 × 38 = 114.
        Assert.Equal("KR100,2,25,50 | LA01,3,38,114", Shown())
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,38,114", Lines())
        Dim ordID As Integer = CInt(Db.Query("SELECT ID FROM Ordini").Rows(0)(0))
        ' The offer's delivery note became the order's.
        Assert.Equal("bis Ostern", CStr(Db.Query("SELECT ConsegnaNote FROM Ordini").Rows(0)(0)))
        ' The offer now points to the order and is done.
        Assert.Equal(ordID & ",True", String.Join(",", Db.Query("SELECT OrdineID, Evaso FROM Offerte WHERE ID = @p0", off).Rows(0).ItemArray))
        ' Each offer line points to the new order.
        Assert.Equal(ordID & "," & ordID, String.Join(",", Db.Query("SELECT RifID FROM OfferteDetail WHERE OffertaID = @p0", off).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))))
        ' Customer 2's offer is untouched.
        Assert.Equal("0,False", String.Join(",", Db.Query("SELECT OrdineID, Evaso FROM Offerte WHERE ID <> @p0", off).Rows(0).ItemArray))
    End Sub

    ' Answers the next file dialog with that file; the customer search (when it comes) with the customer.
    Private Shared Sub AnswerFileDialog(file As String, Optional customer As String = Nothing)
        ' The file dialog is driven through non-public members.
        Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Ui.OnDialog = Sub(d)
                          ' The form reaching the handler for a file dialog is of a type named
                          ' DialogForm; its non-public owner field holds the FileDialog itself.
                          If d.GetType().Name = "DialogForm" Then
                              Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                              ' Sets the file name, fills the name box and presses the open
                              ' button, as a user choosing the file would; the dialog then returns
                              ' with that file.
                              GetType(FileDialog).GetMethod("SetFileAndDirectory", Flags).Invoke(dlg, {file})
                              CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = file
                              GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                          ElseIf TypeOf d Is CliForQuery.CliForQ1 AndAlso customer IsNot Nothing Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              g.CurrentCell = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("RagioneSoc").Value) = customer).Cells("RagioneSoc")
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
    End Sub

    ' A supplier-order exchange file as the supplier-order print writes it (lines "ModID,MisID,ColID,Quantita,Prezzo").
    Private Shared Function ExchangeFile(name As String, version As String, ParamArray lines As String()) As String
        ' A new directory under the temp folder for each call, so files of different tests never
        ' meet; the subfolder name is that of the supplier-order print.
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "PDF_Lief_Bestellungen")
        IO.Directory.CreateDirectory(dir)
        Dim ds As New Ordini.dsOrdini()
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            Dim r As DataRow = ds.ExportOrdiniFor.NewRow()
            ' Every line carries order number 12 and the same customer name; only codes, quantity
            ' and price vary.
            r("Data") = Date.Today : r("Numero") = 12 : r("ModID") = v(0) : r("MisID") = v(1) : r("ColID") = v(2)
            ' Quantity as Single and price as Decimal; the amount is their product, e.g. 2 × 24 =
            ' 48.
            r("DescMod") = "Hirte" : r("DescMis") = "" : r("DescCol") = "" : r("Quantita") = CSng(v(3)) : r("Prezzo") = CDec(v(4))
            ' Each row carries the given version, which the import checks (RefusesAnOldXmlFile
            ' passes "1.5").
            r("Importo") = CDec(v(3)) * CDec(v(4)) : r("Note") = "" : r("RagioneSoc") = "Holzwerk Alpin" : r("CodControl") = "" : r("DataVersion") = version
            ds.ExportOrdiniFor.Rows.Add(r)
        Next
        Dim file As String = IO.Path.Combine(dir, name)
        ' The rows are written with DataTable.WriteXml of the typed dataset's table.
        ds.ExportOrdiniFor.WriteXml(file)
        Return file
    End Function

    ' A supplier's order file becomes an order of the customer its file name names (Info5);
    ' the colour given by its name is mapped, an unknown article is listed.
    <Fact>
    Public Sub ImportsAnOrderFromAnXmlFile()
        Catalogue()
        ' The customer whose Info5 matches the last part of the file name, LN3, is the one the
        ' order goes to.
        Db.Exec("UPDATE Clienti SET Info5 = N'LN3' WHERE RagioneSoc = N'Krippenhaus Bayern'")
        ' The colour is given by name ("Natur") and must be mapped to its ID; ZZ9 has no article
        ' and is listed instead.
        Dim file As String = ExchangeFile("Lieferantenbestellung_2026-12-15_#12_LN3.xml", "2.0", "KR100,10,Natur,2,24", "LA01,-,-,3,40", "ZZ9,-,-,1,5")
        Messages()
        Open()
        AnswerFileDialog(file)
        Ui.Run(Sub() F.MenuOrdineDaFileXml.PerformClick())
        ' The message lists the codes that could not be imported as model/size.
        Assert.Equal("Folgende Lieferantenkodexe konnten nicht importiert werden, weil sie keine Übereinstimmung zu eigene Artikelkodexe haben:" & vbCrLf & "ZZ9/-", Messages())
        ' The file's price is kept: 2 × 24 = 48, and 3 × 40 = 120.
        Assert.Equal("KR100,2,24,48 | LA01,3,40,120", Shown())
        ' The colour name was mapped to the ID NA.
        Assert.Equal("NA", Ui.Run(Function() CStr(F.DataViewOrdiniDetail(0)("ColID"))))
        ' The order belongs to customer 2, found through Info5.
        Assert.Equal(2, Ui.Run(Function() CInt(F.DsOrdini1.Ordini.Rows(0)("CliID"))))
    End Sub

    ' A file older than version 2.0 is refused.
    <Fact>
    Public Sub RefusesAnOldXmlFile()
        Catalogue()
        ' The file name names no customer, so the search is answered with customer 1.
        Dim file As String = ExchangeFile("bestellung.xml", "1.5", "LA01,-,-,3,40")
        Messages()
        Open()
        AnswerFileDialog(file, "Holzwerk Alpin")
        Ui.Run(Sub() F.MenuOrdineDaFileXml.PerformClick())
        ' A version below 2.0 is refused with this message.
        Assert.Contains("Erforderte Import Daten Version 2.0. Ermittelte Version: 1.5", Messages())
        ' No line came from the refused file.
        Assert.Equal(0, Ui.Run(Function() F.DataViewOrdiniDetail.Count))
    End Sub

    ' The lines of an order shown in the order print become a new order of its customer.
    <Fact>
    Public Sub NewOrderFromThePrintView()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' The order of customer 2 shown in the print view.
        Order(2, 0, "KR100,12,NA,4,30", "LA01,-,-,1,40")
        Messages()
        Open()
        ' The print view gets its button pressed once it is enabled and holds both lines; any
        ' other modal form is cancelled.
        Ui.OnDialog = Sub(d)
                          Dim v As Ordini.OrdiniStampa = TryCast(d, Ordini.OrdiniStampa)
                          If v Is Nothing Then
                              d.DialogResult = DialogResult.Cancel
                          ElseIf v.butNewOrdineFromView.Enabled AndAlso v.DataViewOrdiniDetail.Count = 2 Then
                              v.butNewOrdineFromView.PerformClick()
                          End If
                      End Sub
        Ui.Run(Sub() F.MenuOrdineDaView.PerformClick())
        ' The print view's lines came into the window: 4 × 30 = 120 and 1 × 40 = 40.
        Assert.Equal("KR100,4,30,120 | LA01,1,40,40", Shown())
        Toolbar(0)
        Assert.Equal("", Messages())
        ' The new order, the highest ID, has the same lines as the one shown.
        Assert.Equal("KR100,12,NA,4,30,120 | LA01,-,-,1,40,40", Lines("OrdineID = (SELECT MAX(ID) FROM Ordini)"))
        ' Both orders belong to customer 2.
        Assert.Equal("2,2", String.Join(",", Db.Query("SELECT CliID FROM Ordini").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))))
    End Sub

    ''' <summary>
    ''' The saved lines of one order, with QEvaso; text columns are kept, every other value is
    ''' written as a number with "0.##".
    ''' </summary>
    Private Function Saved(id As Integer) As String
        Return String.Join(" | ", Db.Query("SELECT ModID, Quantita, Prezzo, Importo, QEvaso FROM OrdiniDetail WHERE OrdineID = @p0 ORDER BY ID", id).Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is String, CStr(v), CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture))))))
    End Function

    ' The lines are copied and pasted, the doubled lines compressed, and a line moved up.
    <Fact>
    Public Sub CopiesPastesCompressesAndMovesLines()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        ' Each line counts one piece as delivered; the saved lines must still show 1 after
        ' compressing.
        Db.Exec("UPDATE OrdiniDetail SET QEvaso = 1")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Toolbar(1)
        ' Button 5 copies the lines and button 6 pastes them, doubling the list.
        Toolbar(5)
        Toolbar(6)
        Assert.Equal("KR100,2,25,50 | LA01,3,40,120 | KR100,2,25,50 | LA01,3,40,120", Shown())
        ' Button 8 merges lines with the same article: 2 + 2 = 4 at 25 gives 100, 3 + 3 = 6 at 40
        ' gives 240.
        Toolbar(8)
        Assert.Equal("Das Dokument wurde um 2 Zeilen komprimiert.", Messages())
        Assert.Equal("KR100,4,25,100 | LA01,6,40,240", Shown())
        Ui.Run(Sub()
                   ' The grid's row 1 is marked as well as made current, since moving needs one
                   ' marked line.
                   F.BindingContext(F.DataViewOrdiniDetail).Position = 1
                   F.DataGridOrdiniDetail.Select(1)
               End Sub)
        ' Button 9 moves the marked lantern line up to the first place.
        Toolbar(9)
        Toolbar(0)
        Assert.Equal("", Messages())
        ' Saved in the new order, with QEvaso 1 on each line.
        Assert.Equal("LA01,6,40,240,1 | KR100,4,25,100,1", Saved(id))
    End Sub

    ' Moving a line needs exactly one line chosen in the row header.
    <Fact>
    Public Sub MovingNeedsOneChosenLine()
        Catalogue()
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Toolbar(1)
        ' No line is marked in the grid, so moving is refused and the lines keep their order.
        Toolbar(10)
        Assert.Equal("Zum verschieben von Zeilen muss jeweils eine Zeile gewählt werden (klicke im Zeilenkopf).", Messages())
        Assert.Equal("KR100,2,25,50 | LA01,3,40,120", Shown())
    End Sub

    ' Lines of another document of the customer (an offer) are taken into the order.
    <Fact>
    Public Sub ImportsLinesFromAnotherDocument()
        Catalogue()
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25")
        ' An offer of the same customer, offered as a document to take lines from.
        Offer(1, "LA01,-,-,3,38")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Toolbar(1)
        ' The document selection is confirmed with OK as it opens; anything else is cancelled.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is SelGenericDoc.SelGenericForm Then
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        ' Button 7 takes the lines of the selected document.
        Toolbar(7)
        ' The lantern line keeps the offer price: 3 × 38 = 114.
        Assert.Equal("KR100,2,25,50 | LA01,3,38,114", Shown())
        ' The taken line keeps the offer line's control code.
        Assert.Equal(ArtSolo, Ui.Run(Function() CStr(F.DataViewOrdiniDetail(1)("CodControl"))))
    End Sub

    ' Leaves the control as the focus would: its Validating runs; gives whether it was cancelled.
    Private Function Validate(c As Control) As Boolean
        Return Ui.Run(Function()
                          Dim e As New System.ComponentModel.CancelEventArgs()
                          ' The non-public OnValidating raises Validating with these arguments, so
                          ' a handler that refuses the value sets Cancel.
                          GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
                          Return e.Cancel
                      End Function)
    End Function

    ' The header discount goes to the lines that still have the old one; a line with a
    ' discount of its own keeps it; a discount that is not a number is not taken.
    <Fact>
    Public Sub HeaderDiscountGoesToTheLines()
        ' ScontoActive is set to 2, which these discount steps need.
        Setting("ScontoActive", "2")
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        Ui.Run(Sub()
                   ' The lantern line gets a discount of its own, 5.
                   F.DataViewOrdiniDetail(1)("Sconto") = 5
                   F.BindingContext(F.DataViewOrdiniDetail, "").EndCurrentEdit()
               End Sub)
        ' Header discount 10 reaches the line without its own: 50 less 10% is 45; the lantern
        ' keeps 5%: 120 less 5% is 114.
        Ui.Run(Sub() F.txbSconto.Text = "10")
        Assert.False(Validate(F.txbSconto))
        Assert.Equal("KR100,2,25,45 | LA01,3,40,114", Shown())
        Ui.Run(Sub() F.txbSconto.Text = "zehn")
        ' A text that is not a number cancels the validation.
        Assert.True(Validate(F.txbSconto))
        ' Set back to 10 before saving; the saved lines show the amounts from the discount taken
        ' above.
        Ui.Run(Sub() F.txbSconto.Text = "10")
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,45 | LA01,-,-,3,40,114", Lines())
    End Sub

    ' With the price check on, lines whose price differs from the list are marked; one takes
    ' the list price, the other keeps the order price.
    <Fact>
    Public Sub SettlesPriceDifferencesWithTheList()
        ' With OrdChkPrezziRiportati on, lines whose price differs from the list are marked on
        ' opening.
        Setting("OrdChkPrezziRiportati", "1")
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Prices 20 and 35 differ from the list's 25 and 40; 30 matches size 12.
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,20", "LA01,-,-,3,35", "KR100,12,NA,1,30")
        Db.Exec("UPDATE Ordini SET LayoutInsegna = N'woodcarvings'")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Toolbar(1)
        ' A mark is a column error on Prezzo: the first two lines have one, the third none.
        Assert.Equal("True,True,False", Ui.Run(Function() String.Join(",", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) r.Row.GetColumnError("Prezzo") <> ""))))
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdiniDetail).Position = 0)
        ' The first line takes the list price, 2 × 25 = 50.
        MenuItemOf(F.ContextDetail, "Listenpreis anwenden")
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdiniDetail).Position = 1)
        ' The second keeps the order's price, 3 × 35 = 105.
        MenuItemOf(F.ContextDetail, "Bestellpreis beibehalten")
        ' Both marks are gone once each line is settled.
        Assert.Equal("", Ui.Run(Function() String.Join("", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) r.Row.GetColumnError("Prezzo")))))
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,35,105 | KR100,12,NA,1,30,30", Lines())
    End Sub

    ' The stock light of each line is refreshed from the stock (green, yellow, red) without
    ' making the order count as changed.
    <Fact>
    Public Sub RefreshesTheStockLights()
        Catalogue()
        Dim id As Integer = Order(1, 0, "KR100,10,NA,2,25", "LA01,-,-,3,40", "KR100,12,NA,1,30")
        ' KR100 size 10 has 7 in and 2 out, 5 in stock; the lantern 2; KR100 size 12 has no stock
        ' row.
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'KR100', N'10', N'NA', N'MAIN', 7, 2)")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'LA01', N'-', N'-', N'MAIN', 2, 0)")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(id)
        Toolbar(1)
        ' Calls the non-public OnLinkClicked, which raises LinkClicked as a click would.
        Ui.Run(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.LinkSemaforoMagaz, {New LinkLabelLinkClickedEventArgs(Nothing)}))
        ' Each line reads stock:light index: 5 for an order of 2, 2 for an order of 3, and -999
        ' for the article without a stock row.
        Assert.Equal("5:1 | 2:2 | -999:4", Ui.Run(Function() String.Join(" | ", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) CSng(r("QtaMagaz")) & ":" & CInt(r("ImaIdx"))))))
        ' GetChanges returns Nothing when no row counts as changed, so refreshing did not mark the
        ' order as changed.
        Assert.Null(Ui.Run(Function() F.DsOrdini1.OrdiniDetail.GetChanges()))
        Assert.Equal("", Messages())
    End Sub

    ' The shipping address comes from the customer; the button clears it and brings it back.
    <Fact>
    Public Sub ShippingAddressFromTheCustomer()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Customer 1 gets its own shipping address.
        Db.Exec("UPDATE Clienti SET SpedNome = N'Lager Nord', SpedInd = N'Industriestr. 4', SpedLoc = N'Brixen', SpedCap = N'39042' WHERE ID = 1")
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        ' Reads the four shipping fields of the order header; ToString turns an empty value into
        ' "".
        Dim sped As Func(Of String) = Function() Ui.Run(Function() String.Join(",", {"SpedNome", "SpedInd", "SpedLoc", "SpedCap"}.Select(Function(c) F.DataViewOrdini(0)(c).ToString())))
        Assert.Equal("Lager Nord,Industriestr. 4,Brixen,39042", sped())
        ' The first click clears the fields, the second fills them again from the customer.
        Ui.Run(Sub() F.butAnaSpedizione.PerformClick())
        Assert.Equal(",,,", sped())
        Ui.Run(Sub() F.butAnaSpedizione.PerformClick())
        TypeLine("LA01", "-", "-", 1)
        Toolbar(0)
        Assert.Equal("", Messages())
        ' The address saved is the customer's.
        Assert.Equal("Lager Nord,Industriestr. 4,Brixen,39042", String.Join(",", Db.Query("SELECT SpedNome, SpedInd, SpedLoc, SpedCap FROM Ordini").Rows(0).ItemArray))
    End Sub

    ' For a customer with a pool, the pool customer chosen gives the order its shipping address.
    <Fact>
    Public Sub PoolCustomerGivesTheShippingAddress()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Customer 1 gets the pool marker, and the third customer, ID 3, is its branch.
        Db.Exec("UPDATE Clienti SET SpedNome = N'pool#' WHERE ID = 1")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Provincia, Lingua, Listino, SpedNome, Status) VALUES (N'Filiale Meran', N'Lauben 5', N'39012', N'Meran', N'BZ', N'Deu', N'BASE', N'pool# 1', 0)")
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        Assert.True(Ui.Run(Function() F.ComboPoolCli.Enabled))
        ' The combo lists "-" first, then the branch.
        Assert.Equal("-,Filiale Meran", Ui.Run(Function() String.Join(",", F.ComboPoolCli.Items.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")))))
        ' Choosing the branch and running Validating gives the order its address.
        Ui.Run(Sub() F.ComboPoolCli.SelectedValue = 3)
        Validate(F.ComboPoolCli)
        TypeLine("LA01", "-", "-", 1)
        Toolbar(0)
        Assert.Equal("", Messages())
        ' Customer 1, pool customer 3, and the branch's address with its province.
        Assert.Equal("1,3,Filiale Meran,Lauben 5,Meran,39012,BZ", String.Join(",", Db.Query("SELECT CliID, PoolCliID, SpedNome, SpedInd, SpedLoc, SpedCap, SpedProv FROM Ordini").Rows(0).ItemArray))
    End Sub

    ' The shop sign chosen gives the new order its sign and layout; an order opened again
    ' takes a sign changed there.
    <Fact>
    Public Sub ShopSignAndLayout()
        Setting("EnableInsegnaLayout1", "1")
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Pairs separated by "|", each sign then layout; the combo below shows only the signs.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrInsegnaLayoutCombinaz', N'HOLZ;woodcarvings;|UNI;universal;')")
        Messages()
        Open()
        Assert.Equal("HOLZ,UNI", Ui.Run(Function() String.Join(",", F.ComboInsegnaLayout.Items.Cast(Of Object)())))
        ' With the first sign, HOLZ, the web shop menu is offered.
        Ui.Run(Sub() F.ComboInsegnaLayout.SelectedIndex = 0)
        Assert.True(Ui.Run(Function() F.MenuOrdineDaWebshop.Visible))
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("KR100", "10", "NA", 2)
        Toolbar(0)
        ' The saved order holds sign and layout together.
        Assert.Equal("HOLZ;woodcarvings", CStr(Db.Query("SELECT LayoutInsegna FROM Ordini").Rows(0)(0)))

        ' The saved order is opened again through the list of orders.
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Choose(CInt(Db.Query("SELECT ID FROM Ordini").Rows(0)(0)))
        Toolbar(1)
        ' The order reopens with its sign.
        Assert.Equal("HOLZ", Ui.Run(Function() F.ComboInsegnaLayout.Text))
        Ui.Run(Sub() F.ComboInsegnaLayout.SelectedIndex = 1)
        ' With UNI the web shop menu is hidden.
        Assert.False(Ui.Run(Function() F.MenuOrdineDaWebshop.Visible))
        Toolbar(0)
        Assert.Equal("", Messages())
        ' The changed sign and its layout are saved.
        Assert.Equal("UNI;universal", CStr(Db.Query("SELECT LayoutInsegna FROM Ordini").Rows(0)(0)))
    End Sub

    ' The customer's name opens the customer's notes.
    <Fact>
    Public Sub OpensTheCustomerNotes()
        Catalogue()
        ' A note of customer 1, which the notes window must show.
        Db.Exec("INSERT INTO CliForNote (CliForTyp, CliForID, Note) VALUES (N'Clienti', 1, N'Nur vormittags liefern')")
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        ' LinkClicked raised as a click on the customer's name would.
        Ui.Run(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.LinkLabCliente, {New LinkLabelLinkClickedEventArgs(Nothing)}))
        ' The notes window opens without blocking, so WaitFor polls for it.
        Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().Any()))
        Assert.Equal("Nur vormittags liefern", Ui.Run(Function() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().First().Controls.Find("txbNote", True)(0).Text))
        Assert.Equal(1, Ui.Run(Function() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().First().CliForID))
        ' Closed here, since Dispose only closes windows of the Ordini namespace.
        Ui.Run(Sub() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().ToList().ForEach(Sub(p) p.Close()))
        Assert.Equal("", Messages())
    End Sub

    ' The other tools open - order statistics, labels of the orders, the settings on the order
    ' page - and a payment term added in the sales tables is offered at once.
    <Fact>
    Public Sub OpensTheOtherTools()
        Catalogue()
        Messages()
        Open()
        Dim settingsPage As String = Nothing
        ' The sales tables form gets a payment term added and saved; the settings form has its
        ' selected page recorded; anything else is cancelled.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is TabVendite.TabVenditeForm Then
                              ' The payments grid sits inside the GridTabPagamenti control; its
                              ' DataTable is where the new row goes.
                              Dim t As DataTable = CType(d.Controls.Find("GridTabPagamenti", True)(0).Controls.OfType(Of DataGridView)().First().DataSource, DataTable)
                              Dim r As DataRow = t.NewRow()
                              r("ID") = "VORAUS"
                              r("DescDeu") = "Vorauskasse"
                              t.Rows.Add(r)
                              CType(d.Controls.Find("butSalva", True)(0), Button).PerformClick()
                              d.Close()
                          ElseIf TypeOf d Is Impostazioni.ImpostazioniForm Then
                              settingsPage = CType(d.Controls.Find("TabControl1", True)(0), TabControl).SelectedTab.Name
                              d.Close()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        Ui.Run(Sub() F.MenuStatOrdini.PerformClick())
        ' The statistics window opened for orders.
        Assert.True(Ui.Run(Function() Application.OpenForms.OfType(Of Stat.StatDocForm)().Single().StatOrdini))
        Ui.Run(Sub() F.MenuStampaEti.PerformClick())
        ' The label window opened for orders.
        Assert.Equal("Ordini", Ui.Run(Function() Application.OpenForms.OfType(Of StampaEtichette.StampaEtiForm)().Single().DocumentoTipo))
        Ui.Run(Sub() F.MenuImpostazioni.PerformClick())
        ' The settings opened on the order page.
        Assert.Equal("TabOrdini", settingsPage)
        Ui.Run(Sub() F.MenuTabVendite.PerformClick())
        ' After the sales tables dialog returns, the new payment term is already offered in the
        ' window.
        Assert.Contains("VORAUS", Ui.Run(Function() F.ComboPagamID.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
        Ui.Run(Sub()
                   Application.OpenForms.OfType(Of Stat.StatDocForm)().Single().Close()
                   Application.OpenForms.OfType(Of StampaEtichette.StampaEtiForm)().Single().Close()
               End Sub)
        Assert.Equal("", Messages())
    End Sub

    ' Leaving with unsaved lines asks first; "No" keeps the window and the lines, "Yes" leaves.
    <Fact>
    Public Sub LeavingAsksAboutUnsavedLines()
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        TypeLine("LA01", "-", "-", 2)
        ' No to the question about losing changes keeps the window open.
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.Close())
        Assert.Equal("Änderungen gehen verloren, fortfahren?", Messages())
        ' The window stays with its unsaved line.
        Assert.False(Ui.Run(Function() F.IsDisposed))
        Assert.Equal("LA01,2,40,80", Shown())
        ' Yes lets the window close.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.Close())
        Assert.Equal("Änderungen gehen verloren, fortfahren?", Messages())
        Assert.True(Ui.Run(Function() F.IsDisposed))
        ' Nothing was saved on either close.
        Assert.Equal(0, Db.Query("SELECT ID FROM Ordini").Rows.Count)
    End Sub

    ' A window with nothing unsaved closes without a question.
    <Fact>
    Public Sub LeavingWithoutChangesAsksNothing()
        Messages()
        Open()
        ' Only the list of orders is shown; nothing is changed.
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Ui.Run(Sub() F.Close())
        ' The window closed at once, without asking.
        Assert.True(Ui.Run(Function() F.IsDisposed))
        Assert.Equal("", Messages())
    End Sub

    ' A web order of a customer is taken over through the web orders window: the buyer's note
    ' becomes the document text, a price differing from the list is marked, and the saved order marks
    ' the web order transferred.
    <Fact>
    Public Sub OrderFromTheWebShop()
        ' A second test database holds the web shop's orders.
        Dim shop As New TestDb("OrdiniShop")
        ' The connection setting is written directly to this test's database.
        Call New Config.Config().WriteCfg("connection", Db.ConnectionString)
        ' Shop 1 is on, uses the shop database and the woodcarvings layout; the price check is on
        ' too.
        Setting("ShopActive1", "1")
        Setting("ShopConnection1", shop.ConnectionString)
        Setting("SimoartLayout1", "woodcarvings")
        Setting("OrdChkPrezziRiportati", "1")
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        ' Web order number 8 of customer 1: 3 of size 12 at 28, while the list says 30.
        shop.Exec("INSERT INTO OrdiniWeb (Data, Numero, CliID, CliWebID, ModID, MisID, ColID, Gruppo, Qord, Prezzo, TabID, Trasferito, PoolCliID, WebShopNote) " &
                  "VALUES (@p0, 8, 1, NULL, N'KR100', N'12', N'NA', N'KRIPPE', 3, 28, N'BASE', 0, 0, N'Bitte bis Freitag')", Date.Today)
        Messages()
        Open()
        Dim web As Ordini.OrdiniWebForm = Nothing
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is Ordini.OrdiniWebForm Then
                              web = CType(d, Ordini.OrdiniWebForm)
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        ' The web orders window is modal, so its menu click runs from a task; the test goes on
        ' while the dialog is open.
        Dim click As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() Ui.Run(Sub() F.MenuOrdineDaWebshop.PerformClick()))
        ' Polled without Ui.WaitFor: its DoEvents could run the click (and the dialog) inside itself.
        Assert.True(Threading.SpinWait.SpinUntil(Function() Ui.Run(Function() web IsNot Nothing AndAlso web.Visible), TimeSpan.FromSeconds(20)))
        ' Lists the new web orders.
        Ui.Run(Sub() web.MenuOrdiniNuovi.PerformClick())
        Ui.Run(Sub()
                   ' A left mouse press 3 pixels inside the first cell selects the first
                   ' customer's web orders.
                   Dim r As Drawing.Rectangle = web.DataGridClienti.GetCellBounds(0, 0)
                   GetType(DataGrid).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(web.DataGridClienti, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y + 3, 0)})
               End Sub)
        ' Transferring closes the dialog, which lets the task's click return.
        Ui.Run(Sub() web.butTransfer.PerformClick())
        Assert.True(click.Wait(TimeSpan.FromSeconds(60)))
        ' The buyer's note became the document text.
        Assert.Equal("Bitte bis Freitag", Ui.Run(Function() CStr(F.DsOrdini1.Ordini.Rows(0)("TestoDoc"))))
        Assert.Equal("KR100,3,28,84", Shown())
        ' The line's Prezzo error text starts with the list price, 30.
        Assert.StartsWith("Listenpreis = 30", Ui.Run(Function() F.DataViewOrdiniDetail(0).Row.GetColumnError("Prezzo")))
        Messages()
        ' Saving is refused while a line is marked, so nothing is stored yet.
        Toolbar(0)
        Assert.Contains("die Fehlerzeile is durch einen roten Punkt gekennzeichnet!", Messages())
        Assert.Equal(0, Db.Query("SELECT ID FROM Ordini").Rows.Count)
        ' The only line is current, so it keeps the web price of 28.
        MenuItemOf(F.ContextDetail, "Bestellpreis beibehalten")
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,12,NA,3,28,84", Lines())
        ' The saved order keeps the web order's number, 8, and the note.
        Assert.Equal("1,8,Bitte bis Freitag", String.Join(",", Db.Query("SELECT CliID, Numero, TestoDoc FROM Ordini").Rows(0).ItemArray))
        ' The web order now counts as transferred.
        Assert.Equal("True", String.Join(",", Db.Query("SELECT Trasferito FROM OrdiniWeb").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))))
    End Sub

    ' With shop signs on, offers of different signs are not taken into one order.
    <Fact>
    Public Sub OffersOfDifferentSignsAreRefused()
        Setting("EnableInsegnaLayout1", "1")
        Catalogue()
        Offer(1, "KR100,10,NA,2,25")
        Offer(1, "LA01,-,-,3,38")
        ' The two offers of customer 1, IDs 1 and 2, get different signs.
        Db.Exec("UPDATE Offerte SET LayoutInsegna = N'HOLZ;woodcarvings' WHERE ID = 1")
        Db.Exec("UPDATE Offerte SET LayoutInsegna = N'UNI;universal' WHERE ID = 2")
        Messages()
        Open()
        Dim tried As Boolean = False
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              g.CurrentCell = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("RagioneSoc").Value) = "Holzwerk Alpin").Cells("RagioneSoc")
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          ElseIf TypeOf d Is Ordini.SelOfferte AndAlso Not tried Then
                              tried = True
                              ' Both offers are selected.
                              CType(d, Ordini.SelOfferte).CheckSelezAll.Checked = True
                              ' Clicked after this answer: the message it shows is answered in turn.
                              d.BeginInvoke(New MethodInvoker(Sub() CType(d, Ordini.SelOfferte).butRiporta.PerformClick()))
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        Ui.Run(Sub() F.MenuOrdineDaOfferta.PerformClick())
        ' Offers of different signs are refused with this message.
        Assert.Equal("für diese Firma wurden mehrere Firmenschilder aktiviert." & vbCrLf & "Wähle Dokumente mit dem selben Firmenschild!", Messages())
        ' Nothing was taken over: no lines and no order header.
        Assert.Equal(0, Ui.Run(Function() F.DataViewOrdiniDetail.Count))
        Assert.Equal(0, Ui.Run(Function() F.DsOrdini1.Ordini.Rows.Count))
    End Sub

    ' A line typed in the grid (Tab, then Escape) stays incomplete; an article picked from the
    ' catalogue becomes the next line. Clicking back into the grid and deleting the first line from its
    ' row header leaves the picked line with its own code, and the order is saved with it.
    <Fact>
    Public Sub DeletingAnUnfinishedLineKeepsTheNextOne()
        Setting("OrdNoPrtAfterSave", "1")
        Catalogue()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        Dim g As DataGrid = F.DataGridOrdiniDetail
        ' The non-public Control.WndProc, used to hand messages to a control as the message loop
        ' would.
        Dim wndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' A key as the message loop hands it to the focused control: the key itself, then its character.
        Dim press As Action(Of Keys, Char) =
            Sub(k, ch)
                ' A key-down message and then a character message (skipped for ChrW(0)), sent to
                ' the focused child, the visible edit box, or the grid itself.
                Ui.Run(Sub()
                           Dim c As Control = If(g.Controls.Cast(Of Control)().FirstOrDefault(Function(x) x.Focused), If(g.Controls.OfType(Of DataGridTextBox)().FirstOrDefault(Function(x) x.Visible), g))
                           For Each m As Message In {Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero), Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)}
                               ' PreProcessMessage gets each message first, as the loop gives it,
                               ' so keys like Tab can be handled there; WndProc only gets what it
                               ' leaves.
                               If (m.Msg = &H100 OrElse ch <> ChrW(0)) AndAlso Not c.PreProcessMessage(m) Then wndProc.Invoke(c, {m})
                           Next
                       End Sub)
            End Sub
        Ui.Run(Sub()
                   g.Focus()
                   ' Typing starts in the first cell of the first row.
                   g.CurrentCell = New DataGridCell(0, 0)
               End Sub)
        For Each ch As Char In "KR100"
            ' Keys values for letters and digits are their upper-case character codes, so "K"
            ' gives Keys.K.
            press(CType(AscW(ch), Keys), ch)
        Next
        ' Tab takes the code and Escape ends editing; the line stays incomplete.
        press(Keys.Tab, ControlChars.Tab)
        press(Keys.Escape, ChrW(0))
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "LATERNE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Ui.Run(Sub()
                   F.ListViewArt.Focus()
                   F.ListViewArt.Items(0).Selected = True
               End Sub)
        ' The picked lantern became the second line after the typed code.
        Assert.Equal("KR100 LA01", Ui.Run(Function() String.Join(" ", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) r("ModID")))))
        Ui.Run(Sub()
                   g.Focus()
                   Dim r As Drawing.Rectangle = g.GetCellBounds(0, 0)
                   ' A left button press and release 5 pixels left of the first cell, in the row
                   ' header, 3 pixels below its top; the y value goes in the high word and x in
                   ' the low word.
                   wndProc.Invoke(g, {Message.Create(g.Handle, &H201, New IntPtr(1), New IntPtr(((r.Y + 3) << 16) Or (r.X - 5)))})
                   wndProc.Invoke(g, {Message.Create(g.Handle, &H202, IntPtr.Zero, New IntPtr(((r.Y + 3) << 16) Or (r.X - 5)))})
               End Sub)
        ' Delete removes the line chosen in the row header.
        press(Keys.Delete, ChrW(0))
        ' The picked lantern remains, with its own code, 1 × 40.
        Assert.Equal("LA01,1,40,40", Shown())
        Toolbar(0)
        Assert.Equal("", Messages())
        ' Saved with the remaining line.
        Assert.Equal("LA01,-,-,1,40,40", Lines())
    End Sub

#Region " The cursor rules of the line grid "

    ' A key pressed in the grid as the message loop hands it to the focused control: the key, then its character.
    Private Shared Sub Press(g As DataGrid, k As Keys, ch As Char)
        ' The same key path as the press lambda in DeletingAnUnfinishedLineKeepsTheNextOne, taking
        ' the grid; it must run on the UI thread (here inside Ui.Run).
        Dim c As Control = If(g.Controls.Cast(Of Control)().FirstOrDefault(Function(x) x.Focused), If(g.Controls.OfType(Of DataGridTextBox)().FirstOrDefault(Function(x) x.Visible), g))
        For Each m As Message In {Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero), Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)}
            If (m.Msg = &H100 OrElse ch <> ChrW(0)) AndAlso Not c.PreProcessMessage(m) Then GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {m})
        Next
    End Sub

    ' A line typed with size and colour, then the codes of two articles without them, each on its line:
    ' Tab passes over their "-" size and colour cells (1, 2) to the description (3).
    <Fact>
    Public Sub CursorPassesTheDashCellsOfArticlesWithoutSizeAndColour()
        Catalogue()
        BigLantern()
        Messages()
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        Dim g As DataGrid = F.DataGridOrdiniDetail
        Dim cells As String = Ui.Run(Function()
                                         g.Focus()
                                         Dim s As String = ""
                                         ' One entry per row, cells separated by a space: code,
                                         ' size and colour for the shepherd, the code alone for
                                         ' each lantern.
                                         Dim lines() As String = {"KR100 10 NA", "LA01", "LA02"}
                                         For row As Integer = 0 To 2
                                             ' Each line starts in the first cell of its own row.
                                             g.CurrentCell = New DataGridCell(row, 0)
                                             For Each cell As String In lines(row).Split(" "c)
                                                 For Each ch As Char In cell
                                                     Press(g, CType(AscW(ch), Keys), ch)
                                                 Next
                                                 ' Tab after each cell; after a lantern's code it
                                                 ' passes the "-" cells.
                                                 Press(g, Keys.Tab, ControlChars.Tab)
                                             Next
                                             ' The cell reached after each row is recorded as
                                             ' row,column.
                                             s &= g.CurrentCell.RowNumber & "," & g.CurrentCell.ColumnNumber & " "
                                         Next
                                         Return s
                                     End Function)
        ' Every row ends at column 3, the description.
        Assert.Equal("0,3 1,3 2,3 ", cells)
        ' The lanterns got "-" as size and colour.
        Assert.Equal("KR100/10/NA LA01/-/- LA02/-/-", Ui.Run(Function() String.Join(" ", F.DataViewOrdiniDetail.Cast(Of DataRowView)().Select(Function(r) r("ModID") & "/" & r("MisID") & "/" & r("ColID")))))
    End Sub

#End Region

End Class
