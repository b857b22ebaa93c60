' Fatture, the invoices: each job of the invoice window, its print window, the automatic invoicing
' and the e-invoices, run from the start on rows made for the try; then the rules the jobs rest on.
Imports System.IO
Imports System.Reflection
Imports Fatture

Public Class FattureTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(FattureTests))
    Private ReadOnly SavedCfg As New Dictionary(Of String, String)
    ' Customers the customer search picks, in turn; what a test does with other dialogs.
    Private ReadOnly Picks As New Queue(Of String)
    Private ReadOnly Seen As New List(Of Form)
    Private OnOther As Func(Of Form, Boolean)
    Private Busy As Boolean

    Public Sub New()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Ui.Answers.Clear()
        Ui.OnDialog = AddressOf Answer
        For Each kv In {({"DefIvaID", "I20"}), ({"DefNoIvaID", "E10"}), ({"EuIvaID", "N41"}), ({"NoEuIvaID", "N81"}), ({"ListinoCash", "BASE"}),
                        ({"FattDefPagamentoID", "-"}), ({"FattDefBancaID", "-"}), ({"FattNoPrtAfterSave", "1"}), ({"FattCreatePDFonSave", "0"})}
            SetCfg(kv(0), kv(1))
        Next
        Seed()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Fatture" OrElse TypeOf x Is PrintPreviewDialog).Reverse().ToList().ForEach(Sub(x) x.Dispose()))
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        For Each kv In SavedCfg
            Config.Config.WriteCfg(kv.Key, kv.Value)
        Next
    End Sub

