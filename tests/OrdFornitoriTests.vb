' Ordini, the supplier orders: built from the open lines of the customer orders whose articles
' the supplier delivers, edited, saved with the link of each customer line, browsed and deleted,
' fetched, printed, exported as PDF and XML and mailed, as the order window's menu opens them.
Imports System.IO

Public Class OrdFornitoriTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(OrdFornitoriTests))
    Private ReadOnly Restore As New List(Of Action)
    Private F As Ordini.OrdFornitoriForm

    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Ui.Run(Sub()
                   For Each o As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Ordini" OrElse TypeOf x Is PrintPreviewDialog).ToList()
                       o.Dispose()
                   Next
               End Sub)
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
    End Sub

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    ' Two price lists (sale BASE, purchase EK); a shepherd in two sizes and a lantern from the wood
    ' carver (supplier 1), a star from the lantern maker (supplier 2); two customers.
    Private Sub Catalogue()
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'EK', N'EUR', 2, 1)")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (N'KRIPPE', N'Krippenfiguren', N'Krippen', 1)")
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, Localita, Telefono, Lingua, Listino, EmailDitta, Status) VALUES (N'Holzschnitzerei Gröden', N'St. Ulrich', N'0471 796', N'Deu', N'EK', N'groeden@example.com', 0)")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, Localita, Lingua, Listino, Status) VALUES (N'Laternenbau Tirol', N'Hall', N'Deu', N'EK', 0)")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Hirte', 1)")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES (N'LA01', N'120 articolo prop no mis-col', N'KRIPPE', N'Laterne', 1)")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES (N'ST05', N'120 articolo prop no mis-col', N'KRIPPE', N'Stern', 2)")
        For Each a As String() In {New String() {"KR100", "10", "NA", "25", "12", "H-100"}, New String() {"KR100", "12", "NA", "30", "14", "H-100"},
                                   New String() {"LA01", "-", "-", "40", "18", "L-1"}, New String() {"ST05", "-", "-", "9", "4", "S-5"}}
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl, ForModID, ForMisID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                    a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), If(a(1) = "-", ArtSolo, Art), a(5), If(a(1) = "-", "", a(1)))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(3)))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'EK', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(4)))
        Next
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, Status) VALUES (N'Holzwerk Alpin', N'Bozen', N'Deu', N'BASE', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Berchtesgaden', N'Deu', N'BASE', 0)")
    End Sub

    ' A customer order of the customer (ID 1 or 2) of the day given, with its lines
    ' "ModID,MisID,ColID,Quantita,QEvaso,OrdiniForID" each; gives the IDs of the lines.
    Private Function Order(cliID As Integer, data As Date, ParamArray lines As String()) As Integer()
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, BollaID, Preparato, Evaso, PoolCliID, LayoutInsegna) VALUES (@p0, @p1, N'MAIN', 0, 0, 0, 0, N'universal')", data, cliID)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
        Dim ids As New List(Of Integer)
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            Dim pr As Decimal = CDec(Db.Query("SELECT Prezzo FROM Prezzi WHERE TabID = N'BASE' AND ModID = @p0 AND MisID = @p1", v(0), v(1)).Rows(0)(0))
            Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, CodControl, OffDetailID, OffID, OrdiniForID) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', N'x', @p4, @p5, @p6, 0, @p7, 0, @p8, 0, 0, @p9)", id, v(0), v(1), v(2), CDec(v(3)), pr, CDec(v(3)) * pr, CDec(v(4)), If(v(1) = "-", ArtSolo, Art), CInt(v(5)))
            ids.Add(CInt(Db.Query("SELECT MAX(ID) FROM OrdiniDetail").Rows(0)(0)))
        Next
        Return ids.ToArray()
    End Function

    ' Opens the order window from the start and the supplier orders from its menu.
    Private Sub Open()
        Dim o As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Ui.Run(Sub() o.MenuOrdFornitori.PerformClick())
        Ui.WaitFor(Function() Application.OpenForms.OfType(Of Ordini.OrdFornitoriForm)().Any())
        F = Ui.Run(Function() Application.OpenForms.OfType(Of Ordini.OrdFornitoriForm)().First())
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

    Private Shared Function Num(v As Object) As String
        Return If(TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v))
    End Function

    ' The lines of the supplier order in the window: "ModID,MisID,Quantita,Prezzo,Importo,OrdineDetailID".
    Private Function Shown() As String
        Return Ui.Run(Function() String.Join(" | ", F.DsOrdiniFor1.OrdiniForDetail.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).Select(
            Function(r) String.Join(",", r("ModID"), r("MisID"), Num(r("Quantita")), Num(r("Prezzo")), Num(r("Importo")), r("OrdineDetailID")))))
    End Function

    ' The supplier's entry of the list of suppliers with open lines chosen and confirmed.
    Private Sub BuildFor(supplier As String)
        Ui.Run(Sub() F.MenuNewOrdini.PerformClick())
        Ui.Run(Sub()
                   F.ListBoxFornitori.SelectedIndex = F.ListBoxFornitori.Items.Cast(Of String)().ToList().FindIndex(Function(s) s.EndsWith(supplier))
                   F.ButSelOrdOk.PerformClick()
               End Sub)
    End Sub

    ' The supplier's list holds the suppliers with open lines; the order is built from that
    ' supplier's open lines not yet ordered, priced from the supplier's list.
    <Fact>
    Public Sub BuildsTheOrderFromOpenCustomerLines()
        Catalogue()
        Dim a As Integer() = Order(1, Date.Today.AddDays(-2), "KR100,10,NA,2,0,0", "ST05,-,-,5,0,0", "LA01,-,-,3,3,0")
        Dim b As Integer() = Order(2, Date.Today, "LA01,-,-,4,0,0", "KR100,12,NA,1,0,7")
        Setting("OrdForEscludiTrasmessi", "1")
        Messages()
        Open()
        Ui.Run(Sub() F.MenuNewOrdini.PerformClick())
        Assert.Equal(" andere Lieferanten|1 Holzschnitzerei Gröden|2 Laternenbau Tirol", Ui.Run(Function() String.Join("|", F.ListBoxFornitori.Items.Cast(Of String)())))
        BuildFor("Holzschnitzerei Gröden")
        Assert.Equal("KR100,10,2,12,24," & a(0) & " | LA01,-,4,18,72," & b(0), Shown())
        Assert.StartsWith("96.00", Ui.Run(Function() F.labTotaleOrdine.Text))
        Assert.Equal("", Messages())
    End Sub

    ' Types a line in the detail grid: the code (model/size/colour) and, when given, the amount.
    Private Sub TypeLine(modID As String, misID As String, colID As String, Optional quantita As Single = 0)
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DsOrdiniFor1, "OrdiniForDetail")
                   bm.AddNew()
                   Dim r As DataRowView = CType(bm.Current, DataRowView)
                   r("MisID") = misID
                   r("ColID") = colID
                   r("ModID") = modID
                   If quantita <> 0 Then r("Quantita") = quantita
                   bm.EndCurrentEdit()
               End Sub)
    End Sub

    Private Function Detail(modID As String) As DataRow
        Return F.DsOrdiniFor1.OrdiniForDetail.Rows.Cast(Of DataRow)().First(Function(r) r.RowState <> DataRowState.Deleted AndAlso CStr(r("ModID")) = modID)
    End Function

    ' An amount changed re-prices the line, a line deleted leaves the order, a typed code
    ' becomes a line priced from the supplier's list; an unknown code is refused.
    <Fact>
    Public Sub EditsTheLines()
        Catalogue()
        Dim a As Integer() = Order(1, Date.Today, "KR100,10,NA,2,0,0", "LA01,-,-,3,0,0")
        Messages()
        Open()
        BuildFor("Holzschnitzerei Gröden")
        Ui.Run(Sub()
                   Detail("KR100")("Quantita") = 5
                   Detail("LA01").Delete()
               End Sub)
        TypeLine("KR100", "12", "NA", 2)
        Dim refused As Boolean
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DsOrdiniFor1, "OrdiniForDetail")
                   bm.AddNew()
                   Try
                       CType(bm.Current, DataRowView)("ModID") = "XY9"
                   Catch ex As Exception
                       refused = True
                   End Try
                   bm.CancelCurrentEdit()
               End Sub)
        Assert.True(refused)
        Assert.Equal("KR100,10,5,12,60," & a(0) & " | KR100,12,2,14,28,0", Shown())
        Assert.StartsWith("88.00", Ui.Run(Function() F.labTotaleOrdine.Text))
        Assert.Equal("", Messages())
    End Sub

    ' The saved order holds its header and lines, each customer line taken over is linked to
    ' it (and is no longer offered), the ordered stock is booked; the print dialog follows.
    <Fact>
    Public Sub SavesTheOrder()
        Setting("MagActive", "1")
        Setting("OrdForDataUltimoOrd", "")
        Catalogue()
        Dim a As Integer() = Order(1, Date.Today, "KR100,10,NA,2,0,0", "ST05,-,-,5,0,0")
        Dim b As Integer() = Order(2, Date.Today, "LA01,-,-,4,0,0")
        Messages()
        Dim dialogs As New List(Of String)
        Ui.OnDialog = Sub(d)
                          dialogs.Add(d.GetType().Name & ":" & d.Text)
                          d.DialogResult = DialogResult.Cancel
                      End Sub
        Open()
        BuildFor("Holzschnitzerei Gröden")
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("DialogForm:Print", String.Join(",", dialogs))
        Assert.Equal("1,1,MAIN,96,False", String.Join(",", Db.Query("SELECT ID, ForID, MagID, Totale, Inviato FROM OrdiniFor").Rows(0).ItemArray.Select(AddressOf Num)))
        Assert.Equal("1,KR100,10,2,12,24," & a(0) & " | 1,LA01,-,4,18,72," & b(0), String.Join(" | ", Db.Query("SELECT OrdineForID, ModID, MisID, Quantita, Prezzo, Importo, OrdineDetailID FROM OrdiniForDetail ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(AddressOf Num)))))
        Assert.Equal("1,0,1", String.Join(",", Db.Query("SELECT OrdiniForID FROM OrdiniDetail ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0)))))
        Assert.Equal("KR100,10,2 | LA01,-,4", String.Join(" | ", Db.Query("SELECT ModID, MisID, QOrdFor FROM ArtMagaz ORDER BY ModID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(AddressOf Num)))))
        Assert.Equal(Date.Now.ToShortDateString(), New Config.Config().ReadCfg("OrdForDataUltimoOrd"))
        ' The supplier is gone from the list, the other one with open lines stays.
        Assert.Equal(" andere Lieferanten|2 Laternenbau Tirol", Ui.Run(Function() String.Join("|", F.ListBoxFornitori.Items.Cast(Of String)())))
    End Sub

    ' "Bearbeiten" lists the saved orders; one is shown with its lines and an amount changed
    ' is saved; another is deleted with its lines after the question, its customer lines set free.
    <Fact>
    Public Sub BrowsesEditsAndDeletesOrders()
        Catalogue()
        Dim a As Integer() = Order(1, Date.Today, "KR100,10,NA,2,0,0", "ST05,-,-,5,0,0")
        Messages()
        Ui.OnDialog = Sub(d) d.DialogResult = DialogResult.Cancel
        Open()
        BuildFor("Holzschnitzerei Gröden")
        Toolbar(0)
        BuildFor("Laternenbau Tirol")
        Toolbar(0)
        Assert.Equal("", Messages())
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Assert.Equal("1:Holzschnitzerei Gröden:24 | 2:Laternenbau Tirol:20", Ui.Run(Function() String.Join(" | ", F.DataViewOrdiniFor.Cast(Of DataRowView)().Select(Function(r) r("ID") & ":" & r("RagioneSoc") & ":" & Num(r("Totale"))))))
        ' The first order shown and its amount changed.
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdiniFor).Position = 0)
        Toolbar(1)
        Assert.Equal("KR100,10,2,12,24," & a(0), Shown())
        Ui.Run(Sub()
                   Detail("KR100")("Quantita") = 3
                   F.BindingContext(F.DsOrdiniFor1, "OrdiniForDetail").EndCurrentEdit()
               End Sub)
        Toolbar(0)
        Assert.Equal("3,36", String.Join(",", Db.Query("SELECT Quantita, Importo FROM OrdiniForDetail WHERE OrdineForID = 1").Rows(0).ItemArray.Select(AddressOf Num)))
        Assert.Equal("36", Num(Db.Query("SELECT Totale FROM OrdiniFor WHERE ID = 1").Rows(0)(0)))
        ' The second order deleted.
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdiniFor).Position = 1)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Toolbar(2)
        Assert.Contains("Laternenbau Tirol", Messages())
        Assert.Equal("1", String.Join(",", Db.Query("SELECT ID FROM OrdiniFor").Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0)))))
        Assert.Equal("1", String.Join(",", Db.Query("SELECT DISTINCT OrdineForID FROM OrdiniForDetail").Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0)))))
        Assert.Equal("1,0", String.Join(",", Db.Query("SELECT OrdiniForID FROM OrdiniDetail ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0)))))
    End Sub

    ' A saved supplier order of today for the supplier (ID 1 or 2) with its lines
    ' "ModID,MisID,ColID,Quantita,Prezzo,CliID" each; gives its ID.
    Private Function SupplierOrder(forID As Integer, ParamArray lines As String()) As Integer
        Dim tot As Decimal = lines.Sum(Function(l) CDec(l.Split(","c)(3)) * CDec(l.Split(","c)(4)))
        Db.Exec("INSERT INTO OrdiniFor (Data, ForID, MagID, OperatoreID, PagamentoID, Totale, IsOrdPerCli, Inviato, Evaso, LayoutInsegna) VALUES (@p0, @p1, N'MAIN', N'MARIA', N'-', @p2, 0, 0, 0, N'woodcarvings')", Date.Today, forID, tot)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM OrdiniFor").Rows(0)(0))
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            Dim d As DataRow = Db.Query("SELECT MisCm, CodControl, ForModID, ForMisID FROM ArtDetail WHERE ModID = @p0 AND MisID = @p1", v(0), v(1)).Rows(0)
            Dim q As Decimal = CDec(v(3)), pr As Decimal = CDec(v(4))
            Db.Exec("INSERT INTO OrdiniForDetail (OrdineForID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Sconto, QEvaso, CodControl, CliID, ForModID, ForMisID, OrdineID, OrdineData, OrdineDetailID) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p4, @p5, @p6, @p7, @p8, @p9, 0, 0, @p10, @p11, @p12, @p13, 0, @p14, 0)", id, v(0), v(1), v(2),
                    CStr(Db.Query("SELECT DescDeu FROM Modelli WHERE ID = @p0", v(0)).Rows(0)(0)), d("MisCm"), If(v(2) = "-", Nothing, "natur"), q, pr, q * pr, d("CodControl"), CInt(v(5)), d("ForModID"), d("ForMisID"), Date.Today)
        Next
        Return id
    End Function

    ' Opens the print window of the supplier orders from the supplier orders' menu.
    Private Function OpenPrint() As Ordini.OrdFornitoriStampa
        Open()
        Ui.Run(Sub() F.MenuStampa.PerformClick())
        Ui.WaitFor(Function() Application.OpenForms.OfType(Of Ordini.OrdFornitoriStampa)().Any())
        Return Ui.Run(Function() Application.OpenForms.OfType(Of Ordini.OrdFornitoriStampa)().Last())
    End Function

    ' The print dialogs answered with OK (the PDFCreator printer), other modal forms cancelled.
    Private Shared Sub PrintOk()
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing AndAlso d.Text = "Print" Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.Cancel
    End Sub

    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ' The text of a PDF of the folder written since the time given that holds the marker.
    Private Shared Function PdfText(folder As String, since As Date, marker As String) As String
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(folder) Then
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    If File.GetLastWriteTime(pdf) < since.AddSeconds(-1) Then Continue For
                    Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim t As String = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        If t.Contains(marker) Then Return t
                    End Using
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Date.Now < until
        Return ""
    End Function

    ' The orders listed for editing end with the day set as "to": those of that day are listed, one
    ' of the next day (at midnight) is not.
    <Fact>
    Public Sub EditListEndsWithTheDaySetAsTo()
        Catalogue()
        SupplierOrder(1, "LA01,-,-,4,18,2")
        SupplierOrder(2, "ST05,-,-,5,4,1")
        Dim late As Integer = SupplierOrder(1, "KR100,10,NA,2,12,1")
        Db.Exec("UPDATE OrdiniFor SET Data = @p0 WHERE ID = @p1", Date.Today.AddDays(1), late)
        Messages()
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Ui.Run(Sub()
                   F.BindingContext(F.DataViewOrdiniFor).Position = 0
                   F.DateTimeA.Value = Date.Today
               End Sub)
        Assert.Equal("1:Holzschnitzerei Gröden | 2:Laternenbau Tirol", Ui.Run(Function() String.Join(" | ", F.DataViewOrdiniFor.Cast(Of DataRowView)().Select(Function(r) r("ID") & ":" & r("RagioneSoc")))))
        Assert.Equal("", Messages())
    End Sub

    ' Lines of an article linked to another size are printed as that size, added up into one line.
    <Fact>
    Public Sub LinesOfALinkedArticleAreAddedUp()
        Catalogue()
        Db.Exec("UPDATE ArtDetail SET CodControl = @p0, LinkModID = N'KR100', LinkMisID = N'12', LinkColID = N'NA' WHERE ModID = N'KR100' AND MisID = N'10'", Art.Substring(0, 8) & "20" & Art.Substring(10))
        SupplierOrder(1, "KR100,10,NA,2,12,1", "LA01,-,-,4,18,2", "KR100,10,NA,1,12,2")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Assert.Equal("KR100/12/3/36 | LA01/-/4/72", Ui.Run(Function() String.Join(" | ", CType(p.DataGridOrdiniForDetail.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("ModID") & "/" & r("MisID") & "/" & Num(r("Quantita")) & "/" & Num(r("Importo"))))))
        Assert.Equal("", Messages())
    End Sub

    ' The print window lists the orders of the period (those still to send alone when asked);
    ' the chosen order shows its page in the preview and is printed with its lines and total.
    <Fact>
    Public Sub FetchesPreviewsAndPrintsOrders()
        Catalogue()
        Dim sent As Integer = SupplierOrder(2, "ST05,-,-,5,4,1")
        Db.Exec("UPDATE OrdiniFor SET Inviato = 1 WHERE ID = @p0", sent)
        Dim id As Integer = SupplierOrder(1, "KR100,10,NA,2,12,1", "LA01,-,-,4,18,2", "KR100,10,NA,1,12,2")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Dim listed As Func(Of String) = Function() Ui.Run(Function() String.Join(",", p.DataViewOrdiniFor.Cast(Of DataRowView)().Select(Function(r) r("ID") & ":" & r("RagioneSoc"))))
        Assert.Equal("1:Laternenbau Tirol,2:Holzschnitzerei Gröden", listed())
        Ui.Run(Sub() p.RadioDaInviare.Checked = True)
        Assert.Equal("2:Holzschnitzerei Gröden", listed())
        ' The lines of the same article are added up for the supplier.
        Assert.Equal("KR100/10/3/36 | LA01/-/4/72", Ui.Run(Function() String.Join(" | ", CType(p.DataGridOrdiniForDetail.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("ModID") & "/" & r("MisID") & "/" & Num(r("Quantita")) & "/" & Num(r("Importo"))))))
        Ui.Run(Sub()
                   p.DataGridOrdiniFor.Select(0)
                   p.butPreview.PerformClick()
               End Sub)
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().First())
        Dim pages As Integer = -1
        Ui.WaitFor(Function()
                       Dim infos = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pv.PrintPreviewControl), Array)
                       If infos IsNot Nothing Then pages = infos.Length
                       Return infos IsNot Nothing
                   End Function)
        Ui.Run(Sub() pv.Close())
        Assert.Equal(1, pages)
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        Assert.Matches("Holzschnitzerei Gröden(.|\n)*Lieferantenbestellung(.|\n)*H-100 +10 +KR100/10 +Hirte +10 cm +natur +3 +12[.,]00 +36[.,]00 *\n" &
                       "L-1 +LA01 +Laterne +4 +18[.,]00 +72[.,]00(.|\n)*Summe +108[.,]00", PdfText(PdfFolder, since, "Holzschnitzerei Gröden"))
        Assert.Equal("", Messages())
    End Sub

    ' The chosen order's XML (the supplier's colour codes) and PDF are written under the PDF
    ' folder of the settings, and the PDF is handed to the e-mail form for the supplier.
    <Fact>
    Public Sub PdfXmlAndEmail()
        Dim root As String = Path.Combine(Path.GetTempPath(), "OrdForPdf" & Date.Now.Ticks)
        Catalogue()
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", root)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolPdfEmailActive', N'True')")
        Db.Exec("INSERT INTO ImportColori (ForID, ImportColore, ColID, Selez) VALUES (1, N'NAT-77', N'NA', 0)")
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextDeu) VALUES (N'ORDFOR', N'Sehr geehrte {Firma}, unsere Bestellung.')")
        Dim id As Integer = SupplierOrder(1, "KR100,10,NA,2,12,1", "LA01,-,-,4,18,2")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Dim mail As String = Nothing
        Ui.OnDialog = Sub(d)
                          Dim m As EmailPdfDoc.EmailTextForm = TryCast(d, EmailPdfDoc.EmailTextForm)
                          If m IsNot Nothing Then mail = m.CauPartiID & "|" & m.CliForTable & "|" & m.CliForID & "|" & m.Subject & "|" & m.PdfFilePath
                          d.Close()
                      End Sub
        Ui.Run(Sub()
                   p.DataGridOrdiniFor.Select(0)
                   p.butPDF.PerformClick()
               End Sub)
        Dim name As String = "Lieferantenbestellung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#" & id & "_LN1"
        Dim folder As String = Path.Combine(root, "PDF_Lief_Bestellungen")
        Assert.Equal("ORDFOR|Fornitori|1|Lieferantenbestellung vom " & Date.Today.ToShortDateString() & "|" & root & "\PDF_Lief_Bestellungen\" & name & ".pdf", mail)
        Assert.Matches("Hirte(.|\n)*Laterne", PdfText(folder, Date.Now.AddMinutes(-1), "Holzschnitzerei"))
        Dim x As New DataSet()
        x.ReadXml(Path.Combine(folder, name & ".xml"))
        Assert.Equal("KR100,10,NAT-77,natur,2,24,2.0 | LA01,-,,,4,72,2.0", String.Join(" | ", x.Tables("ExportOrdiniFor").Rows.Cast(Of DataRow)().Select(
                     Function(r) String.Join(",", r("ModID"), r("MisID"), r("ColID"), r("DescCol"), r("Quantita"), Num(Decimal.Parse(CStr(r("Importo")), Globalization.CultureInfo.InvariantCulture)), r("DataVersion")))))
        Assert.Equal("", Messages())
        Directory.Delete(root, True)
    End Sub

    ' The line order chosen is saved as the default and the print window opens with it again.
    <Fact>
    Public Sub SavesTheDefaultLineOrder()
        For Each k As String In {"OrdForNoSortRighe", "OrdForSortColore", "OrdForSortGruppi", "OrdForSortGruppoColore"}
            Setting(k, New Config.Config().ReadCfg(k))
        Next
        Catalogue()
        SupplierOrder(1, "LA01,-,-,4,18,2", "KR100,10,NA,2,12,1")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Ui.Run(Sub()
                   p.RadioSortColore.Checked = True
                   p.butConfigSave.PerformClick()
               End Sub)
        Assert.Equal("Zeilenreihenfolge wurden erfolgreich gespeichert!", Messages())
        Dim cfg As New Config.Config()
        Assert.Equal("0,1,0,0", String.Join(",", {"OrdForNoSortRighe", "OrdForSortColore", "OrdForSortGruppi", "OrdForSortGruppoColore"}.Select(Function(k) cfg.ReadCfg(k))))
        Ui.Run(Sub() p.Close())
        Ui.Run(Sub() F.MenuStampa.PerformClick())
        Dim q As Ordini.OrdFornitoriStampa = Ui.Run(Function() Application.OpenForms.OfType(Of Ordini.OrdFornitoriStampa)().Last())
        Assert.True(Ui.Run(Function() q.RadioSortColore.Checked))
        Assert.Equal("LA01,KR100", Ui.Run(Function() String.Join(",", CType(q.DataGridOrdiniForDetail.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("ModID")))))
    End Sub

    ' With stock kept, codes typed into new lines are priced from the supplier's list, show the light
    ' of their stock, and the order saves with them.
    <Fact>
    Public Sub TypedLinesShowTheirStockLightAndSave()
        Setting("MagActive", "1")
        Catalogue()
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'KR100', N'12', N'NA', N'MAIN', 5, 1)")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'LA01', N'-', N'-', N'MAIN', 2, 0)")
        Dim a As Integer() = Order(1, Date.Today, "KR100,10,NA,2,0,0")
        Messages()
        Ui.OnDialog = Sub(d) d.DialogResult = DialogResult.Cancel
        Open()
        BuildFor("Holzschnitzerei Gröden")
        TypeLine("KR100", "12", "NA", 3)
        TypeLine("LA01", "-", "-", 5)
        Assert.Equal("KR100:10:-999:4 | KR100:12:4:1 | LA01:-:2:2", Ui.Run(Function() String.Join(" | ", F.DsOrdiniFor1.OrdiniForDetail.Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & ":" & r("MisID") & ":" & Num(r("QtaMagaz")) & ":" & Num(r("ImaIdx"))))))
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,2,12,24," & a(0) & " | KR100,12,3,14,42,0 | LA01,-,5,18,90,0", String.Join(" | ", Db.Query("SELECT ModID, MisID, Quantita, Prezzo, Importo, OrdineDetailID FROM OrdiniForDetail ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(AddressOf Num)))))
    End Sub

    ' A line with a size the article has not keeps its error; the order is not saved while it stands.
    <Fact>
    Public Sub SaveIsRefusedWhileALineIsWrong()
        Catalogue()
        Order(1, Date.Today, "LA01,-,-,3,0,0")
        Messages()
        Open()
        BuildFor("Holzschnitzerei Gröden")
        TypeLine("KR100", "99", "NA")
        Assert.Equal("Artikel 'KR100/99/NA' nicht vorhanden", Ui.Run(Function() Detail("KR100").RowError))
        Toolbar(0)
        Assert.Equal("die Fehlerzeile is durch einen roten Punkt gekennzeichnet!", Messages())
        Assert.Equal(0, Db.Query("SELECT ID FROM OrdiniFor").Rows.Count)
    End Sub

    ' A supplier without a price list is told so, and the order takes the COST prices.
    <Fact>
    Public Sub SupplierWithoutPriceListGetsCostPrices()
        Catalogue()
        Db.Exec("UPDATE Fornitori SET Listino = NULL WHERE ID = 2")
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'COST', N'EUR', 2, 1)")
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'COST', N'ST05', N'-', N'-', 3.5)")
        Dim a As Integer() = Order(2, Date.Today, "ST05,-,-,4,0,0")
        Messages()
        Open()
        BuildFor("Laternenbau Tirol")
        Assert.StartsWith("Die Lieferantenpreisliste wurde nicht definiert:", Messages())
        Assert.Equal("ST05,-,4,3.5,14," & a(0), Shown())
    End Sub

    ' Leaving with lines not saved asks first; "No" keeps the window open.
    <Fact>
    Public Sub LeavingWithUnsavedLinesAsks()
        Catalogue()
        Order(1, Date.Today, "LA01,-,-,3,0,0")
        Messages()
        Open()
        BuildFor("Holzschnitzerei Gröden")
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.Close())
        Assert.Equal("Änderungen gehen verloren, fortfahren?", Messages())
        Assert.True(Ui.Run(Function() F.Visible AndAlso Not F.IsDisposed))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.Close())
        Assert.True(Ui.Run(Function() F.IsDisposed))
        Assert.Equal(0, Db.Query("SELECT ID FROM OrdiniFor").Rows.Count)
    End Sub

    ' Printing needs a chosen order; the PDF needs exactly one; a supplier without an e-mail address
    ' gets the PDF and is told so.
    <Fact>
    Public Sub PrintAndPdfNeedTheirChoice()
        Dim root As String = Path.Combine(Path.GetTempPath(), "OrdForPdf" & Date.Now.Ticks)
        Catalogue()
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", root)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolPdfEmailActive', N'True')")
        SupplierOrder(1, "LA01,-,-,4,18,2")
        SupplierOrder(2, "ST05,-,-,5,4,1")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Ui.Run(Sub()
                   p.DataGridOrdiniFor.UnSelect(1)
                   p.butStampa.PerformClick()
               End Sub)
        Assert.Equal("bitte ein oder mehere Dokumente wählen(klicke links auf den Dokumentkopf)", Messages())
        Ui.Run(Sub()
                   p.DataGridOrdiniFor.Select(0)
                   p.DataGridOrdiniFor.Select(1)
                   p.butPDF.PerformClick()
               End Sub)
        Assert.Equal("es wurde mehr als ein  Dokument gewählt! (wähle nur einen)", Messages())
        Assert.False(Directory.Exists(root))
        Ui.Run(Sub()
                   p.DataGridOrdiniFor.UnSelect(0)
                   p.butPDF.PerformClick()
               End Sub)
        Assert.Equal("Laternenbau Tirol: ungültige oder fehlende Emailadresse!", Messages())
        Assert.Contains("Stern", PdfText(Path.Combine(root, "PDF_Lief_Bestellungen"), Date.Now.AddMinutes(-1), "Laternenbau"))
        Directory.Delete(root, True)
    End Sub

    ' "Lagerabhängig": in the summed order only what the stock does not cover is ordered.
    <Fact>
    Public Sub StockDependentOrderLeavesOutWhatIsInStock()
        Catalogue()
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'KR100', N'10', N'NA', N'MAIN', 5, 3)")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'LA01', N'-', N'-', N'MAIN', 10, 0)")
        SupplierOrder(1, "KR100,10,NA,3,12,1", "LA01,-,-,4,18,2", "KR100,12,NA,2,14,2")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Dim lines As Func(Of String) = Function() Ui.Run(Function() String.Join(" | ", CType(p.DataGridOrdiniForDetail.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("ModID") & "/" & r("MisID") & "/" & Num(r("Quantita")))))
        Assert.Equal("KR100/10/3 | KR100/12/2 | LA01/-/4", lines())
        Ui.Run(Sub() p.CheckMagazzino.Checked = True)
        Assert.Equal("KR100/10/1 | KR100/12/2", lines())
        Assert.Equal("", Messages())
    End Sub

    ' "pro Kunde": the lines are printed under the customer each was ordered for.
    <Fact>
    Public Sub PerCustomerOrderNamesTheCustomers()
        Catalogue()
        SupplierOrder(1, "KR100,10,NA,2,12,1", "LA01,-,-,4,18,2", "LA01,-,-,1,18,1")
        Messages()
        Dim p As Ordini.OrdFornitoriStampa = OpenPrint()
        Ui.Run(Sub() p.RadioOrdForPerCli.Checked = True)
        Assert.Equal("1/KR100/2 | 1/LA01/1 | 2/LA01/4", Ui.Run(Function() String.Join(" | ", CType(p.DataGridOrdiniForDetail.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("CliID") & "/" & r("ModID") & "/" & Num(r("Quantita"))))))
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        Assert.Matches("1 - Holzwerk Alpin *\n(.|\n)*Hirte(.|\n)*Laterne +1 (.|\n)*2 - Krippenhaus Bayern *\n(.|\n)*Laterne +4 ", PdfText(PdfFolder, since, "Krippenhaus Bayern"))
        Assert.Equal("", Messages())
    End Sub

    ' A text block chosen is added to the order's text (at most 4000 characters), saved with the order.
    <Fact>
    Public Sub TextBlockGoesIntoTheOrderText()
        Catalogue()
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'TX1', N'790 blocco testo', N'KRIPPE', N'Lieferung bis Ende November')")
        Order(1, Date.Today, "LA01,-,-,3,0,0")
        Messages()
        Ui.OnDialog = Sub(d) d.DialogResult = DialogResult.Cancel
        Open()
        BuildFor("Holzschnitzerei Gröden")
        Ui.Run(Sub()
                   F.LinkTestoDoc.Links(0).Enabled = True
                   GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.LinkTestoDoc, {New LinkLabelLinkClickedEventArgs(F.LinkTestoDoc.Links(0))})
               End Sub)
        Assert.True(Ui.Run(Function() F.PanelTestoDoc.Visible))
        Ui.Run(Sub()
                   F.ComboSelBloccoTesto.SelectedItem = "Lieferung bis Ende November"
                   F.butSelBloccoTesto.PerformClick()
               End Sub)
        Assert.Equal("Lieferung bis Ende November" & vbCrLf, Ui.Run(Function() F.txbTestoDoc.Text))
        Ui.Run(Sub()
                   F.txbTestoDoc.Text = New String("x"c, 3990)
                   F.butSelBloccoTesto.PerformClick()
               End Sub)
        Assert.Equal("Textblock kann nicht eingefügt werden: max. Länge von 4000 Zeichen würde überschritten.", Messages())
        ' The text typed, written to the order as leaving the field writes it.
        Ui.Run(Sub()
                   F.txbTestoDoc.Text = "Bitte Teillieferung vermeiden"
                   F.txbTestoDoc.DataBindings("Text").WriteValue()
               End Sub)
        Toolbar(0)
        Assert.Equal("Bitte Teillieferung vermeiden", CStr(Db.Query("SELECT TestoDoc FROM OrdiniFor").Rows(0)(0)))
    End Sub

    ' With stock kept, each line shows whether the stock covers it; the light is refreshed on demand.
    <Fact>
    Public Sub StockLightOfTheLines()
        Setting("MagActive", "1")
        Catalogue()
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'KR100', N'10', N'NA', N'MAIN', 5, 1)")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'LA01', N'-', N'-', N'MAIN', 2, 0)")
        Order(1, Date.Today, "KR100,10,NA,3,0,0", "LA01,-,-,4,0,0")
        Messages()
        Open()
        BuildFor("Holzschnitzerei Gröden")
        Dim lights As Func(Of String) = Function() Ui.Run(Function() String.Join(" | ", F.DsOrdiniFor1.OrdiniForDetail.Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & ":" & Num(r("QtaMagaz")) & ":" & Num(r("ImaIdx")))))
        Assert.Equal("KR100:4:1 | LA01:2:2", lights())
        Db.Exec("UPDATE ArtMagaz SET QOut = 2 WHERE ModID = N'LA01'")
        Ui.Run(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.LinkSemaforoMagaz, {New LinkLabelLinkClickedEventArgs(F.LinkSemaforoMagaz.Links(0))}))
        Assert.Equal("KR100:4:1 | LA01:0:3", lights())
        Ui.Run(Sub() Detail("KR100")("Quantita") = 6)
        Assert.Equal("KR100:4:2 | LA01:0:3", lights())
        Assert.Equal("", Messages())
    End Sub

End Class
