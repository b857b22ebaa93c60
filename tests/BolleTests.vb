' 002_Bolle, the delivery notes: each job of the window as the start opens it (Bolle.BolleForm) and of
' its print window (Bolle.BolleStampa), on notes made for the try; then the rules the jobs rest on.
Imports System.IO

Public Class BolleTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(BolleTests))
    Private ReadOnly Restore As New List(Of Action)
    Private F As Bolle.BolleForm

    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour

    ' A price list, two groups, a shepherd in two sizes, a lantern; two customers; the cash customer.
    Public Sub New()
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Messages()
        Setting("BolNoPrtAfterSave", "1")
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
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, Status) VALUES (N'Holzwerk Alpin', N'Via Roma 1', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, Status) VALUES (N'Barverkauf', N'Bozen', N'Deu', N'BASE', 0)")
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'Int32CliCash', N'3')")
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'Int32CliDistinta', N'3')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Ui.Run(Sub()
                   For Each o As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Bolle").ToList()
                       o.Dispose()
                   Next
               End Sub)
        Restore.ForEach(Sub(a) a())
    End Sub

#Region " Helpers "

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    Private Sub Open()
        F = CType(Ui.OpenEntryForm("Bolle.BolleForm"), Bolle.BolleForm)
    End Sub

    ' Answers the customer search with the customer of that name, and the choice of orders with
    ' "Übernehmen"; other modal forms are cancelled.
    Private Shared Sub PickCustomer(name As String)
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              For Each r As DataGridViewRow In g.Rows
                                  If CStr(r.Cells("RagioneSoc").Value) = name Then g.CurrentCell = r.Cells("RagioneSoc")
                              Next
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          ElseIf TypeOf d Is Bolle.SelOrdini Then
                              Dim b As Button = d.Controls.OfType(Of Button)().First(Function(x) x.Text = "Übernehmen")
                              If b.Enabled Then b.PerformClick() Else d.Close()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
    End Sub

    ' A new commission note for the customer, through the menu behind the package check.
    Private Sub NewCommissione(customer As String)
        PickCustomer(customer)
        Ui.Run(Sub() F.MenuCommessa.PerformClick())
    End Sub

    ' Types a line in the detail grid: the code (model/size/colour) and, when given, the amount.
    Private Sub TypeLine(modID As String, misID As String, colID As String, Optional quantita As Single = 0)
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewDetail)
                   bm.AddNew()
                   Dim r As DataRowView = CType(bm.Current, DataRowView)
                   r("MisID") = misID
                   r("ColID") = colID
                   r("ModID") = modID
                   If quantita <> 0 Then r("Quantita") = quantita
                   bm.EndCurrentEdit()
               End Sub)
    End Sub

    ' Opens the context menu of the control (its Popup) and clicks the item of that text.
    Private Shared Sub ContextClick(menu As ContextMenu, text As String)
        GetType(ContextMenu).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
        menu.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = text).PerformClick()
    End Sub

    ' The checks of a field as the user leaves it (its Validating).
    Private Shared Sub Leave(c As Control)
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New ComponentModel.CancelEventArgs()})
    End Sub

    Private Function Shown() As String
        Return Ui.Run(Function() String.Join(" | ", F.DataViewDetail.Cast(Of DataRowView)().Select(Function(r) String.Join(",", r("ModID"), r("Quantita"), CDec(r("Prezzo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CDec(r("Importo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
    End Function

    Private Sub Toolbar(index As Integer)
        ' A click on the toolbar button, as the toolbar raises it.
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ToolBar1, {New ToolBarButtonClickEventArgs(F.ToolBar1.Buttons(index))}))
    End Sub

    Private Function Lines(Optional where As String = "1 = 1") As String
        Return String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, Quantita, Prezzo, Importo FROM BolleDetail WHERE " & where & " ORDER BY ID").Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v))))))
    End Function

    ' The print dialogs answered with OK (the PDFCreator printer), other modal forms cancelled.
    Private Shared Sub PrintOk()
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing AndAlso d.Text = "Print" Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.Cancel
    End Sub

    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ' The text of the newest PDF of the folder written since the time given that holds the marker.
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

#End Region

    ' A saved note of the customer (ID 1 or 2): its type, date and lines "ModID,MisID,ColID,Quantita,Prezzo" each.
    Private Function Note(cliID As Integer, cau As String, data As Date, ParamArray lines As String()) As Integer
        Db.Exec("INSERT INTO Bolle (Data, CliID, MagID, CauPartiID, FatturaID, Preparato, Evaso, PoolCliID, LayoutInsegna, OperatoreID, CausaleTraspID, PagamentoID, AgenteID, VettoreID, Porto) " &
                "VALUES (@p0, @p1, N'MAIN', @p2, 0, 0, 0, 0, N'universal', N'MARIA', N'-', N'-', N'-', N'-', N'-')", data, cliID, cau)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Bolle").Rows(0)(0))
        Db.Exec("INSERT INTO PartiCli (CliForID, DocID, CauID, Data, Importo1, Importo2, Importo3) VALUES (@p0, @p1, @p2, @p3, 0, 0, 0)", cliID, id, cau, data)
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            Dim q As Decimal = CDec(v(3)), pr As Decimal = CDec(v(4))
            Db.Exec("INSERT INTO BolleDetail (BollaID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, OrdID, OrdDetailID, Provvigione, CodControl) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p1, @p4, @p5, @p6, 0, 0, 0, 0, 0, 0, @p7)", id, v(0), v(1), v(2), q, pr, q * pr, If(v(1) = "-", ArtSolo, Art))
        Next
        Return id
    End Function

    ' Job 1: the window opens with its lookup lists read from the database.
    <Fact>
    Public Sub Job01_OpensWithItsLookupLists()
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        Open()
        Assert.Equal(16, Ui.Run(Function() F.DsBolle1.TabCauParti.Count))
        Assert.Equal("VENDITA", Ui.Run(Function() CStr(CType(F.ComboCausaleTrasp.Items(0), DataRowView)("ID"))))
        Assert.Equal(1, Ui.Run(Function() F.ComboOperatore.Items.Count))
        Assert.False(Ui.Run(Function() F.MenuCommessa.Visible))
        Assert.True(Ui.Run(Function() F.MenuVenditaCash.Visible))
        Assert.Equal("", Messages())
    End Sub

    ' Job 2: "Ändern" lists the notes of the last days not yet invoiced; "verrechnet" those invoiced.
    <Fact>
    Public Sub Job02_ListsAndFiltersTheNotes()
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        Note(2, "PRECOMM", Date.Today.AddDays(-1), "LA01,-,-,1,40")
        Dim old As Integer = Note(1, "PRECOMM", Date.Today.AddDays(-60), "LA01,-,-,1,40")
        Dim invoiced As Integer = Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Db.Exec("UPDATE Bolle SET FatturaID = 7 WHERE ID = @p0", invoiced)
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Assert.Equal("Holzwerk Alpin,Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")).OrderBy(Function(x) x))))
        Ui.Run(Sub() F.RadioEvaso.Checked = True)
        Assert.Equal(invoiced.ToString(), Ui.Run(Function() String.Join(",", F.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("ID")))))
    End Sub

    ' Job 3: the chosen note opens with its lines and its total.
    <Fact>
    Public Sub Job03_OpensANoteWithItsLines()
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Toolbar(1)
        Assert.Equal(2, Ui.Run(Function() F.DataViewDetail.Count))
        Assert.StartsWith("170", Ui.Run(Function() F.labTotaleBolla.Text))
        Assert.True(Ui.Run(Function() F.DataGridBolleDetail.Enabled))
        Assert.Equal("", Messages())
    End Sub

    ' Job 4 (with 10 and 19): a commission note for a customer, two lines typed (one in lower case), saved.
    <Fact>
    Public Sub Job04_CommissionNoteIsTypedAndSaved()
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("la01", "-", "-", 3)
        Assert.StartsWith("170", Ui.Run(Function() F.labTotaleBolla.Text))
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,40,120", Lines())
        Assert.Equal("PRECOMM,1,,MAIN", String.Join(",", Db.Query("SELECT CauPartiID, CliID, Numero, MagID FROM Bolle").Rows(0).ItemArray))
        Assert.Equal("1,PRECOMM,170", String.Join(",", Db.Query("SELECT CliForID, CauID, Importo3 FROM PartiCli").Rows(0).ItemArray.Select(Function(v) CStr(If(TypeOf v Is Decimal OrElse TypeOf v Is Double, CDec(v).ToString("0.##"), v)))))
    End Sub

    ' Job 5: a transport document takes the next number of the year and books it once saved.
    <Fact>
    Public Sub Job05_TransportDocumentIsNumberedAndSaved()
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, N'41')", "Int32ProgPRETRASP" & Date.Today.Year)
        Open()
        PickCustomer("Krippenhaus Bayern")
        Ui.Run(Sub() F.MenuTrasporto.PerformClick())
        TypeLine("KR100", "12", "NA", 1)
        TypeLine("LA01", "-", "-", 2)
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("PRETRASP,2,42,VENDITA", String.Join(",", Db.Query("SELECT CauPartiID, CliID, Numero, CausaleTraspID FROM Bolle").Rows(0).ItemArray))
        Assert.Equal("42", CStr(Db.Query("SELECT VarValue FROM Control WHERE VarName = @p0", "Int32ProgPRETRASP" & Date.Today.Year).Rows(0)(0)))
        Assert.Equal("KR100,12,NA,1,30,30 | LA01,-,-,2,40,80", Lines())
    End Sub

    ' Job 6: a "distinta" for the fixed customer is priced and printed (on PDFCreator), never saved.
    <Fact>
    Public Sub Job06_DistintaIsPrintedNotSaved()
        Open()
        Ui.Run(Sub() F.MenuDistinta.PerformClick())
        Ui.Run(Sub() F.butPrezziOK.PerformClick())
        TypeLine("KR100", "10", "NA", 4)
        TypeLine("LA01", "-", "-", 1)
        Assert.StartsWith("140", Ui.Run(Function() F.labTotaleBolla.Text))
        PrintOk()
        Dim since As Date = Date.Now
        Toolbar(0)
        Assert.Equal("", Messages())
        Dim text As String = PdfText(PdfFolder, since, "Laterne")
        Assert.Matches("KR100(.|\n)*Hirte(.|\n)*4(.|\n)*100", text)
        Assert.Equal(0, Db.Query("SELECT ID FROM Bolle").Rows.Count)
    End Sub

    ' Job 7: a cash sale for the fixed cash customer, saved with its price list in the delivery note.
    <Fact>
    Public Sub Job07_CashSaleIsSaved()
        Open()
        Ui.Run(Sub() F.MenuVenditaCash.PerformClick())
        Ui.Run(Sub() F.butPrezziOK.PerformClick())
        TypeLine("LA01", "-", "-", 2)
        TypeLine("KR100", "12", "NA", 1)
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("PRECASH,3,Deu;BASE", String.Join(",", Db.Query("SELECT CauPartiID, CliID, ConsegnaNote FROM Bolle").Rows(0).ItemArray))
        Assert.Equal("LA01,-,-,2,40,80 | KR100,12,NA,1,30,30", Lines())
    End Sub

    ' Job 8: a note from the customer's open order: its lines taken over, the order marked with the note.
    <Fact>
    Public Sub Job08_NoteFromAnOrder()
        Setting("BolleDaOrdini", "1")
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, OperatoreID, PagamentoID, AgenteID, VettoreID, Porto, CausaleTraspID, PoolCliID, ConsegnaNote) VALUES (@p0, 5, 1, N'MAIN', N'MARIA', N'-', N'-', N'-', N'-', N'-', 0, N'Weihnachten')", Date.Today.AddDays(-3))
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'KR100', N'10', N'NA', N'KRIPPE', N'Hirte', 3, 25, 75, 0, 0, 0, 0, @p0)", Art)
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'LA01', N'-', N'-', N'LATERNE', N'Laterne', 1, 40, 40, 0, 0, 0, 0, @p0)", ArtSolo)
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuCommDaOrdine.PerformClick())
        Assert.Equal(2, Ui.Run(Function() F.DataViewDetail.Count))
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,3,25,75 | LA01,-,-,1,40,40", Lines())
        Dim bollaID As Integer = CInt(Db.Query("SELECT ID FROM Bolle").Rows(0)(0))
        Assert.Equal(bollaID, CInt(Db.Query("SELECT BollaID FROM Ordini").Rows(0)(0)))
        Assert.Equal("1,1", String.Join(",", Db.Query("SELECT OrdID FROM BolleDetail").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ' Job 9: articles picked from the picture catalogue of a group become lines; an article with sizes
    ' is refused in the "universal" layout.
    <Fact>
    Public Sub Job09_PicksArticlesFromTheCatalogue()
        Open()
        NewCommissione("Holzwerk Alpin")
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "LATERNE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(1, Ui.Run(Function() F.ListViewArt.Items.Count))
        Ui.Run(Sub() F.ListViewArt.Items(0).Selected = True)
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "KRIPPE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(2, Ui.Run(Function() F.ListViewArt.Items.Count))
        Ui.Run(Sub() F.ListViewArt.Items(1).Selected = True)
        Assert.Equal("Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", Messages())
        Assert.Equal("LA01,1,40", Ui.Run(Function() String.Join(" | ", F.DataViewDetail.Cast(Of DataRowView)().Select(Function(r) r("ModID") & "," & r("Quantita") & "," & r("Importo")))))
    End Sub

    ' Job 10: a typed line gets its description and list price; a new amount re-prices it; an unknown
    ' code is refused with a message.
    <Fact>
    Public Sub Job10_TypedLinesArePricedFromTheList()
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "12", "NA")
        Assert.Equal("Hirte", Ui.Run(Function() CStr(F.DataViewDetail(0)("DescMod"))))
        Ui.Run(Sub() F.DataViewDetail(0)("Quantita") = 4)
        Ui.Answers.Enqueue(DialogResult.No)
        Dim refused As Boolean
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewDetail)
                   bm.AddNew()
                   Try
                       CType(bm.Current, DataRowView)("ModID") = "XY9"
                   Catch ex As Exception
                       refused = True
                   End Try
                   bm.CancelCurrentEdit()
               End Sub)
        Assert.True(refused)
        Assert.StartsWith("Kodex XY9 nicht vorhanden!", Messages())
        Assert.Equal("KR100,4,30,120", Shown())
        Assert.StartsWith("120", Ui.Run(Function() F.labTotaleBolla.Text))
    End Sub

    ' Job 11: a new header discount re-prices the lines that had the old one; a line discounted by hand keeps its own.
    <Fact>
    Public Sub Job11_HeaderDiscountRepricesTheLines()
        Setting("ScontoActive", "2")
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 1)
        Ui.Run(Sub() F.DataViewDetail(1)("Sconto") = 5)
        Ui.Run(Sub()
                   F.txbSconto.Text = "10"
                   Leave(F.txbSconto)
               End Sub)
        Assert.Equal("KR100,2,25,45 | LA01,1,40,38", Shown())
        Assert.StartsWith("83", Ui.Run(Function() F.labTotaleBolla.Text))
    End Sub

    ' Job 12: a price carried over from the order that differs from the list is marked; the context
    ' menu applies the list price.
    <Fact>
    Public Sub Job12_CarriedOverPriceDifferenceIsResolved()
        Setting("BolleDaOrdini", "1")
        Setting("BolChkPrezziRiportati", "1")
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, OperatoreID, PagamentoID, AgenteID, VettoreID, Porto, CausaleTraspID, PoolCliID) VALUES (@p0, 5, 1, N'MAIN', N'MARIA', N'-', N'-', N'-', N'-', N'-', 0)", Date.Today.AddDays(-3))
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'KR100', N'10', N'NA', N'KRIPPE', N'Hirte', 3, 22, 66, 0, 0, 0, 0, @p0)", Art)
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuCommDaOrdine.PerformClick())
        Assert.StartsWith("Listenpreis = 25", Ui.Run(Function() F.DataViewDetail(0).Row.GetColumnError("Prezzo")))
        Ui.Run(Sub() ContextClick(F.ContextBolleDetail, "Listenpreis anwenden"))
        Assert.Equal("KR100,3,25,75", Shown())
        Assert.False(Ui.Run(Function() F.DataViewDetail(0).Row.HasErrors))
    End Sub

End Class