#Region " Helpers "

    Private Sub SetCfg(key As String, value As String)
        If Not SavedCfg.ContainsKey(key) Then SavedCfg(key) = Config.Config.ReadCfg(key)
        Config.Config.WriteCfg(key, value)
    End Sub

    Private Sub Answer(d As Form)
        If Busy Then Return
        Busy = True
        Try
            If Not Seen.Contains(d) Then Seen.Add(d)
            If OnOther IsNot Nothing AndAlso OnOther(d) Then Return
            If TypeOf d Is CliForQuery.CliForQ1 AndAlso Picks.Count > 0 Then
                Dim name As String = Picks.Dequeue()
                Dim g As DataGridView = Find(Of DataGridView)(d, "GridCliFor")
                g.CurrentCell = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("RagioneSoc").Value) = name).Cells("RagioneSoc")
                Find(Of Button)(d, "butOk").PerformClick()
            Else
                d.DialogResult = DialogResult.Cancel
            End If
        Finally
            Busy = False
        End Try
    End Sub

    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Return String.Join(" | ", Ui.Messages)
        End SyncLock
    End Function

    Private Shared Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(c, New Object() {e})
    End Sub

    ' Types text into the cell of the column (mapping name) as a user does, then moves on.
    Private Shared Sub TypeCell(g As DataGrid, row As Integer, column As String, text As String)
        Dim cs As GridColumnStylesCollection = g.TableStyles(0).GridColumnStyles
        Dim col As Integer = cs.IndexOf(cs(column))
        g.CurrentCell = New DataGridCell(row, col)
        Dim tb As TextBox = CType(cs(col), DataGridTextBoxColumn).TextBox
        Raise(tb, "OnKeyPress", New KeyPressEventArgs(" "c))
        tb.Text = text
        g.CurrentCell = New DataGridCell(row, If(col + 1 < cs.Count, col + 1, 0))
    End Sub

    Private Shared Function Open() As FattureForm
        Return CType(Ui.OpenEntryForm("Fatture.FattureForm"), FattureForm)
    End Function

    ' A new document of the menu for the customer, with lines {ModID, MisID, ColID, Quantita, IvaID}.
    Private Sub NewDoc(f As FattureForm, menu As MenuItem, customer As String, ParamArray lines()() As String)
        Picks.Enqueue(customer)
        Ui.Run(Sub() menu.PerformClick())
        Ui.Run(Sub()
                   Dim g As DataGrid = f.DataGridFattureDetail
                   For i As Integer = 0 To lines.Length - 1
                       TypeCell(g, i, "ModID", lines(i)(0))
                       If lines(i)(1) <> "-" Then TypeCell(g, i, "MisID", lines(i)(1))
                       If lines(i)(2) <> "-" Then TypeCell(g, i, "ColID", lines(i)(2))
                       TypeCell(g, i, "Quantita", lines(i)(3))
                       If lines(i).Length > 4 Then TypeCell(g, i, "IvaID", lines(i)(4))
                       g.CurrentCell = New DataGridCell(i + 1, 0)
                   Next
               End Sub)
    End Sub

    ' A click on the toolbar button: 0 save, 1 edit, 2 delete, 7 copy, 8 paste, 9 import, 10/11 move.
    Private Shared Sub Button(f As FattureForm, index As Integer)
        Ui.Run(Sub() f.ToolBar1.GetType().GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ToolBar1, {New ToolBarButtonClickEventArgs(f.ToolBar1.Buttons(index))}))
    End Sub

    Private Shared Sub Save(f As FattureForm)
        Button(f, 0)
    End Sub

    ' Lists the invoices ("Bearbeiten") and opens the one with the number for editing.
    Private Shared Sub EditInvoice(f As FattureForm, numero As Integer)
        Ui.Run(Sub() f.MenuEdit.PerformClick())
        Ui.Run(Sub()
                   Dim i As Integer = f.DataViewFatture.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("Numero")) = numero)
                   f.BindingContext(f.DataViewFatture).Position = i
               End Sub)
        Button(f, 1)
    End Sub

    ' An invoice saved earlier: lines {ModID, MisID, ColID, Quantita, Prezzo, IvaID}, with its ledger row.
    Private Function AddInvoice(cau As String, numero As Integer, data As Date, customer As String, ParamArray lines()() As String) As Integer
        Dim imp As New Dictionary(Of String, Decimal)
        For Each l In lines
            imp(l(5)) = If(imp.ContainsKey(l(5)), imp(l(5)), 0D) + CDec(l(3)) * CDec(l(4))
        Next
        Dim k = imp.Keys.ToList()
        Dim iva = Function(i As Integer) If(i < k.Count AndAlso k(i) = "I20", imp(k(i)) * 0.2D, 0D)
        Dim tot As Decimal = imp.Values.Sum() + iva(0) + iva(1)
        Db.Exec("INSERT INTO Fatture (CauPartiID, NumeroPrefix, Numero, Data, CliID, PartiID, Imponibile1, Imponibile2, Imponibile3, Iva1, Iva2, Iva3, IvaID1, IvaID2, Conto1, Conto2, Conto3, Scad1, Scad2, Scad3, RicBanca1, RicBanca2, RicBanca3, " &
                "PagamentoID, BancaID, RicevutaID, VettoreID, AgenteID, Porto, PoolCliID, LayoutInsegna, Evaso, Contabilizzato, FE_trasmesso) " &
                "VALUES (@p0, @p1, @p2, @p3, @p4, 0, @p5, @p6, 0, @p7, @p8, 0, @p9, @p10, 0, 0, 0, @p11, 0, 0, 0, 0, 0, N'-', N'-', N'-', N'-', N'-', N'-', 0, N'universal', 0, 0, 0)",
                cau, If(cau = "FATPRO", "P", Nothing), numero, data, Cli(customer), If(k.Count > 0, imp(k(0)), 0D), If(k.Count > 1, imp(k(1)), 0D), iva(0), iva(1), If(k.Count > 0, k(0), Nothing), If(k.Count > 1, k(1), Nothing), tot)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Fatture").Rows(0)(0))
        For Each l In lines
            Dim cc As String = If(l(1) = "-", ArtSolo, Art)
            Db.Exec("INSERT INTO FattureDetail (FatturaID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Sconto, Provvigione, CodControl, IvaID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, 0, 0, @p11, @p12)",
                    id, l(0), l(1), l(2), If(l(0) = "LA01", "LATERNE", "KRIPPE"), If(l(0) = "LA01", "Laterne", "Hirte"), If(l(1) = "-", "", l(1) & " cm"), If(l(2) = "-", "", "natur"),
                    CDec(l(3)), CDec(l(4)), CDec(l(3)) * CDec(l(4)), cc, l(5))
        Next
        Db.Exec("INSERT INTO PartiCli (Data, CliForID, CauID, DocID, DocNumero, Importo1, Importo2, Importo3, IsHidden) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0, 0, 0)", data, Cli(customer), cau, id, numero, tot)
        Db.Exec("UPDATE Fatture SET PartiID = (SELECT MAX(ID) FROM PartiCli) WHERE ID = @p0", id)
        Return id
    End Function

    ' The text of the PDF file.
    Private Shared Function PdfText(pdf As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim t As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return t
        End Using
    End Function

    ' A folder of its own for the PDF files of the invoices (StrPdfRootDirectory).
    Private Function PdfRoot() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "FattureTests_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", dir)
        Return dir
    End Function

    ' The company's registry data the e-invoices need (the Control table).
    Private Sub SeedCompany()
        Db.Exec("UPDATE Clienti SET CliForSiglaID = N'ABC1234' WHERE RagioneSoc = N'Holzwerk Alpin'")
        ' The taxed VAT codes the data ship have no NaturaIva; the e-invoice reads "- " for none.
        Db.Exec("UPDATE TabIva SET NaturaIva = N'- ' WHERE NaturaIva IS NULL")
        For Each kv In {({"StrDittaPartitaIva", "IT09876543210"}), ({"StrDittaRagioneSoc", "Krippenwerk Gröden"}), ({"StrDittaSedeIndirizzo", "Via Dante 5"}),
                        ({"StrDittaSedeCap", "39046"}), ({"StrDittaSedeComune", "Ortisei"}), ({"StrDittaSedeProvincia", "BZ"}), ({"StrDittaSedeNazione", "IT"}),
                        ({"StrDittaCodiceFiscale", "09876543210"}), ({"StrDittaPECEmail", "krippenwerk@pec.example.com"}), ({"StrFE_RegimeFiscale", "RF01"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
    End Sub

    Private Function Cli(name As String) As Integer
        Return CInt(Db.Query("SELECT ID FROM Clienti WHERE RagioneSoc = @p0", name).Rows(0)(0))
    End Function

    Private Shared Function Num(v As Object) As String
        If v Is DBNull.Value Then Return "-"
        Return CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture)
    End Function

    ' The saved invoice as "Cau Numero Imponibile1 IvaID1 Iva1 Imponibile2 IvaID2 Iva2".
    Private Function Saved(id As Integer) As String
        Dim r As DataRow = Db.Query("SELECT * FROM Fatture WHERE ID = @p0", id).Rows(0)
        Return String.Join(" ", r("CauPartiID"), r("Numero"), Num(r("Imponibile1")), r("IvaID1"), Num(r("Iva1")), Num(r("Imponibile2")), r("IvaID2"), Num(r("Iva2")))
    End Function

#End Region

#Region " Rows made for the try "

    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour

    ' A price list, two groups, a shepherd in two sizes, a lantern exempt from VAT; payment 30/60 days; a customer in
    ' Italy with price list and payment, one in Germany, one without price list.
    Private Sub Seed()
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        Db.Exec("INSERT INTO TabPagamenti (ID, DescDeu, ScontoCond, [Scadenze#], GiorniScad1, GiorniScad2) VALUES (N'30-60', N'30/60 Tage', 0, 2, 30, 60)")
        For Each g As String() In {New String() {"KRIPPE", "Krippenfiguren", "Krippen"}, New String() {"LATERNE", "Laternen", "Licht"}}
            Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (@p0, @p1, @p2, 1)", g(0), g(1), g(2))
        Next
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        For Each a As String() In {New String() {"KR100", "10", "NA", "KRIPPE", "Hirte", "25", Art}, New String() {"KR100", "12", "NA", "KRIPPE", "Hirte", "30", Art},
                                   New String() {"LA01", "-", "-", "LATERNE", "Laterne", "40", ArtSolo}}
            If Db.Query("SELECT ID FROM Modelli WHERE ID = @p0", a(0)).Rows.Count = 0 Then
                Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, IvaID) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), If(a(6) = Art, "100 articolo prop", "120 articolo prop no mis-col"), a(3), a(4), If(a(0) = "LA01", "E10", Nothing))
            End If
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(6))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(5)))
        Next
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Piva, Indirizzo, Cap, Localita, Provincia, Nazione, Lingua, Listino, Telefono, EmailDitta, PagamentoID, Status) " &
                "VALUES (N'Holzwerk Alpin', N'IT01234567890', N'Via Roma 1', N'39100', N'Bozen', N'BZ', N'ITALIA', N'Deu', N'BASE', N'0471 123', N'alpin@example.com', N'30-60', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Piva, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) " &
                "VALUES (N'Krippenhaus Bayern', N'DE123456789', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
        ' The Intrastat settings an EU customer's invoice reads (those of 2010 on: the period is stored).
        For Each kv In {({"StrIntraPeriodicitaCess", "Trimestrale"}), ({"StrIntraTransazCess", "1 Kauf/Verkauf"}), ({"StrIntraProvCess", "BZ"}), ({"StrIntraPaeseOrigine", "IT"}), ({"StrIntraNomCombCess", "44201000"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        ' The "no payment term" row shipped with the data has no number of instalments, which the totals compare.
        Db.Exec("UPDATE TabPagamenti SET [Scadenze#] = 0 WHERE ID = N'-'")
    End Sub

#End Region

#Region " Invoice window "

    ' An immediate invoice: two lines with two VAT codes, saved with its totals, VAT summary,
    ' instalments and ledger row.
    <Fact>
    Public Sub ImmediateInvoiceIsSavedWithTotalsVatAndInstalments()
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"}, {"LA01", "-", "-", "1"})
        Save(f)
        Assert.Equal("", Messages())
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Fatture").Rows(0)(0))
        Assert.Equal("FAT 1 50 I20 10 40 E10 0", Saved(id))
        Assert.Equal("50 50 " & Date.Today.AddDays(30).ToShortDateString(), String.Join(" ", Db.Query("SELECT Scad1, Scad2, ScadData1 FROM Fatture").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToShortDateString(), Num(v)))))
        Assert.Equal("FAT 1 100", String.Join(" ", Db.Query("SELECT CauID, DocNumero, Importo1 FROM PartiCli WHERE DocID = @p0", id).Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is String, v, Num(v)))))
        Assert.Equal(2, Db.Query("SELECT * FROM FattureDetail WHERE FatturaID = @p0", id).Rows.Count)
    End Sub

    ' "Bearbeiten" lists the invoices of the period with the customer's name; the pro-forma box
    ' and an earlier "from" date change the list.
    <Fact>
    Public Sub InvoicesAreListedAndFiltered()
        AddInvoice("FAT", 1, Date.Today.AddDays(-60), "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        AddInvoice("FAT", 2, Date.Today, "Krippenhaus Bayern", {"LA01", "-", "-", "2", "40", "N41"})
        AddInvoice("FATPRO", 1, Date.Today, "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "I20"})
        Dim f As FattureForm = Open()
        Ui.Run(Sub() f.MenuEdit.PerformClick())
        Dim listed = Function() Ui.Run(Function() String.Join(",", f.DataViewFatture.Cast(Of DataRowView)().Select(Function(r) r("CauPartiID") & r("Numero") & " " & r("RagioneSoc"))))
        Assert.Equal("FAT2 Krippenhaus Bayern,FATPRO1 Holzwerk Alpin", listed())
        Ui.Run(Sub() f.CheckProformaVis.Checked = True)
        Assert.Equal("FATPRO1 Holzwerk Alpin", listed())
        Ui.Run(Sub() f.CheckProformaVis.Checked = False)
        Ui.Run(Sub() f.DateTimeDa.Value = Date.Today.AddDays(-90))
        Assert.Equal("FAT1 Holzwerk Alpin,FAT2 Krippenhaus Bayern,FATPRO1 Holzwerk Alpin", listed())
        Assert.Equal("", Messages())
    End Sub

    ' An invoice opened for editing shows its lines and totals; a changed quantity is saved with
    ' the new totals.
    <Fact>
    Public Sub OpenedInvoiceIsChangedAndSaved()
        Dim id As Integer = AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim f As FattureForm = Open()
        EditInvoice(f, 5)
        Assert.Equal(2, Ui.Run(Function() f.DsFatture1.FattureDetail.Rows.Count))
        Ui.Run(Sub() TypeCell(f.DataGridFattureDetail, 0, "Quantita", "4"))
        Save(f)
        Assert.Equal("FAT 5 100 I20 20 40 E10 0", Saved(id))
        Assert.Equal("160", Num(Db.Query("SELECT Importo1 FROM PartiCli WHERE DocID = @p0", id).Rows(0)(0)))
        Assert.Equal("", Messages())
        ' A line amount above 100,000 keeps its cents: 7 x 21,428.59 = 150,000.13.
        EditInvoice(f, 5)
        Ui.Run(Sub()
                   TypeCell(f.DataGridFattureDetail, 1, "Prezzo", "21428.59")
                   TypeCell(f.DataGridFattureDetail, 1, "Quantita", "7")
               End Sub)
        Assert.Equal("150000.13", Ui.Run(Function() CDec(f.DsFatture1.FattureDetail.Rows(1)("Importo")).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Sub

    ' A save whose ledger row was changed meanwhile by another user is rolled back; once that change
    ' is undone, the next save writes the changed line and the new totals, not only the ledger row.
    <Fact>
    Public Sub SaveRolledBackIsSentAgainInFull()
        Dim id As Integer = AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim f As FattureForm = Open()
        EditInvoice(f, 5)
        Ui.Run(Sub() TypeCell(f.DataGridFattureDetail, 0, "Quantita", "4"))
        Db.Exec("UPDATE PartiCli SET IsClosed = 1 WHERE DocID = @p0", id)
        Save(f)
        Assert.StartsWith("Save Fatture:", Messages())
        Assert.Equal("FAT 5 50 I20 10 40 E10 0", Saved(id))
        Db.Exec("UPDATE PartiCli SET IsClosed = 0 WHERE DocID = @p0", id)
        Save(f)
        Assert.Equal("FAT 5 100 I20 20 40 E10 0", Saved(id))
        Assert.Equal("4 1", String.Join(" ", Db.Query("SELECT Quantita FROM FattureDetail WHERE FatturaID = @p0 ORDER BY ID", id).Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0)))))
        Assert.Equal("160", Num(Db.Query("SELECT Importo1 FROM PartiCli WHERE DocID = @p0", id).Rows(0)(0)))
    End Sub

    ' A pro-forma: cause FATPRO, prefix "P", its own numbering.
    <Fact>
    Public Sub ProformaHasItsOwnNumbers()
        AddInvoice("FAT", 3, Date.Today.AddDays(-1), "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuProforma, "Holzwerk Alpin", {"KR100", "12", "NA", "1"})
        Save(f)
        Assert.Equal("FATPRO P 1 30", String.Join(" ", Db.Query("SELECT CauPartiID, NumeroPrefix, Numero, Imponibile1 FROM Fatture WHERE CauPartiID = 'FATPRO'").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Decimal, Num(v), v))))
        Assert.Equal("", Messages())
    End Sub

    ' A receipt (the cash customer set up) for the customer picked, with cause FATRIC.
    <Fact>
    Public Sub ReceiptGoesToTheCashCustomer()
        SetCfg("RicevutaActive", "1")
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'Int32CliCash', @p0)", CStr(Cli("Krippenhaus Bayern")))
        Dim f As FattureForm = Open()
        Assert.True(Ui.Run(Function() f.MenuRicevuta.Visible))
        Picks.Enqueue("Holzwerk Alpin")
        Ui.Run(Sub() f.MenuRicevuta.PerformClick())
        Ui.Run(Sub()
                   TypeCell(f.DataGridFattureDetail, 0, "ModID", "KR100")
                   TypeCell(f.DataGridFattureDetail, 0, "MisID", "12")
                   TypeCell(f.DataGridFattureDetail, 0, "ColID", "NA")
                   TypeCell(f.DataGridFattureDetail, 0, "Quantita", "4")
                   f.DataGridFattureDetail.CurrentCell = New DataGridCell(1, 0)
               End Sub)
        Save(f)
        ' A receipt's prices hold the VAT (the price list's are net: the code warns): 4 x 30 = 120 is 100 plus 20 VAT.
        Assert.Equal("FATRIC 1 100 I20 20 0  0", Saved(CInt(Db.Query("SELECT ID FROM Fatture").Rows(0)(0))))
        Assert.StartsWith("Achtung: 'Ricevuta-Quittung' arbeitet mit Preisen MwSt. inklusiv. Preisliste 'BASE'", Messages())
    End Sub

    ' A delivery note or an order ("Bolle"/"Ordini") of the customer with lines {ModID, MisID, ColID, Quantita, Prezzo, IvaID}.
    Private Function AddSource(table As String, numero As Integer, customer As String, ParamArray lines()() As String) As Integer
        If table = "Bolle" Then
            Db.Exec("INSERT INTO Bolle (Data, Numero, CliID, MagID, FatturaID, CauPartiID, PagamentoID, AgenteID, VettoreID, Porto, PoolCliID, LayoutInsegna) VALUES (@p0, @p1, @p2, N'MAIN', 0, N'PRETRASP', N'30-60', N'-', N'-', N'-', 0, N'universal')", Date.Today.AddDays(-3), numero, Cli(customer))
        Else
            Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, BollaID, PagamentoID, AgenteID, VettoreID, Porto, PoolCliID, LayoutInsegna) VALUES (@p0, @p1, N'MAIN', 0, N'30-60', N'-', N'-', N'-', 0, N'universal')", Date.Today.AddDays(-3), Cli(customer))
        End If
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM " & table).Rows(0)(0))
        For Each l In lines
            Db.Exec("INSERT INTO " & table & "Detail (" & If(table = "Bolle", "BollaID", "OrdineID") & ", ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl, IvaID) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 0, 0, 0, 0, @p9, @p10)",
                    id, l(0), l(1), l(2), If(l(0) = "LA01", "LATERNE", "KRIPPE"), If(l(0) = "LA01", "Laterne", "Hirte"), CDec(l(3)), CDec(l(4)), CDec(l(3)) * CDec(l(4)), If(l(1) = "-", ArtSolo, Art), l(5))
        Next
        Return id
    End Function

    ' An invoice from two delivery notes (SelBolle): their lines, and the invoice written on the notes.
    <Fact>
    Public Sub InvoiceFromDeliveryNotesIsWrittenOnTheNotes()
        Dim b1 As Integer = AddSource("Bolle", 11, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim b2 As Integer = AddSource("Bolle", 12, "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "E10"})
        Dim f As FattureForm = Open()
        Picks.Enqueue("Holzwerk Alpin")
        OnOther = Function(d)
                      Dim s As SelBolle = TryCast(d, SelBolle)
                      If s Is Nothing Then Return False
                      s.CheckSelezAll.Checked = True
                      s.butRiporta.PerformClick()
                      Return True
                  End Function
        Ui.Run(Sub() f.MenuFattDaBolla.PerformClick())
        Assert.Equal(2, Ui.Run(Function() f.DsFatture1.FattureDetail.Rows.Count))
        Save(f)
        Dim id As Integer = CInt(Db.Query("SELECT ID FROM Fatture").Rows(0)(0))
        Assert.Equal("FAT 1 50 I20 10 40 E10 0", Saved(id))
        For Each b In {b1, b2}
            Assert.Equal(id & " 1-" & Date.Today.Year, String.Join(" ", Db.Query("SELECT FatturaID, Fattura FROM Bolle WHERE ID = @p0", b).Rows(0).ItemArray))
        Next
        Assert.Equal("", Messages())
    End Sub

    ' An invoice from an order (SelOrdiniOfferte): the order is marked done with the invoice.
    <Fact>
    Public Sub InvoiceFromAnOrderMarksTheOrder()
        SetCfg("SelDocFattureDaOrdini", "1")
        SetCfg("MagActive", "0")
        Dim o As Integer = AddSource("Ordini", 0, "Holzwerk Alpin", {"KR100", "12", "NA", "1", "30", "I20"}, {"LA01", "-", "-", "2", "40", "I20"})
        ' A delivery note that begins like an OSS key but is shorter than one.
        Db.Exec("UPDATE Ordini SET ConsegnaNote = N'OSS-AT' WHERE ID = @p0", o)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolOssEnable', N'True')")
        Dim f As FattureForm = Open()
        Picks.Enqueue("Holzwerk Alpin")
        OnOther = Function(d)
                      Dim s As SelOrdiniOfferte = TryCast(d, SelOrdiniOfferte)
                      If s Is Nothing Then Return False
                      s.butRiporta.PerformClick()
                      Return True
                  End Function
        Ui.Run(Sub() f.MenuFattDaOrdineOfferta.PerformClick())
        Save(f)
        Dim id As Integer = CInt(Db.Query("SELECT ID FROM Fatture").Rows(0)(0))
        Assert.Equal("FAT 1 30 I20 6 80 E10 0", Saved(id))
        Assert.Equal(id & " True", String.Join(" ", Db.Query("SELECT BollaID, Evaso FROM Ordini WHERE ID = @p0", o).Rows(0).ItemArray))
        Assert.Equal("", Messages())
    End Sub

    ' Picks the article of the group's list whose sub-items are ModID and MisID, as a click on it.
    Private Shared Sub PickArticle(f As FattureForm, gruppo As String, modID As String, misID As String)
        Ui.Run(Sub()
                   If CStr(f.ComboGruppo.SelectedValue) <> gruppo Then f.ComboGruppo.SelectedValue = gruppo
                   f.butSelArtOK.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() f.butSelArtOK.Enabled))
        Ui.Run(Sub() f.ListViewArt.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = modID AndAlso i.SubItems(2).Text = misID).Selected = True)
    End Sub

    ' Lines from the article picker at the quantity of the keypad; the "universal" layout refuses
    ' an article with sizes.
    <Fact>
    Public Sub ArticlePickerAddsLines()
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin")
        PickArticle(f, "KRIPPE", "KR100", "10")
        Assert.Equal("Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", Messages())
        Ui.Run(Sub() f.BelvevikNumPad1.Result = "3")
        PickArticle(f, "LATERNE", "LA01", "-")
        Assert.Equal("LA01 3 40 120 E10", Ui.Run(Function() String.Join(",", f.DsFatture1.FattureDetail.Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & " " & Num(r("Quantita")) & " " & Num(r("Prezzo")) & " " & Num(r("Importo")) & " " & CStr(r("IvaID"))))))
    End Sub

    ' Lines typed in the grid: the list price, the amount after a changed price, the totals; an
    ' unknown code offers the articles starting with it.
    <Fact>
    Public Sub GridLinesTakeListPricesAndRecalculate()
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "12", "NA", "2"})
        Assert.Equal("30 60", Ui.Run(Function() Num(f.DsFatture1.FattureDetail.Rows(0)("Prezzo")) & " " & Num(f.DsFatture1.FattureDetail.Rows(0)("Importo"))))
        Ui.Run(Sub()
                   TypeCell(f.DataGridFattureDetail, 0, "Prezzo", "28")
                   f.DataGridFattureDetail.CurrentCell = New DataGridCell(1, 0)
               End Sub)
        Assert.Equal("56 56 11.2", Ui.Run(Function() Num(f.DsFatture1.FattureDetail.Rows(0)("Importo")) & " " & Num(f.DsFatture1.Fatture.Rows(0)("Imponibile1")) & " " & Num(f.DsFatture1.Fatture.Rows(0)("Iva1"))))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() TypeCell(f.DataGridFattureDetail, 1, "ModID", "KR"))
        Assert.StartsWith("Kodex KR nicht vorhanden!", Messages())
        Assert.Equal(2, Ui.Run(Function() f.ListViewArt.Items.Count))
        Assert.Equal(1, Ui.Run(Function() f.DsFatture1.FattureDetail.Rows.Count))
    End Sub

    ' Lines copied and pasted, a line moved down, a line imported from a delivery note (by column
    ' position); saved.
    <Fact>
    Public Sub LinesAreCopiedMovedAndImported()
        AddSource("Bolle", 11, "Holzwerk Alpin", {"KR100", "12", "NA", "1", "30", "I20"})
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"}, {"LA01", "-", "-", "1"})
        Ui.Run(Sub() f.DataGridFattureDetail.CurrentCell = New DataGridCell(0, 0))
        Button(f, 7)
        Button(f, 8)
        Ui.Run(Sub()
                   f.DataGridFattureDetail.CurrentCell = New DataGridCell(0, 0)
                   f.DataGridFattureDetail.Select(0)
               End Sub)
        Button(f, 11)
        OnOther = Function(d)
                      If TypeOf d IsNot SelGenericDoc.SelGenericForm Then Return False
                      Find(Of ComboBox)(d, "ComboTipo").SelectedIndex = 2
                      Find(Of Button)(d, "butOk").PerformClick()
                      Return True
                  End Function
        Button(f, 9)
        Dim lines = Function() Ui.Run(Function() String.Join(",", f.DataViewDetail.Cast(Of DataRowView)().Select(Function(r) r("ModID") & "/" & r("MisID") & " " & Num(r("Importo")))))
        Assert.Equal("LA01/- 40,KR100/10 50,KR100/10 50,LA01/- 40,KR100/12 30", lines())
        Save(f)
        ' Pasted lines take the header's VAT code (I20), also the lantern.
        Assert.Equal("FAT 1 40 E10 0 170 I20 34", Saved(CInt(Db.Query("SELECT ID FROM Fatture").Rows(0)(0))))
        Assert.Equal("", Messages())
    End Sub

    ' Header edits: a customer discount re-prices the lines, a payment term splits the total into
    ' instalments with due dates, the header VAT code "N…" goes on every line.
    <Fact>
    Public Sub HeaderEditsRepriceAndSplit()
        SetCfg("ScontoActive", "1")
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Krippenhaus Bayern", {"KR100", "10", "NA", "2"}, {"KR100", "12", "NA", "1"})
        Ui.Run(Sub()
                   f.txbSconto.Text = "10"
                   Raise(f.txbSconto, "OnValidating", New System.ComponentModel.CancelEventArgs())
                   f.ComboPagamID.SelectedValue = "30-60"
                   f.ComboCodiceIva.SelectedValue = "N81"
               End Sub)
        Save(f)
        Dim r As DataRow = Db.Query("SELECT * FROM Fatture").Rows(0)
        Assert.Equal("72 N81 0 36 36 30-60", String.Join(" ", Num(r("Imponibile1")), r("IvaID1"), Num(r("Iva1")), Num(r("Scad1")), Num(r("Scad2")), r("PagamentoID")))
        Assert.Equal(Date.Today.AddDays(60), CDate(r("ScadData2")).Date)
        Assert.Equal("0.1 N81,0.1 N81", String.Join(",", Db.Query("SELECT Sconto, IvaID FROM FattureDetail").Rows.Cast(Of DataRow)().Select(Function(x) Num(x(0)) & " " & CStr(x(1)))))
        Assert.Equal("", Messages())
    End Sub

    ' "Standardprovision" gives each priced line the agent's standard rate of its amount.
    <Fact>
    Public Sub AgentsStandardCommissionIsApplied()
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome, Provvigione1, Provvigione2) VALUES (N'AG1', N'Huber', 10, 0)")
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"}, {"LA01", "-", "-", "1"})
        Ui.Run(Sub()
                   f.ComboAgente.SelectedValue = "AG1"
                   f.butChangeProvvig.PerformClick()
                   f.butProvvigStandard.PerformClick()
               End Sub)
        Save(f)
        Assert.Equal("KR100 5,LA01 4", String.Join(",", Db.Query("SELECT ModID, Provvigione FROM FattureDetail ORDER BY ModID").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & Num(r(1)))))
        Assert.Equal("", Messages())
    End Sub

    ' End-of-month payment in three instalments: a due date in the month of the one before moves
    ' to the next month's end, one month further each time.
    <Fact>
    Public Sub EndOfMonthInstalmentsMoveOneMonthEach()
        Dim d As New Date(Date.Today.Year - 1, 3, 10)
        SetCfg("DocEditPeriodo", CStr((Date.Today - d).Days + 5))
        Db.Exec("INSERT INTO TabPagamenti (ID, DescDeu, ScontoCond, FineMese, [Scadenze#], GiorniScad1, GiorniScad2, GiorniScad3) VALUES (N'FM', N'Monatsende', 0, 1, 3, 30, 35, 40)")
        Dim id As Integer = AddInvoice("FAT", 8, d, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim f As FattureForm = Open()
        EditInvoice(f, 8)
        Ui.Run(Sub() f.ComboPagamID.SelectedValue = "FM")
        Save(f)
        Dim r As DataRow = Db.Query("SELECT * FROM Fatture WHERE ID = @p0", id).Rows(0)
        Assert.Equal("04-30 05-31 06-30", String.Join(" ", {1, 2, 3}.Select(Function(i) CDate(r("ScadData" & i)).ToString("MM-dd"))))
    End Sub

    ' Invoicing in the previous year: the new invoice takes that year's first number and its
    ' first of January, beside an invoice of this year.
    <Fact>
    Public Sub InvoiceInThePreviousYear()
        AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"}, {"LA01", "-", "-", "1"})
        Ui.Run(Sub() f.CheckAnnoPrec.Checked = True)
        Save(f)
        Assert.Equal("1 " & New Date(Date.Today.Year - 1, 1, 1).ToShortDateString() & ",1 " & Date.Today.ToShortDateString(),
                     String.Join(",", Db.Query("SELECT Numero, Data FROM Fatture ORDER BY Data").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDate(r(1)).ToShortDateString())))
    End Sub

    ' Waits for the file the PDFCreator job moves into place.
    Private Shared Function WaitFile(file As String) As Boolean
        Dim until As Date = Date.Now.AddSeconds(40)
        Do While Not IO.File.Exists(file) AndAlso Date.Now < until
            Threading.Thread.Sleep(250)
        Loop
        Return IO.File.Exists(file)
    End Function

    ' A saved invoice opens the print window on itself; its PDF holds the lines and the total.
    <Fact>
    Public Sub SavedInvoiceIsPrintedToPdf()
        SetCfg("FattNoPrtAfterSave", "0")
        Dim root As String = PdfRoot()
        OnOther = Function(d)
                      Dim st = TryCast(d, FattureStampa)
                      If st Is Nothing Then Return False
                      If Not Seen.Contains(d) OrElse st.Tag IsNot Nothing Then Return True
                      st.Tag = "PDF"
                      st.BeginInvoke(Sub()
                                         st.butPdfPdf.PerformClick()
                                         st.Close()
                                     End Sub)
                      Return True
                  End Function
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"}, {"LA01", "-", "-", "1"})
        Save(f)
        Dim pdf As String = Path.Combine(root, "PDF_Rechnungen", "Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#1_KN" & Cli("Holzwerk Alpin") & ".pdf")
        Assert.True(WaitFile(pdf), Messages())
        Dim t As String = PdfText(pdf)
        Assert.Matches("KR100/10/NA +Hirte +2 +25[.,]00 +50[.,]00 EUR +I20", t)
        Assert.Matches("LA01 +Laterne +1 +40[.,]00 +40[.,]00 EUR +E10", t)
        Assert.Matches("100[.,]00 EUR", t)
    End Sub

    ' "PDF on save" (printing after save off): saving the invoice also writes its PDF, with its lines.
    <Fact>
    Public Sub SavedInvoiceGetsItsPdf()
        SetCfg("FattCreatePDFonSave", "1")
        Dim root As String = PdfRoot()
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"}, {"LA01", "-", "-", "1"})
        Save(f)
        Dim pdf As String = Path.Combine(root, "PDF_Rechnungen", "Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#1_KN" & Cli("Holzwerk Alpin") & ".pdf")
        Assert.True(WaitFile(pdf), Messages())
        Assert.Matches("KR100/10/NA +Hirte +2 +25[.,]00 +50[.,]00 EUR +I20", PdfText(pdf))
    End Sub

    ' A picture folder of its own (PicturePath) with the folders of the issued XML files and of the SDI
    ' receipts; gives the first.
    Private Function XmlFolder() As String
        Dim pic As String = Path.Combine(Path.GetTempPath(), "FattureTests_" & Guid.NewGuid().ToString("N").Substring(0, 8))
        SetCfg("PicturePath", pic)
        Dim dir As String = Path.Combine(pic, "XmlFiles" & Config.Config.GetDittaKeyNbr(), "FattureEle_Emesse")
        Directory.CreateDirectory(dir)
        Directory.CreateDirectory(Path.Combine(pic, "XmlFiles" & Config.Config.GetDittaKeyNbr(), "FattureEle_Esiti"))
        Return dir
    End Function

    ' Deleting: an invoice whose e-invoice the SDI accepted is refused; another one goes with its
    ' lines and ledger row.
    <Fact>
    Public Sub AcceptedEInvoiceIsNotDeleted()
        Dim xml As String = XmlFolder()
        Dim accepted As Integer = AddInvoice("FAT", 1, Date.Today.AddDays(-1), "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        Db.Exec("UPDATE Fatture SET FE_XmlNome = N'IT01234567890_00001.xml', FE_trasmesso = 1, FE_Esito = N'IT01234567890_00001_RC_001.xml' WHERE ID = @p0", accepted)
        File.WriteAllText(Path.Combine(xml, "IT01234567890_00001.xml"), "<FatturaElettronica/>")
        Dim other As Integer = AddInvoice("FAT", 2, Date.Today, "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "E10"})
        Dim f As FattureForm = Open()
        For Each n In {1, 2}
            Ui.Answers.Enqueue(DialogResult.Yes)
            Ui.Run(Sub() f.MenuEdit.PerformClick())
            Ui.Run(Sub() f.BindingContext(f.DataViewFatture).Position = f.DataViewFatture.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("Numero")) = n))
            Button(f, 2)
        Next
        Assert.Contains("kann sie nicht mehr gelöscht werden", Messages())
        Assert.Equal(1, Db.Query("SELECT * FROM Fatture WHERE ID = @p0", accepted).Rows.Count)
        Assert.Equal(0, Db.Query("SELECT * FROM Fatture WHERE ID = @p0", other).Rows.Count)
        Assert.Equal(0, Db.Query("SELECT * FROM FattureDetail WHERE FatturaID = @p0", other).Rows.Count)
        Assert.Equal(0, Db.Query("SELECT * FROM PartiCli WHERE DocID = @p0", other).Rows.Count)
    End Sub

    ' A billing plan of the customer with lines {ModID, Quantita, Prezzo, Importo} and its billing order for the day.
    Private Sub AddPlan(customer As String, contratto As String, day As Date, ParamArray lines()() As String)
        AddPlanOnly(customer, contratto, day, lines)
        Db.Exec("INSERT INTO FattureAuto (DataEsecuzione, CliID, ContrattoID, Periodicita, Selezionato) VALUES (@p0, @p1, @p2, @p3, 1)", day.Date, Cli(customer), contratto, day.ToString("ddMM"))
    End Sub

    Private Sub AddPlanOnly(customer As String, contratto As String, day As Date, ParamArray lines()() As String)
        Db.Exec("INSERT INTO PianoFatturazione (CliID, ContrattoID, DataInizio, Periodicita, isAttivo, isRID, GiorniNotifica) VALUES (@p0, @p1, @p2, @p3, 1, 0, 5)",
                Cli(customer), contratto, day.AddYears(-1), day.ToString("ddMM"))
        For Each l In lines
            Db.Exec("INSERT INTO PianoFattDetail (CliID, ContrattoID, ModID, Quantita, Prezzo, Importo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", Cli(customer), contratto, l(0), CSng(l(1)), CDec(l(2)), CDec(l(3)))
        Next
    End Sub

    ' Direct invoicing of the day's billing orders (the invoice window run as the automatic
    ' invoicing runs it): the invoice from the plan's lines, the order marked with it, its PDF.
    <Fact>
    Public Sub BillingOrderIsInvoicedDirectly()
        Dim root As String = PdfRoot()
        AddPlan("Holzwerk Alpin", "W-1", Date.Today, {"KR100", "2", "25", "50"}, {"LA01", "1", "40", "40"})
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolAutoFattCreaPdf', N'True')")
        Dim f As FattureForm = Ui.Run(Function() New FattureForm With {.isFattDiretta = True, .isFattDirettaTestOk = True, .FattDirettaDataEsecuzione = Date.Today})
        Ui.Run(Sub() f.ShowDialog())
        Assert.Empty(f.msgBloccoFattDiretta)
        Dim id As Integer = CInt(Db.Query("SELECT ID FROM Fatture").Rows(0)(0))
        Assert.Equal("FAT 1 50 I20 10 40 E10 0", Saved(id))
        Assert.Equal(id & " 1 False", String.Join(" ", Db.Query("SELECT FatturaID, FatturaNumero, Selezionato FROM FattureAuto").Rows(0).ItemArray))
        Assert.True(WaitFile(Path.Combine(root, "PDF_Rechnungen", "Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#1_KN" & Cli("Holzwerk Alpin") & ".pdf")), String.Join(vbLf, f.msgAvvisoFattDiretta))
    End Sub

    ' A plan line without article is reported as a line with missing data; the other lines are
    ' invoiced.
    <Fact>
    Public Sub BillingPlanLineWithoutArticleIsReported()
        AddPlan("Holzwerk Alpin", "W-2", Date.Today, {"KR100", "2", "25", "50"}, {Nothing, "1", "40", "40"}, {"LA01", "1", "40", "40"})
        Dim f As FattureForm = Ui.Run(Function() New FattureForm With {.isFattDiretta = True, .isFattDirettaTestOk = True, .FattDirettaDataEsecuzione = Date.Today})
        Ui.Run(Sub() f.ShowDialog())
        Assert.Equal("! Kunde Nr. " & Cli("Holzwerk Alpin") & ": Fehlende Angaben in den Rechnungszeilen (Menge, Preis, Betrag)", String.Join(vbLf, f.msgBloccoFattDiretta))
        Assert.Equal(2, Db.Query("SELECT * FROM FattureDetail").Rows.Count)
    End Sub

    ' Opens the invoice list's context menu on the invoice with the number and clicks the item.
    Private Shared Sub ListMenu(f As FattureForm, numero As Integer, item As String)
        Ui.Run(Sub() f.MenuEdit.PerformClick())
        Ui.Run(Sub()
                   f.BindingContext(f.DataViewFatture).Position = f.DataViewFatture.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("Numero")) = numero)
                   GetType(ContextMenu).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ContextMenuFatture, {EventArgs.Empty})
                   f.ContextMenuFatture.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = item).PerformClick()
               End Sub)
    End Sub

    ' "Etikettendruck" from the list: the label window with one label per piece of the invoice's lines.
    <Fact>
    Public Sub LabelsOfAnInvoice()
        AddInvoice("FAT", 4, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim labels As String = Nothing
        OnOther = Function(d)
                      If TypeOf d IsNot StampaEtichette.StampaEtiForm Then Return False
                      labels = String.Join(",", Find(Of DataGridView)(d, "GridEtichette").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("ModID").Value & " " & r.Cells("Anzahl").Value))
                      d.Close()
                      Return True
                  End Function
        Dim f As FattureForm = Open()
        ListMenu(f, 4, "Etikettendruck")
        Assert.Equal("KR100 2,LA01 1", labels)
    End Sub

    ' "Drucken" opens the print window with the invoices of the last days, their lines and totals.
    <Fact>
    Public Sub PrintWindowListsTheInvoices()
        AddInvoice("FAT", 7, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "4", "25", "I20"})
        Dim f As FattureForm = Open()
        Dim p As FattureStampa = OpenPrint(f)
        Assert.Equal("7 120", Ui.Run(Function() p.DsFatture1.Fatture.Rows(0)("Numero") & " " & Num(p.DsFatture1.Fatture.Rows(0)("TotFattura"))))
        Assert.Equal(1, Ui.Run(Function() p.DsFatture1.FattureDetail.Rows.Count))
        Assert.Equal("", Messages())
    End Sub

    ' The e-invoice window (its menu hidden without the licence option; the test begins behind
    ' the check) opens with the company data and lists the period's invoices.
    <Fact>
    Public Sub EInvoiceWindowOpens()
        AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        Assert.False(Ui.Run(Function() Application.OpenForms.OfType(Of FattureForm)().First().MenuFatturaElettronica.Visible))
        Assert.Equal(1, Ui.Run(Function() e.DsFatture1.Fatture.Rows.Count))
        Assert.Equal("", Messages())
    End Sub

    ' The sales tables: a payment term added there is offered by the invoice window at once.
    <Fact>
    Public Sub NewPaymentTermIsOffered()
        OnOther = Function(d)
                      If TypeOf d IsNot TabVendite.TabVenditeForm Then Return False
                      Dim t As DataTable = CType(Find(Of Control)(d, "GridTabPagamenti").Controls.OfType(Of DataGridView)().First().DataSource, DataTable)
                      t.Rows.Add(t.NewRow())
                      t.Rows(t.Rows.Count - 1)("ID") = "VORAUS"
                      t.Rows(t.Rows.Count - 1)("DescDeu") = "Vorauskasse"
                      Find(Of Button)(d, "butSalva").PerformClick()
                      d.Close()
                      Return True
                  End Function
        Dim f As FattureForm = Open()
        Ui.Run(Sub() f.MenuTabVendite.PerformClick())
        Assert.Contains("VORAUS", Ui.Run(Function() f.ComboPagamID.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
        Assert.Equal("", Messages())
    End Sub

    ' The invoice statistics (menu hidden without the licence level; the test begins behind the
    ' check) open on the invoices.
    <Fact>
    Public Sub InvoiceStatisticsOpen()
        Dim f As FattureForm = Open()
        Assert.False(Ui.Run(Function() f.MenuStatFatture.Visible))
        Ui.Run(Sub() f.MenuStatFatture.PerformClick())
        Dim st As Stat.StatDocForm = Ui.Run(Function() Application.OpenForms.OfType(Of Stat.StatDocForm)().FirstOrDefault())
        Assert.NotNull(st)
        Assert.True(Ui.Run(Function() st.StatFatture))
        Ui.Run(Sub() st.Close())
    End Sub

    ' Posting to accounting (menu hidden without the licence level): the stand-in of the
    ' accounting program opens.
    <Fact>
    Public Sub AccountingPostingOpens()
        Dim f As FattureForm = Open()
        Assert.False(Ui.Run(Function() f.MenuContabFatture.Visible))
        Ui.Run(Sub() f.MenuContabFatture.PerformClick())
        Dim c As Form = Ui.Run(Function() Application.OpenForms.OfType(Of ContabFatture.ContabFattForm)().FirstOrDefault())
        Assert.NotNull(c)
        Ui.Run(Sub() c.Close())
    End Sub

    ' The settings, on the invoices' page: switching receipts on shows their menu.
    <Fact>
    Public Sub SettingsSwitchReceiptsOn()
        SetCfg("RicevutaActive", "0")
        OnOther = Function(d)
                      If TypeOf d IsNot Impostazioni.ImpostazioniForm Then Return False
                      Dim t As DataTable = CType(Find(Of DataGridView)(d, "GridTabFattura").DataSource, DataTable)
                      t.Select("Name = 'RicevutaActive'")(0)("Wert") = "1"
                      Find(Of Button)(d, "butSalva").PerformClick()
                      d.Close()
                      Return True
                  End Function
        Dim f As FattureForm = Open()
        Assert.False(Ui.Run(Function() f.MenuRicevuta.Visible))
        Ui.Run(Sub() f.MenuImpostazioni.PerformClick())
        Assert.True(Ui.Run(Function() f.MenuRicevuta.Visible))
        Assert.Equal("", Messages())
    End Sub

    Private Function OpenPrint(f As FattureForm) As FattureStampa
        Ui.Run(Sub() f.MenuStampa.PerformClick())
        Return Ui.Run(Function() Application.OpenForms.OfType(Of FattureStampa)().First())
    End Function

    Private Shared Function Listed(p As FattureStampa) As String
        Return Ui.Run(Function() String.Join(",", p.DataViewFatture.Cast(Of DataRowView)().Select(Function(r) CStr(r("Numero")))))
    End Function

    ' The print window lists the invoices of a period, of a customer, of a number.
    <Fact>
    Public Sub PrintWindowSelectsByPeriodCustomerNumber()
        AddInvoice("FAT", 1, Date.Today.AddDays(-400), "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        AddInvoice("FAT", 2, Date.Today, "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "E10"})
        AddInvoice("FAT", 3, Date.Today, "Krippenhaus Bayern", {"KR100", "12", "NA", "1", "30", "N41"})
        Dim p As FattureStampa = OpenPrint(Open())
        Assert.Equal("2,3", Listed(p))
        Ui.Run(Sub()
                   p.butSelData.PerformClick()
                   p.DateTimeDa.Value = Date.Today.AddDays(-500)
                   p.butSelDataOk.PerformClick()
               End Sub)
        Assert.Equal("1,2,3", Listed(p))
        Ui.Run(Sub() p.txbSelFatNum.Text = "2")
        Assert.Equal("2", Listed(p))
        ' A letter typed after the number is no number: the list is not cut by it.
        Ui.Run(Sub() p.txbSelFatNum.Text = "2a")
        Assert.Equal("1,2,3", Listed(p))
        Ui.Run(Sub() p.txbSelFatNum.Text = "")
        Picks.Enqueue("Krippenhaus Bayern")
        Ui.Run(Sub() p.CheckCliente.Checked = True)
        Assert.Equal("3", Listed(p))
        Assert.Equal("", Messages())
    End Sub

    ' Confirms the print dialogs with their OK button (the PDFCreator printer is the default one).
    Private Shared Function ConfirmPrint(d As Form) As Boolean
        If d.GetType().FullName <> "System.Windows.Forms.CommonDialog+DialogForm" OrElse d.AcceptButton Is Nothing Then Return False
        d.AcceptButton.PerformClick()
        Return True
    End Function

    ' The text of the PDF the PDFCreator printer wrote since then that holds the marker.
    Private Shared Function PrintedPdf(since As Date, marker As String) As String
        Dim folder As String = PDFCreator.ComWrapper.Installation.OutputFolder
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(folder) Then
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    If File.GetLastWriteTime(pdf) < since.AddSeconds(-1) Then Continue For
                    Dim t As String = PdfText(pdf)
                    If t.Contains(marker) Then Return t
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Date.Now < until
        Return ""
    End Function

    ' The pages of a preview of the two invoices on top of the list, the preview closed again.
    Private Shared Function PreviewPages(p As FattureStampa) As Integer
        Ui.Run(Sub()
                   p.DataGridFatture.Select(0)
                   p.DataGridFatture.Select(1)
                   p.butPreview.PerformClick()
               End Sub)
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().Last())
        Dim ppc As PrintPreviewControl = Ui.Run(Function() pv.Controls.OfType(Of PrintPreviewControl)().First())
        Dim pages As FieldInfo = GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance)
        Ui.WaitFor(Function() pages.GetValue(ppc) IsNot Nothing AndAlso CType(pages.GetValue(ppc), Drawing.Printing.PreviewPageInfo()).Length > 0, 10)
        Dim n As Integer = Ui.Run(Function() If(pages.GetValue(ppc) Is Nothing, 0, CType(pages.GetValue(ppc), Drawing.Printing.PreviewPageInfo()).Length))
        Ui.Run(Sub() pv.Close())
        Return n
    End Function

    ' Two invoices selected: the print (to the PDFCreator printer) holds both; then, in the same
    ' window, the preview shows a page for each, also a second time.
    <Fact>
    Public Sub SelectedInvoicesArePrintedAndPreviewed()
        AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        AddInvoice("FAT", 6, Date.Today, "Krippenhaus Bayern", {"KR100", "12", "NA", "3", "30", "N41"})
        Dim p As FattureStampa = OpenPrint(Open())
        OnOther = AddressOf ConfirmPrint
        Dim since As Date = Date.Now
        Ui.Run(Sub()
                   p.DataGridFatture.Select(0)
                   p.DataGridFatture.Select(1)
                   p.butStampa.PerformClick()
               End Sub)
        Dim t As String = PrintedPdf(since, "Krippenhaus Bayern")
        Assert.Contains("Holzwerk Alpin", t)
        Assert.Matches("KR100/12/NA +Hirte +12 cm +natur +3 +30[.,]00 +90[.,]00 EUR +N41", t)
        Assert.Equal(2, PreviewPages(p))
        Assert.Equal(2, PreviewPages(p))
    End Sub

    ' PDF files of the two invoices selected in the print window (after a preview there), each
    ' with its lines.
    <Fact>
    Public Sub PdfsOfTheSelectedInvoices()
        Dim root As String = PdfRoot()
        AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        AddInvoice("FAT", 6, Date.Today, "Krippenhaus Bayern", {"KR100", "12", "NA", "3", "30", "N41"})
        Dim p As FattureStampa = OpenPrint(Open())
        Assert.Equal(2, PreviewPages(p))
        Ui.Run(Sub()
                   p.DataGridFatture.Select(0)
                   p.DataGridFatture.Select(1)
                   p.butPdfPdf.PerformClick()
               End Sub)
        Dim name = Function(n As Integer, c As String) Path.Combine(root, "PDF_Rechnungen", "Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#" & n & "_KN" & Cli(c) & ".pdf")
        Assert.True(WaitFile(name(5, "Holzwerk Alpin")), Messages())
        Assert.True(WaitFile(name(6, "Krippenhaus Bayern")), Messages())
        Assert.Matches("KR100/10/NA +Hirte +10 cm +natur +2 +25[.,]00 +50[.,]00 EUR +I20", PdfText(name(5, "Holzwerk Alpin")))
        Assert.Matches("KR100/12/NA +Hirte +12 cm +natur +3 +30[.,]00 +90[.,]00 EUR +N41", PdfText(name(6, "Krippenhaus Bayern")))
    End Sub

    ' Unattended, as the direct invoicing opens it, the print window writes the invoice's PDF and
    ' closes; the warnings of the settings read on opening come back with it.
    <Fact>
    Public Sub UnattendedPdfKeepsTheSettingWarnings()
        Dim root As String = PdfRoot()
        SetCfg("ScontoActive", "1")
        SetCfg("FattProductFieldWidth", "14,30,8,8,8,10,0,10,6")
        SetCfg("FattProductFieldWidthAlt", "14,30,8,8,8,10,0,10,6")
        Dim id As Integer = AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim p As FattureStampa = Ui.Run(Function() New FattureStampa With {.FatturaID = id, .isFattDiretta = True})
        Ui.Run(Sub() p.ShowDialog())
        Assert.Empty(p.msgBloccoFattDiretta)
        Assert.Contains(p.msgAvvisoFattDiretta, Function(m) m.Contains("""woodcarvings"""))
        Assert.Contains(p.msgAvvisoFattDiretta, Function(m) m.Contains("""universal"""))
        Assert.True(WaitFile(Path.Combine(root, "PDF_Rechnungen", "Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#5_KN" & Cli("Holzwerk Alpin") & ".pdf")), String.Join(vbLf, p.msgAvvisoFattDiretta))
        Assert.Equal("", Messages())
    End Sub

    ' The messages the mail receiver got since then whose text holds the words.
    Private Shared Function Mails(since As Date, ParamArray words As String()) As List(Of String)
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until d Is Nothing OrElse Directory.Exists(Path.Combine(d.FullName, ".data", "mail"))
            d = d.Parent
        Loop
        Dim found As New List(Of String)
        Dim until As Date = Date.Now.AddSeconds(15)
        Do
            found.Clear()
            For Each file As String In Directory.GetFiles(Path.Combine(d.FullName, ".data", "mail"))
                If IO.File.GetLastWriteTime(file) < since.AddSeconds(-1) Then Continue For
                Dim text As String = IO.File.ReadAllText(file)
                If words.All(Function(w) text.Contains(w)) Then found.Add(text)
            Next
            If found.Count > 0 OrElse Date.Now > until Then Return found
            Threading.Thread.Sleep(250)
        Loop
    End Function

    ' PDF and e-mail of one invoice: the e-mail window opens on the customer and sends the PDF
    ' to the local mail receiver.
    <Fact>
    Public Sub InvoicePdfIsMailed()
        PdfRoot()
        For Each kv In {({"BoolPdfEmailActive", "True"}), ({"StrEmailAccountAddress", "office@krippenwerk.example.com"}), ({"StrEmailAccountDesc", "Krippenwerk"}), ({"StrEmailAccountUser", "office"}), ({"StrEmailAccountPwd", "secret"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        Db.Exec("INSERT INTO EmailText (CauPartiID, TextDeu) VALUES (N'FAT', N'Sehr geehrte Damen und Herren, anbei Ihre Rechnung.')")
        AddInvoice("FAT", 8, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        OnOther = Function(d)
                      Dim m As EmailPdfDoc.EmailTextForm = TryCast(d, EmailPdfDoc.EmailTextForm)
                      If m Is Nothing Then Return False
                      If m.Tag Is Nothing Then
                          m.Tag = "sent"
                          m.BeginInvoke(Sub()
                                            m.butSelectOk.PerformClick()
                                            If m.Visible Then m.Close()
                                        End Sub)
                      End If
                      Return True
                  End Function
        Dim p As FattureStampa = OpenPrint(Open())
        Dim since As Date = Date.Now
        Ui.Run(Sub()
                   p.DataGridFatture.Select(0)
                   p.butPdfMail.PerformClick()
               End Sub)
        Dim mail As String = Mails(since, "To: alpin@example.com").FirstOrDefault()
        Assert.True(mail IsNot Nothing, Messages())
        Assert.Contains("Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#8_KN" & Cli("Holzwerk Alpin") & ".pdf", mail)
    End Sub

    ' "Warenbegleitrechnung" shows the transport data; typed there, they are saved with the print.
    <Fact>
    Public Sub TransportDataAreSavedWithThePrint()
        Dim id As Integer = AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim p As FattureStampa = OpenPrint(Open())
        OnOther = AddressOf ConfirmPrint
        Ui.Run(Sub() p.CheckFattAcc.Checked = True)
        Assert.True(Ui.Run(Function() p.GroupSpedizione.Visible))
        Ui.Run(Sub()
                   p.txbColli.Text = "3"
                   p.txbColli.DataBindings("Text").WriteValue()
                   p.txbSpedNome.Text = "Lager Alpin"
                   p.txbSpedNome.DataBindings("Text").WriteValue()
                   p.DataGridFatture.Select(0)
                   p.butStampa.PerformClick()
               End Sub)
        Assert.Equal("3 Lager Alpin True", String.Join(" ", Db.Query("SELECT Colli, SpedNome, IsFattAcc FROM Fatture WHERE ID = @p0", id).Rows(0).ItemArray))
    End Sub

    ' Print layout "woodcarvings": compressed by code (without size and colour) the two shepherd
    ' lines print as one; by price they stay two.
    <Fact>
    Public Sub LinesAreCompressedByCode()
        SetCfg("SimoartLayout" & Config.Config.GetDittaKeyNbr(), "woodcarvings")
        Dim id As Integer = AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"KR100", "12", "NA", "1", "30", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Db.Exec("UPDATE Fatture SET LayoutInsegna = N'woodcarvings' WHERE ID = @p0", id)
        Db.Exec("UPDATE FattureDetail SET CodCompress = N'KR100' WHERE ModID = N'KR100'")
        Dim p As FattureStampa = OpenPrint(Open())
        Dim tbl As FieldInfo = GetType(FattureStampa).GetField("TblCompressa", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim printed = Function() Ui.Run(Function() String.Join(",", CType(tbl.GetValue(p), DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & "/" & r("MisID") & " " & Num(r("Quantita")) & " " & Num(r("Importo")))))
        Ui.Run(Sub()
                   p.CheckCompressione.Checked = True
                   p.RadioCompSenzaMisCol.Checked = True
               End Sub)
        Assert.Equal("KR100/* 3 80,LA01/- 1 40", printed())
        Ui.Run(Sub() p.RadioCompPrezzo.Checked = True)
        Assert.Equal("KR100/10 2 50,KR100/12 1 30,LA01/- 1 40", printed())
    End Sub

    ' Address labels of the selected invoices: the label window gets each customer's shipping
    ' address and the number of parcels.
    <Fact>
    Public Sub AddressLabelsOfTheSelectedInvoices()
        Dim id As Integer = AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Db.Exec("UPDATE Fatture SET SpedNome = N'Lager Alpin', SpedInd = N'Industriestr. 4', SpedLoc = N'Leifers', SpedCap = N'39055', Colli = 2 WHERE ID = @p0", id)
        Dim p As FattureStampa = OpenPrint(Open())
        Ui.Run(Sub()
                   p.CheckFattAcc.Checked = True
                   p.DataGridFatture.Select(0)
                   p.butStampaIndirizzi.PerformClick()
               End Sub)
        Dim l As ClientiFornitori.CliForStampa = Ui.Run(Function() Application.OpenForms.OfType(Of ClientiFornitori.CliForStampa)().First())
        Assert.Equal("Lager Alpin Industriestr. 4 39055 Leifers 2", Ui.Run(Function() String.Join(" ", l.TblIndirizzi.Rows(0)("SpedNome"), l.TblIndirizzi.Rows(0)("SpedInd"), l.TblIndirizzi.Rows(0)("SpedCap"), l.TblIndirizzi.Rows(0)("SpedLoc"), l.NumColli)))
        Ui.Run(Sub() l.Close())
    End Sub

    ' Product labels of the selected invoices: one label per piece of their lines.
    <Fact>
    Public Sub ProductLabelsOfTheSelectedInvoices()
        AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        AddInvoice("FAT", 6, Date.Today, "Krippenhaus Bayern", {"LA01", "-", "-", "3", "40", "N41"})
        Dim p As FattureStampa = OpenPrint(Open())
        Ui.Run(Sub()
                   p.DataGridFatture.Select(0)
                   p.DataGridFatture.Select(1)
                   p.butStampaEtichette.PerformClick()
               End Sub)
        Dim l As StampaEtichette.StampaEtiForm = Ui.Run(Function() Application.OpenForms.OfType(Of StampaEtichette.StampaEtiForm)().First())
        Assert.Equal("KR100 2,LA01 3", Ui.Run(Function() String.Join(",", Find(Of DataGridView)(l, "GridEtichette").Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("ModID").Value & " " & r.Cells("Anzahl").Value))))
        Ui.Run(Sub() l.Close())
    End Sub

    ' The package list from the print window (its button is hidden in the designer and nothing
    ' shows it: the test begins behind it).
    <Fact>
    Public Sub PackageListOpens()
        AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim p As FattureStampa = OpenPrint(Open())
        Assert.False(Ui.Run(Function() p.butPacchiLista.Visible))
        Ui.Run(Sub() Raise(p.butPacchiLista, "OnClick", EventArgs.Empty))
        Dim l As PackageList.PackageListForm = Ui.Run(Function() Application.OpenForms.OfType(Of PackageList.PackageListForm)().FirstOrDefault())
        Assert.True(l IsNot Nothing, Messages())
        Ui.Run(Sub() l.Close())
        Assert.Equal("", Messages())
    End Sub

    ' The help button explains the print window's buttons.
    <Fact>
    Public Sub PrintHelp()
        AddInvoice("FAT", 5, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim p As FattureStampa = OpenPrint(Open())
        Ui.Run(Sub() p.butHelpStampa.PerformClick())
        Assert.StartsWith("PDF-Button: erzeugt eine PDF-Datei der gewählten Rechnungen", Messages())
    End Sub

    ' A pro-forma turned into an invoice from the list's context menu takes the next invoice number;
    ' with no invoice before it, its date stays a real date.
    <Fact>
    Public Sub ProformaBecomesTheNextInvoice()
        Dim pro As Integer = AddInvoice("FATPRO", 7, Date.Today.AddDays(-2), "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "I20"})
        AddInvoice("FAT", 1, Date.Today.AddDays(-1), "Krippenhaus Bayern", {"KR100", "10", "NA", "1", "25", "N41"})
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, N'1')", "Int32ProgFAT" & Date.Today.Year)
        Dim f As FattureForm = Open()
        ListMenu(f, 7, "Proformarechnung fakturieren")
        Save(f)
        Assert.Equal("FAT 2 40 I20 8 0  0", Saved(pro))
        Dim d As Date = CDate(Db.Query("SELECT Data FROM Fatture WHERE ID = @p0", pro).Rows(0)(0))
        Assert.True(d >= Date.Today.AddDays(-1), d.ToString())
        Assert.Equal("FAT", CStr(Db.Query("SELECT CauID FROM PartiCli WHERE DocID = @p0", pro).Rows(0)(0)))
        Assert.Equal("", Messages())
    End Sub

#End Region

#Region " Automatic invoicing "

    ' Brings the tab page of the control to the front, as a click on its tab.
    Private Shared Sub ShowTab(c As Control)
        Dim p As Control = c
        Do Until p Is Nothing OrElse TypeOf p Is TabPage
            p = p.Parent
        Loop
        If p IsNot Nothing Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
    End Sub

    ' The automatic invoicing's window, its settings made (due days, notice, periods).
    Private Function OpenAuto() As FattureAutoForm
        For Each kv In {({"StrAutoFattScadenze", "0101,0107"}), ({"Int32AutoFattGiornoNotifica", "5"}), ({"Int32RidGiorniDataScadenza", "5"}),
                        ({"StrAutoFattCaricaPeriodo", "365"}), ({"StrRidCaricaPeriodo", "30"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        Return CType(Ui.OpenEntryForm("Fatture.FattureAutoForm"), FattureAutoForm)
    End Function

    ' Today's due date chosen among the open billing orders, as the user picks it (on the UI thread).
    Private Shared Sub PickTodayAmongOpenOrders(a As FattureAutoForm)
        ShowTab(a.ComboScadenze)
        a.RadioFattAutoAperte.Checked = True
        a.ComboScadenze.SelectedIndex = a.ComboScadenze.Items.Cast(Of Object)().ToList().FindIndex(Function(o) IsDate(o) AndAlso CDate(o) = Date.Today)
    End Sub

    ' A billing plan with a line: a due day in the wrong format is refused, corrected it is saved
    ' with the line's amount.
    <Fact>
    Public Sub BillingPlanIsCheckedAndSaved()
        Dim a As FattureAutoForm = OpenAuto()
        Ui.Run(Sub()
                   Dim r As DataRow = a.DsFatture1.PianoFatturazione.NewRow()
                   r("CliID") = Cli("Holzwerk Alpin")
                   r("ContrattoID") = "W-7"
                   r("DataInizio") = Date.Today
                   r("Periodicita") = "0106,0112"
                   r("isAttivo") = True
                   r("isRID") = False
                   r("GiorniNotifica") = 5
                   a.DsFatture1.PianoFatturazione.Rows.Add(r)
                   ' A click on the plan's fourth cell opens its lines; a line of three lanterns.
                   a.PianoFatturazioneBindingSource.CancelEdit()
                   a.PianoFatturazioneBindingSource.Position = a.PianoFatturazioneBindingSource.Find("ContrattoID", "W-7")
                   Raise(a.DataGridVPianoFatt, "OnCellClick", New DataGridViewCellEventArgs(3, a.PianoFatturazioneBindingSource.Position))
                   Dim d As DataRow = a.DsFatture1.PianoFattDetail.NewRow()
                   d("ModID") = "LA01"
                   a.DsFatture1.PianoFattDetail.Rows.Add(d)
                   d("Prezzo") = 40D
                   d("Quantita") = 3
                   r("Periodicita") = "1.6"
                   a.butSalvaPiano.PerformClick()
               End Sub)
        Assert.StartsWith("Es wurden Fehler in den Pläne-Zeilen gefunden", Messages())
        Assert.Equal(0, Db.Query("SELECT * FROM PianoFatturazione").Rows.Count)
        Ui.Run(Sub()
                   a.DsFatture1.PianoFatturazione.Rows(0)("Periodicita") = "0106,0112"
                   a.butSalvaPiano.PerformClick()
               End Sub)
        Assert.Contains("Fakturierungsplan erfolgreich gespeichert!", Messages())
        Assert.Equal("W-7 0106,0112", String.Join(" ", Db.Query("SELECT ContrattoID, Periodicita FROM PianoFatturazione").Rows(0).ItemArray))
        Assert.Equal("W-7 LA01 120", String.Join(" ", Db.Query("SELECT ContrattoID, ModID, Importo FROM PianoFattDetail").Rows(0).ItemArray.Select(Function(v) If(TypeOf v Is Decimal, Num(v), v))))
    End Sub

    ' Billing orders for the second of two due dates within the notice days: one per plan due then,
    ' with the plan's amount, saved.
    <Fact>
    Public Sub BillingOrdersForADueDate()
        Dim due As Date = Date.Today.AddDays(3)
        AddPlanOnly("Holzwerk Alpin", "W-1", due, {"KR100", "2", "25", "50"}, {"LA01", "1", "40", "40"})
        AddPlanOnly("Krippenhaus Bayern", "W-2", due, {"LA01", "2", "40", "80"})
        AddPlanOnly("Krippenhaus Bayern", "W-3", due.AddDays(-1), {"LA01", "1", "40", "40"})
        Dim a As FattureAutoForm = OpenAuto()
        Dim i As Integer = Ui.Run(Function() a.ComboNuoveScadenze.Items.Cast(Of Object)().ToList().FindIndex(Function(o) CDate(o) = due))
        Assert.True(i >= 0)
        Ui.Run(Sub()
                   ShowTab(a.ComboNuoveScadenze)
                   a.ComboNuoveScadenze.SelectedIndex = i
                   a.butCreaNuoveFattureAuto.PerformClick()
                   a.butSalvaFattureAuto.PerformClick()
               End Sub)
        Assert.Equal({"W-1 90 True", "W-2 80 True"}, Db.Query("SELECT ContrattoID, Importo, Selezionato FROM FattureAuto WHERE DataEsecuzione = @p0 ORDER BY ContrattoID", due).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & Num(r(1)) & " " & CStr(r(2))).ToArray())
    End Sub

    ' New due dates are offered within each plan's own notice days, else within the setting's (5): a
    ' plan without its own takes the setting's, not that of the plan before it; a plan due on 29
    ' February (taken in a leap year) does not stop the window in other years.
    <Fact>
    Public Sub NewDueDatesWithinEachPlansNoticeDays()
        AddPlanOnly("Holzwerk Alpin", "W-1", Date.Today.AddDays(20), {"KR100", "2", "25", "50"})
        AddPlanOnly("Krippenhaus Bayern", "W-2", Date.Today.AddDays(10), {"LA01", "2", "40", "80"})
        AddPlanOnly("Krippenhaus Bayern", "W-3", Date.Today.AddDays(1), {"LA01", "1", "40", "40"})
        Db.Exec("UPDATE PianoFatturazione SET GiorniNotifica = 30 WHERE ContrattoID = N'W-1'")
        Db.Exec("UPDATE PianoFatturazione SET GiorniNotifica = NULL WHERE ContrattoID = N'W-2'")
        Db.Exec("UPDATE PianoFatturazione SET Periodicita = @p0 WHERE ContrattoID = N'W-3'", "2902," & Date.Today.AddDays(1).ToString("ddMM"))
        Dim a As FattureAutoForm = OpenAuto()
        Dim offered As Date() = Ui.Run(Function() a.ComboNuoveScadenze.Items.Cast(Of Object)().Select(Function(o) CDate(o)).ToArray())
        Assert.Contains(Date.Today.AddDays(20), offered)
        Assert.Contains(Date.Today.AddDays(1), offered)
        Assert.DoesNotContain(Date.Today.AddDays(10), offered)
    End Sub

    ' The test run of the day's billing orders lists the invoice it would make and the order
    ' whose line is wrong (amount not quantity x price), and saves nothing; the execution then
    ' invoices the good order only after the wrong one is unselected.
    <Fact>
    Public Sub TestRunReportsAndExecutionInvoices()
        AddPlan("Holzwerk Alpin", "W-1", Date.Today, {"KR100", "2", "25", "50"})
        AddPlan("Krippenhaus Bayern", "W-2", Date.Today, {"LA01", "2", "40", "90"})
        Dim a As FattureAutoForm = OpenAuto()
        Ui.Run(Sub()
                   PickTodayAmongOpenOrders(a)
                   a.butFattureDirectTest.PerformClick()
               End Sub)
        Dim result As String = Ui.Run(Function() String.Join(vbLf, a.ListBoxResult.Items.Cast(Of Object)()))
        Assert.Contains("Artikel LA01: Fehler in der Rechnungszeile", result)
        Assert.Contains("Holzwerk Alpin", result)
        Assert.Equal(0, Db.Query("SELECT * FROM Fatture").Rows.Count)
        Db.Exec("UPDATE FattureAuto SET Selezionato = 0 WHERE ContrattoID = N'W-2'")
        Ui.Run(Sub()
                   a.butReloadData.PerformClick()
                   PickTodayAmongOpenOrders(a)
                   a.butFattureDirectExecute.PerformClick()
               End Sub)
        Assert.Equal("FAT 1 50 I20 10 0  0", Saved(CInt(Db.Query("SELECT ID FROM Fatture").Rows(0)(0))))
    End Sub

    ' The test run started after the view was switched from the open billing orders to all of them,
    ' the due date still chosen: it reports the orders of that date too.
    <Fact>
    Public Sub TestRunAfterSwitchingToAllOrders()
        AddPlan("Holzwerk Alpin", "W-1", Date.Today, {"KR100", "2", "25", "50"})
        AddPlan("Krippenhaus Bayern", "W-2", Date.Today, {"LA01", "2", "40", "80"})
        Dim a As FattureAutoForm = OpenAuto()
        Ui.Run(Sub()
                   PickTodayAmongOpenOrders(a)
                   a.RadioFattAutoAll.Checked = True
                   a.butFattureDirectTest.PerformClick()
               End Sub)
        Dim result As String = Ui.Run(Function() String.Join(vbLf, a.ListBoxResult.Items.Cast(Of Object)()))
        Assert.Contains("Holzwerk Alpin", result)
        Assert.Contains("Krippenhaus Bayern", result)
        Assert.Equal(0, Db.Query("SELECT * FROM Fatture").Rows.Count)
    End Sub

    ' The automatic invoicing's log (written by the scheduled run): the lines of the period, and
    ' its errors alone.
    <Fact>
    Public Sub LogOfTheAutomaticInvoicing()
        Dim log As String = Path.Combine(Config.Config.BelvevikAppDataFolderPath, "ElrirenAutoFatt" & Config.Config.GetDittaKeyNbr() & ".log")
        Dim t As String = Date.Now.AddHours(-1).ToString("G").PadRight(19).Substring(0, 19)
        Dim saved As String = If(File.Exists(log), File.ReadAllText(log), Nothing)
        File.WriteAllLines(log, {t & "  > Automatische Fakturierung mit Datum heute -------->  AUSFÜHRUNG.",
                                 t & "  ! Kunde Nr. 2, Artikel LA01: Fehler in der Rechnungszeile",
                                 t & "  - Holzwerk Alpin - Re. 1 ausgestellt, gespeichert und PDF-Datei erzeugt."})
        Try
            Dim a As FattureAutoForm = OpenAuto()
            Ui.Run(Sub()
                       ShowTab(a.butLoadLogs)
                       a.DateTimeProtDa.Value = Date.Today.AddDays(-1)
                       a.DateTimeProtA.Value = Date.Today.AddDays(1)
                       a.butLoadLogs.PerformClick()
                   End Sub)
            Assert.Equal(3, Ui.Run(Function() a.ListBoxLogs.Items.Count))
            Ui.Run(Sub() a.RadioProtErrors.Checked = True)
            Assert.Equal({t & "  ! Kunde Nr. 2, Artikel LA01: Fehler in der Rechnungszeile"}, Ui.Run(Function() a.ListBoxLogs.Items.Cast(Of String)().ToArray()))
        Finally
            If saved Is Nothing Then File.Delete(log) Else File.WriteAllText(log, saved)
        End Try
    End Sub

    ' The settings of the automatic invoicing: the defaults, saved to the settings table.
    <Fact>
    Public Sub AutomaticInvoicingSettingsAreSaved()
        Dim a As FattureAutoForm = OpenAuto()
        Ui.Run(Sub()
                   ShowTab(a.butSalvaImpost)
                   a.butSetDefaultImpost.PerformClick()
                   a.NumericAutoFattGiornoNotifica.Value = 10
                   a.butSalvaImpost.PerformClick()
               End Sub)
        Assert.Equal("Einstellungen wurden erfolgreich gespeichert!", Messages())
        Dim ctl As New Config.Control(Db.ConnectionString)
        Assert.Equal("1601,1602,1603,1604,1605,1606,1607,1608,1609,1610,1611,1612 10 True", ctl.CtlRead("StrAutoFattScadenze") & " " & ctl.CtlRead("Int32AutoFattGiornoNotifica") & " " & ctl.CtlRead("BoolAutoFattEsecuzioneAuto"))
    End Sub

#End Region

#Region " E-invoices "

    ' The e-invoice window as the invoice window opens it (behind the licence option), the company
    ' data and the XML folders made; gives the folder of the issued files.
    Private Function OpenEInvoice(ByRef e As E_FatturaForm) As String
        SeedCompany()
        Dim xml As String = XmlFolder()
        Dim f As FattureForm = Open()
        Ui.Run(Sub() f.MenuFatturaElettronica.PerformClick())
        e = Ui.Run(Function() Application.OpenForms.OfType(Of E_FatturaForm)().First())
        Return xml
    End Function

    ' The same, with rows made (by make, given the folder of the issued XML files) before the window opens.
    Private Function OpenEInvoiceWith(ByRef e As E_FatturaForm, make As Func(Of String, Integer)) As String
        SeedCompany()
        Dim xml As String = XmlFolder()
        make(xml)
        Dim f As FattureForm = Open()
        Ui.Run(Sub() f.MenuFatturaElettronica.PerformClick())
        e = Ui.Run(Function() Application.OpenForms.OfType(Of E_FatturaForm)().First())
        Return xml
    End Function

    ' The invoices of the period (no pro-formas) with their SDI state, read from the receipt files.
    <Fact>
    Public Sub EInvoicesWithTheirSdiState()
        Dim id As Integer = AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "1", "25", "I20"})
        AddInvoice("FAT", 2, Date.Today, "Krippenhaus Bayern", {"LA01", "-", "-", "1", "40", "N41"})
        AddInvoice("FATPRO", 1, Date.Today, "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "I20"})
        Db.Exec("UPDATE Fatture SET FE_XmlNome = N'IT09876543210_00001.xml', FE_trasmesso = 1 WHERE ID = @p0", id)
        SeedCompany()
        Dim xml As String = XmlFolder()
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(xml), "FattureEle_Esiti", "IT09876543210_00001_RC_001.xml"), "<RicevutaConsegna/>")
        Dim f As FattureForm = Open()
        Ui.Run(Sub() f.MenuFatturaElettronica.PerformClick())
        Dim e As E_FatturaForm = Ui.Run(Function() Application.OpenForms.OfType(Of E_FatturaForm)().First())
        Assert.Equal("1 RC_001,2 ", Ui.Run(Function() String.Join(",", e.DsFatture1.Fatture.Rows.Cast(Of DataRow)().OrderBy(Function(r) r("Numero")).Select(Function(r) r("Numero") & " " & r("FE_Esito").ToString))))
        Assert.Equal("RC_001", CStr(Db.Query("SELECT FE_Esito FROM Fatture WHERE ID = @p0", id).Rows(0)(0)))
    End Sub

    ' The FatturaPA XML file of an invoice: refused while the customer's price list has a currency
    ' the code does not know ("EUR" for "€"); then written with its number, lines, VAT summary and
    ' total, and the invoice notes the file's name.
    <Fact>
    Public Sub EInvoiceXmlIsWritten()
        Dim id As Integer = AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim e As E_FatturaForm = Nothing
        Dim xml As String = OpenEInvoice(e)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() e.butCreaFattureXml.PerformClick())
        Assert.Contains("! Dati Generali: manca la Divisa.", Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())))
        Assert.Equal(DBNull.Value, Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", id).Rows(0)(0))
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'€' WHERE ID = N'BASE'")
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() e.butCreaFattureXml.PerformClick())
        Dim name As String = CStr(Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", id).Rows(0)(0))
        Dim t As String = File.ReadAllText(Path.Combine(xml, name))
        Assert.Contains("<Numero>1</Numero>", t)
        Assert.Contains("<CodiceDestinatario>ABC1234</CodiceDestinatario>", t)
        Assert.Contains("<ImportoTotaleDocumento>100.00</ImportoTotaleDocumento>", t)
        Assert.Matches("<AliquotaIVA>20.00</AliquotaIVA>\s*<ImponibileImporto>50.00</ImponibileImporto>\s*<Imposta>10.00</Imposta>", t)
        Assert.Matches("<Descrizione>Laterne", t)
    End Sub

    ' A price list in Swiss francs ("SFr"): the XML file carries the ISO currency code CHF.
    <Fact>
    Public Sub EInvoiceInSwissFrancsCarriesCHF()
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'SFr' WHERE ID = N'BASE'")
        Dim id As Integer = AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim e As E_FatturaForm = Nothing
        Dim xml As String = OpenEInvoice(e)
        CreateXml(e)
        Dim name As Object = Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", id).Rows(0)(0)
        Assert.True(name IsNot DBNull.Value, Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())))
        Assert.Contains("<Divisa>CHF</Divisa>", File.ReadAllText(Path.Combine(xml, CStr(name))))
    End Sub

    ' A customer's declaration of intent without its receipt date: the invoice whose first line is
    ' taxed and whose second is under the declaration (N82) is refused with the message, no file.
    <Fact>
    Public Sub EInvoiceWithAnUnreadableDeclarationOfIntentIsRefused()
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'€'")
        Db.Exec("UPDATE Clienti SET DichIntento = @p0 WHERE RagioneSoc = N'Holzwerk Alpin'", Date.Today.Year & " PROT4711")
        Dim id As Integer = AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "N82"})
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        CreateXml(e)
        Assert.Contains("Dichiarazione d'intento non leggibile", Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())))
        Assert.Equal(DBNull.Value, Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", id).Rows(0)(0))
    End Sub

    ' Makes the XML files of the invoices of the e-invoice window (no sending).
    Private Shared Sub CreateXml(e As E_FatturaForm)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() e.butCreaFattureXml.PerformClick())
    End Sub

    ' The XML file sent to the SDI's certified-mail address: the mail holds the file, the invoice
    ' is marked as transmitted.
    <Fact>
    Public Sub EInvoiceIsSentToTheSdi()
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'€'")
        For Each kv In {({"StrDittaPECUsername", "krippenwerk"}), ({"StrDittaPECPassword", "secret"}), ({"StrFE_PecSdi", "sdi01@pec.example.com"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        Dim id As Integer = AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        CreateXml(e)
        Dim name As String = CStr(Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", id).Rows(0)(0))
        Dim since As Date = Date.Now
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() e.butMailFileXml.PerformClick())
        Dim mail As String = Mails(since, name).FirstOrDefault()
        Assert.True(mail IsNot Nothing, Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())) & Messages())
        Assert.Contains("To: " & Ui.Run(Function() e.txbFE_PecSdi.Text), mail)
        Assert.True(CBool(Db.Query("SELECT FE_trasmesso FROM Fatture WHERE ID = @p0", id).Rows(0)(0)))
    End Sub

    ' Two invoices to send, the XML file of one gone: nothing is sent, and the window shows both as
    ' not transmitted (what its next save writes).
    <Fact>
    Public Sub InvoicesNotSentStayUntransmitted()
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'€'")
        For Each kv In {({"StrDittaPECUsername", "krippenwerk"}), ({"StrDittaPECPassword", "secret"}), ({"StrFE_PecSdi", "sdi01@pec.example.com"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim gone As Integer = AddInvoice("FAT", 2, Date.Today, "Holzwerk Alpin", {"LA01", "-", "-", "1", "40", "E10"})
        Dim e As E_FatturaForm = Nothing
        Dim xml As String = OpenEInvoice(e)
        CreateXml(e)
        File.Delete(Path.Combine(xml, CStr(Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", gone).Rows(0)(0))))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() e.butMailFileXml.PerformClick())
        Assert.Contains("inesistente", Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())))
        Assert.Equal("False False", Ui.Run(Function() String.Join(" ", e.DsFatture1.Fatture.Rows.Cast(Of DataRow)().Select(Function(r) CBool(r("FE_trasmesso")).ToString()))))
    End Sub

    ' The XML files of last month to the accountant (monthly): last month's period is offered and
    ' loaded, and the mail holds the file.
    <Fact>
    Public Sub EInvoicesGoToTheAccountant()
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'€'")
        For Each kv In {({"StrDittaPECUsername", "krippenwerk"}), ({"StrDittaPECPassword", "secret"}), ({"StrFE_CommPEC", "studio@pec.example.com"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        Dim lastMonth As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1).AddDays(9)
        Dim id As Integer = AddInvoice("FAT", 1, lastMonth, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        Ui.Run(Sub()
                   e.DateTimeDa.Value = lastMonth.AddDays(-20)
                   e.butSelDataOk.PerformClick()
               End Sub)
        CreateXml(e)
        Ui.Run(Sub() e.ComboCommPeriodicita.SelectedIndex = e.ComboCommPeriodicita.FindStringExact("mensile"))
        Dim since As Date = Date.Now
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() e.butMailCommXML.PerformClick())
        Dim name As Object = Db.Query("SELECT FE_XmlNome FROM Fatture WHERE ID = @p0", id).Rows(0)(0)
        Assert.True(name IsNot DBNull.Value, Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())) & Messages())
        Dim mail As String = Mails(since, "To: studio@pec.example.com").FirstOrDefault()
        Assert.True(mail IsNot Nothing, Messages())
        Assert.Contains(CStr(name), mail)
    End Sub

    ' The invoice PDFs mailed to the customers (the setting on): the customer's mail holds the
    ' PDF, the invoice is marked as sent.
    <Fact>
    Public Sub InvoicePdfsAreMailedToTheCustomers()
        For Each kv In {({"StrEmailAccountAddress", "office@krippenwerk.example.com"}), ({"StrEmailAccountUser", "office"}), ({"StrEmailAccountPwd", "secret"}),
                        ({"StrDittaPECUsername", "krippenwerk"}), ({"StrDittaPECPassword", "secret"}), ({"BoolFE_ClientePdf", "True"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        Dim root As String = PdfRoot()
        Dim id As Integer = AddInvoice("FAT", 3, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Dim pdf As String = "Rechnung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#3_KN" & Cli("Holzwerk Alpin") & ".pdf"
        Directory.CreateDirectory(Path.Combine(root, "PDF_Rechnungen"))
        File.WriteAllText(Path.Combine(root, "PDF_Rechnungen", pdf), "%PDF-1.4" & vbLf & "%%EOF" & vbLf)
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        Dim since As Date = Date.Now
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() e.butMailPDF.PerformClick())
        Dim mail As String = Mails(since, "To: alpin@example.com").FirstOrDefault()
        Assert.True(mail IsNot Nothing, Ui.Run(Function() String.Join(vbLf, e.ListBoxResult.Items.Cast(Of Object)())) & Messages())
        Assert.Contains(pdf, mail)
        Assert.True(CBool(Db.Query("SELECT FA_trasmesso FROM Fatture WHERE ID = @p0", id).Rows(0)(0)))
    End Sub

    ' An invoice with its XML file noted and transmitted, and the SDI's rejection of it in the receipts folder.
    Private Function RejectedInvoice(xml As String) As Integer
        Dim id As Integer = AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"})
        Db.Exec("UPDATE Fatture SET FE_XmlNome = N'IT09876543210_00001.xml', FE_trasmesso = 1 WHERE ID = @p0", id)
        File.WriteAllText(Path.Combine(xml, "IT09876543210_00001.xml"), "<FatturaElettronica/>")
        Return id
    End Function

    Private Shared Sub SdiRejects(xml As String)
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(xml), "FattureEle_Esiti", "IT09876543210_00001_NS_001.xml"),
                          "<RicevutaScarto><IdentificativoSdI>4711</IdentificativoSdI><NomeFile>IT09876543210_00001.xml</NomeFile>" &
                          "<DataOraRicezione>2026-01-10T10:00:00</DataOraRicezione><ListaErrori><Errore><Codice>00305</Codice>" &
                          "<Descrizione>IdFiscaleIVA del CessionarioCommittente non valido</Descrizione></Errore></ListaErrori></RicevutaScarto>")
    End Sub

    ' Receipts: the Outlook import (its stand-in: Outlook is not here) imports nothing; a receipt
    ' saved into the receipts folder is read by "aggiorna esiti".
    <Fact>
    Public Sub ReceiptsAreImportedAndRead()
        Dim e As E_FatturaForm = Nothing
        Dim xml As String = OpenEInvoiceWith(e, AddressOf RejectedInvoice)
        Ui.Run(Sub() e.butOutlookImport.PerformClick())
        Assert.Contains("OutlookImpForm", Ui.Run(Function() Seen.Select(Function(x) x.GetType().Name).ToArray()))
        SdiRejects(xml)
        Ui.Run(Sub() e.butAggiornaEsiti.PerformClick())
        Assert.Equal("NS_001", CStr(Db.Query("SELECT FE_Esito FROM Fatture").Rows(0)(0)))
    End Sub

    ' A click on the receipts cell shows the receipt: its SDI number, file and the error.
    <Fact>
    Public Sub ReceiptIsShown()
        Dim e As E_FatturaForm = Nothing
        Dim xml As String = OpenEInvoiceWith(e, Function(x)
                                                    Dim id = RejectedInvoice(x)
                                                    SdiRejects(x)
                                                    Return id
                                                End Function)
        Ui.Run(Sub()
                   e.DataGridVFatture.CurrentCell = e.DataGridVFatture.Rows(0).Cells(9)
                   Raise(e.DataGridVFatture, "OnCellClick", New DataGridViewCellEventArgs(9, 0))
               End Sub)
        Dim shown As String = Ui.Run(Function() String.Join(" | ", e.ListViewRicevute.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text)))))
        Assert.Contains("4711", shown)
        Assert.Contains("00305", shown)
        Assert.Contains("IdFiscaleIVA del CessionarioCommittente non valido", shown)
    End Sub

    ' Rejected invoices become sendable again: the "sent" mark goes and is saved.
    <Fact>
    Public Sub RejectedInvoicesMayBeSentAgain()
        Dim e As E_FatturaForm = Nothing
        OpenEInvoiceWith(e, Function(x)
                                Dim id = RejectedInvoice(x)
                                SdiRejects(x)
                                Return id
                            End Function)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub()
                   ShowTab(e.butCancInviato)
                   e.butCancInviato.PerformClick()
                   e.butSalvaModifiche.PerformClick()
               End Sub)
        Assert.Contains("È stata tolta la spunta 'inviato' a 1 fatture", Messages())
        Assert.False(CBool(Db.Query("SELECT FE_trasmesso FROM Fatture").Rows(0)(0)))
    End Sub

    ' The e-invoice settings: the test mail is refused without the PEC account, sent once the
    ' account is typed in, and the account is saved.
    <Fact>
    Public Sub EInvoiceSettingsAndTestMail()
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        Ui.Run(Sub()
                   ShowTab(e.butEmailTest)
                   e.butEmailTest.PerformClick()
               End Sub)
        Assert.Equal("Inserire i campi Indirizzo PEC, Server SMTP PEC, Username PEC e Password PEC.", Messages())
        Dim since As Date = Date.Now
        Ui.Run(Sub()
                   e.txbDittaPECUsername.Text = "krippenwerk"
                   e.txbDittaPECPassword.Text = "secret"
                   e.butEmailTest.PerformClick()
                   ShowTab(e.butSalvaImpostazioni)
                   e.butSalvaImpostazioni.PerformClick()
               End Sub)
        Assert.NotEmpty(Mails(since, "To: support@vendor.example", "From: krippenwerk@pec.example.com"))
        Assert.Contains("Einstellungen wurden erfolgreich gespeichert!", Messages())
        Assert.Equal("krippenwerk", CStr(New Config.Control(Db.ConnectionString).CtlRead("StrDittaPECUsername")))
    End Sub

    ' The ordinary mail account of the settings: its server and port are saved.
    <Fact>
    Public Sub OrdinaryMailAccountIsSavedWithItsPort()
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        Ui.Run(Sub()
                   ShowTab(e.butSalvaImpostazioni)
                   e.txbEmailAccountServer.Text = "mail.example.com"
                   e.txbEmailPort.Text = "587"
                   e.butSalvaImpostazioni.PerformClick()
               End Sub)
        Assert.Contains("Einstellungen wurden erfolgreich gespeichert!", Messages())
        Assert.Equal("mail.example.com 587", String.Join(" ", Db.Query("SELECT VarValue FROM Control WHERE VarName LIKE N'StrEmailAccountServer%' OR VarName LIKE N'StrEmailAccountPort%' ORDER BY VarName DESC").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ' The archive of the issued XML files: the year's files read back with number, date,
    ' customer and total.
    <Fact>
    Public Sub ArchiveOfTheIssuedXmlFiles()
        Db.Exec("UPDATE TabListePrezzi SET Valuta = N'€'")
        AddInvoice("FAT", 1, Date.Today, "Holzwerk Alpin", {"KR100", "10", "NA", "2", "25", "I20"}, {"LA01", "-", "-", "1", "40", "E10"})
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        CreateXml(e)
        Ui.Run(Sub()
                   ShowTab(e.butXmlArchLoad)
                   e.butXmlArchLoad.PerformClick()
                   e.ComboArcAnnoToLoad.SelectedIndex = e.ComboArcAnnoToLoad.FindStringExact(CStr(Date.Today.Year))
                   e.butArchGo.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() e.DsFatture1.ArchFattureXml.Rows.Count > 0), Messages())
        Dim r As DataRow = Ui.Run(Function() e.DsFatture1.ArchFattureXml.Rows(0))
        Assert.Equal("1 " & Date.Today.ToShortDateString() & " Holzwerk Alpin 100", String.Join(" ", r("NumeroDoc"), CDate(r("DataDoc")).ToShortDateString(), r("Committente"), Num(r("Totaledoc"))))
    End Sub

#End Region

#Region " Rules the jobs rest on "

    ' A click into the grid's new line after a typed line: the new line stays once the program is idle
    ' (the Mono workaround of the line grids of invoices, orders and delivery notes dropped it, and the
    ' next code typed overwrote the first line).
    <Fact>
    Public Sub NewLineEnteredAfterATypedLineStays()
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin")
        Dim g As DataGrid = f.DataGridFattureDetail
        Ui.Run(Sub()
                   g.Focus()
                   Dim tb As TextBox = CType(g.TableStyles(0).GridColumnStyles("ModID"), DataGridTextBoxColumn).TextBox
                   Raise(tb, "OnKeyPress", New KeyPressEventArgs("L"c))
                   tb.Text = "LA01"
                   g.GetType().GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {Keys.Tab})
               End Sub)
        Ui.WaitFor(Function() False, 1)
        Ui.Run(Sub()
                   Dim cell As Drawing.Rectangle = g.GetCellBounds(1, 0)
                   Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
                   Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
               End Sub)
        Ui.WaitFor(Function() False, 1)
        Assert.Equal("1: LA01 ", Ui.Run(Function() g.CurrentRowIndex & ": " & String.Join(" ", CType(f.BindingContext(g.DataSource, g.DataMember), CurrencyManager).List.Cast(Of DataRowView)().Select(Function(r) r("ModID")))))
    End Sub

    ' Numbering: a new invoice takes the counter's next number; when that number is free below a
    ' later-numbered invoice dated before it, the date moves to just before that invoice's (a real
    ' date, not year 1).
    <Fact>
    Public Sub FreeNumberBelowALaterInvoiceGetsADateBeforeIt()
        Dim next2 As Date = Date.Today.AddDays(-1).AddHours(9)
        AddInvoice("FAT", 2, next2, "Krippenhaus Bayern", {"KR100", "10", "NA", "1", "25", "N41"})
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "2"})
        Save(f)
        Dim r As DataRow = Db.Query("SELECT Numero, Data FROM Fatture WHERE CliID = @p0", Cli("Holzwerk Alpin")).Rows(0)
        Assert.Equal(1, CInt(r("Numero")))
        Assert.Equal(next2.AddSeconds(-1), CDate(r("Data")))
    End Sub

    ' Settings never stored: the e-invoice window keeps its own defaults for them (sending number 1,
    ' 100 files a mail).
    <Fact>
    Public Sub EInvoiceSettingsNeverStoredKeepTheDefaults()
        Dim e As E_FatturaForm = Nothing
        OpenEInvoice(e)
        Assert.Equal("1 100 100", Ui.Run(Function() e.NumericProgInvio.Value & " " & e.NumericMaxAttachments.Value & " " & e.NumericCommMaxAttachments.Value))
        Assert.Equal("", Messages())
    End Sub

    ' Intrastat 2010: a database without its settings gets the defaults (the old period code
    ' converted) once, with the instructions; the next opening says nothing.
    <Fact>
    Public Sub IntrastatSettingsAreSetUpOnce()
        Db.Exec("DELETE FROM Control WHERE VarName IN (N'StrIntraPeriodicitaCess', N'StrIntraTransazCess')")
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrIntraPeriodo', N'M')")
        Dim f As FattureForm = Open()
        Assert.StartsWith("Intrastat 2010: lesen Sie unbedingt die Anleitungen dazu.", Messages())
        Assert.Equal("Mensile 1 vendita-acquisto", String.Join(" ", Db.Query("SELECT VarValue FROM Control WHERE VarName IN (N'StrIntraPeriodicitaCess', N'StrIntraTransazCess') ORDER BY VarName").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        Ui.Run(Sub() f.Close())
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Open()
        Assert.Equal("", Messages())
    End Sub

    ' VAT summary: an invoice holds at most three VAT codes; a fourth marks its line and the save is
    ' refused.
    <Fact>
    Public Sub AFourthVatCodeIsRefused()
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"KR100", "10", "NA", "1"}, {"LA01", "-", "-", "1"}, {"KR100", "12", "NA", "1", "N41"}, {"KR100", "10", "NA", "1", "N81"})
        Assert.Equal("es sind max 3 Mehrwertsteuersätze erlaubt!", Ui.Run(Function() f.DsFatture1.FattureDetail.Rows(3).RowError))
        Save(f)
        Assert.NotEqual("", Messages())
        Assert.Equal(0, Db.Query("SELECT * FROM Fatture").Rows.Count)
    End Sub

    ' Due dates and amounts: three instalments at 30/60/90 days to the month's end; the even share is
    ' rounded and the last one takes the remainder (100 = 33.33 + 33.33 + 33.34).
    <Fact>
    Public Sub InstalmentsFallOnMonthEndsAndTheLastTakesTheRemainder()
        Db.Exec("INSERT INTO TabPagamenti (ID, DescDeu, ScontoCond, FineMese, [Scadenze#], GiorniScad1, GiorniScad2, GiorniScad3) VALUES (N'FM3', N'30/60/90 Tage Monatsende', 0, 1, 3, 30, 60, 90)")
        Db.Exec("UPDATE Clienti SET PagamentoID = N'FM3' WHERE RagioneSoc = N'Holzwerk Alpin'")
        Dim f As FattureForm = Open()
        NewDoc(f, f.MenuFattImmediata, "Holzwerk Alpin", {"LA01", "-", "-", "2.5"})
        Save(f)
        Dim r As DataRow = Db.Query("SELECT * FROM Fatture").Rows(0)
        Dim monthEnd = Function(d As Date) New Date(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month))
        Assert.Equal("33.33 33.33 33.34", String.Join(" ", Num(r("Scad1")), Num(r("Scad2")), Num(r("Scad3"))))
        Assert.Equal({monthEnd(Date.Today.AddDays(30)), monthEnd(Date.Today.AddDays(60)), monthEnd(Date.Today.AddDays(90))}, {CDate(r("ScadData1")).Date, CDate(r("ScadData2")).Date, CDate(r("ScadData3")).Date})
    End Sub

#End Region

End Class
