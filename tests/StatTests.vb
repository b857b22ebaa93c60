' 009_Stat, the order and invoice statistics: the statistics window opens from the start and loads
' the agents' commission rates; the archive analysis and the Excel export, whose menus only the
' enterprise package shows, open when the test starts them itself.
Imports System.Reflection

Public Class StatTests

    Private ReadOnly Db As New TestDb(NameOf(StatTests))
    Private Shared ReadOnly Year As Integer = Date.Today.Year

    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' A private member of a form (controls, menu items, the DataSet).
    Private Shared Function Member(Of T)(f As Form, name As String) As T
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Private Shared Sub ClearMessages()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    ' Two customers (one Italian with agent MR at 8 %, one German), two articles in two groups, and
    ' for each customer an order and an invoice this year; the Italian customer also had an order a
    ' year ago. One order line lacks its discount, the slip the load reports and skips.
    Private Sub SeedDocuments()
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome, Provvigione1) VALUES (@p0, @p1, @p2)", "MR", "Rossi", 8)
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Nazione, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "ITALIA")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Nazione, Status) VALUES (@p0, @p1, 0)", "Tischlerei Berg", "DEUTSCHLAND")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra) VALUES (@p0, @p1, @p2, @p2, @p2, @p2)", "KRIPPE", "Presepi", "Krippen")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra) VALUES (@p0, @p1, @p2, @p2, @p2, @p2)", "FIGUR", "Figure", "Figuren")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "NAT", "Naturale", "Natur")
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p3, @p3)", "K100", "KRIPPE", "Presepe", "Krippe")
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p3, @p3)", "F200", "FIGUR", "Pastore", "Hirte")
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", "K100", "40", "NAT", "40 cm", Art)
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", "F200", "12", "NAT", "12 cm", Art)
        Db.Exec("INSERT INTO TabPagamenti (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "30GG", "30 giorni", "30 Tage")
        Db.Exec("INSERT INTO TabPagamenti (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "BAR", "Contanti", "Bar")

        Dim ord1 As Integer = NewOrder(1, New Date(Year, 2, 10), "MR")
        OrderLine(ord1, "K100", "40", "KRIPPE", 2, 50D, 0D, 2)
        OrderLine(ord1, "F200", "12", "FIGUR", 3, 20D, 0.1D, 0)
        Dim ord2 As Integer = NewOrder(2, New Date(Year, 3, 5), Nothing)
        OrderLine(ord2, "K100", "40", "KRIPPE", 1, 50D, 0D, 1)
        OrderLine(ord2, "F200", "12", "FIGUR", 4, 20D, Nothing, 0)
        Dim ord0 As Integer = NewOrder(1, New Date(Year - 1, 11, 20), "MR")
        OrderLine(ord0, "K100", "40", "KRIPPE", 5, 50D, 0D, 5)

        Dim fat1 As Integer = NewInvoice(1, 1, New Date(Year, 2, 28), "MR", "30GG")
        InvoiceLine(fat1, "K100", "40", "KRIPPE", 2, 50D, 0D)
        InvoiceLine(fat1, "F200", "12", "FIGUR", 3, 20D, 0.1D)
        Dim fat2 As Integer = NewInvoice(2, 2, New Date(Year, 3, 31), Nothing, "BAR")
        InvoiceLine(fat2, "K100", "40", "KRIPPE", 1, 50D, 0D)
        ClearMessages()
    End Sub

    Private Const Art As String = "0F01030700         0000000000000"

    Private Function NewOrder(cliID As Integer, data As Date, agente As String) As Integer
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, AgenteID) VALUES (@p0, @p1, @p2, N'MAIN', @p3)", data, cliID * 10, cliID, agente)
        Return CInt(Db.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
    End Function

    Private Sub OrderLine(ordID As Integer, modID As String, misID As String, gruppo As String, q As Single, prezzo As Decimal, sconto As Object, qEvaso As Single)
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) " &
                "VALUES (@p0, @p1, @p2, N'NAT', @p3, @p4, @p5, @p6, @p7, 0, @p8, 0, @p9)", ordID, modID, misID, gruppo, q, prezzo, q * prezzo, sconto, qEvaso, Art)
    End Sub

    Private Function NewInvoice(numero As Integer, cliID As Integer, data As Date, agente As String, pagamento As String) As Integer
        Db.Exec("INSERT INTO Fatture (CauPartiID, Numero, Data, CliID, AgenteID, PagamentoID, Evaso) VALUES (N'FAT', @p0, @p1, @p2, @p3, @p4, 0)", numero, data, cliID, agente, pagamento)
        Return CInt(Db.Query("SELECT MAX(ID) FROM Fatture").Rows(0)(0))
    End Function

    Private Sub InvoiceLine(fatID As Integer, modID As String, misID As String, gruppo As String, q As Single, prezzo As Decimal, sconto As Decimal)
        Db.Exec("INSERT INTO FattureDetail (FatturaID, ModID, MisID, ColID, Gruppo, Quantita, Prezzo, Importo, Sconto, Provvigione, CodControl) " &
                "VALUES (@p0, @p1, @p2, N'NAT', @p3, @p4, @p5, @p6, @p7, 0, @p8)", fatID, modID, misID, gruppo, q, prezzo, q * prezzo, sconto, Art)
    End Sub

    ' The statistics window as the order and invoice windows open it, loaded for this year.
    Private Function OpenLoaded(ordini As Boolean) As Form
        Dim f As Form = Ui.Run(Function()
                                   Dim s As New Stat.StatDocForm()
                                   If ordini Then s.StatOrdini = True Else s.StatFatture = True
                                   s.Show()
                                   Return CType(s, Form)
                               End Function)
        Ui.Run(Sub()
                   Find(Of DateTimePicker)(f, "DateTimeDa").Value = New Date(Year, 1, 1)
                   Find(Of DateTimePicker)(f, "DateTimeA").Value = New Date(Year, 12, 31)
                   Find(Of Button)(f, "butSelPeriodoOk").PerformClick()
               End Sub)
        Return f
    End Function

    <Fact>
    Public Sub Probe()
        SeedDocuments()
        Dim seen As New List(Of String)
        Ui.OnDialog = Sub(d)
                          seen.Add(d.GetType().FullName & ": " & d.Text)
                          Console.WriteLine("ACCEPT " & If(d.AcceptButton Is Nothing, "none", CType(d.AcceptButton, Control).Text))
                          If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.OK
                      End Sub
        Dim f As Form = OpenLoaded(True)
        Try
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboCliente").SelectedValue = 1)
            For Each n In {"labTotQuantita", "labTotImporto", "labTotImportoSco", "labTotProvvQEvaso"}
                Console.WriteLine(n & " = " & Ui.Run(Function() Find(Of Label)(f, n).Text))
            Next
            Dim tb As ToolBar = Member(Of ToolBar)(f, "ToolBar1")
            Ui.Run(Sub() tb.GetType().GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(1))}))
            Dim prev As PrintPreviewDialog = Nothing
            Ui.WaitFor(Function()
                           prev = Application.OpenForms.OfType(Of PrintPreviewDialog)().FirstOrDefault()
                           Return prev IsNot Nothing
                       End Function, 10)
            Threading.Thread.Sleep(2000)
            Ui.Run(Sub() Application.DoEvents())
            Dim ppc As PrintPreviewControl = Ui.Run(Function() prev.Controls.OfType(Of PrintPreviewControl)().FirstOrDefault())
            For Each fi In GetType(PrintPreviewControl).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance)
                Console.WriteLine("PPC field " & fi.Name & " = " & CStr(If(fi.GetValue(ppc), "null").ToString()))
            Next
            Ui.Run(Sub() prev.Close())
            Dim pd0 As Drawing.Printing.PrintDocument = Member(Of Drawing.Printing.PrintDocument)(f, "PrintDoc")
            Dim cnt As Integer = 0
            AddHandler pd0.PrintPage, Sub(o, ev) cnt += 1
            AddHandler pd0.BeginPrint, Sub(o, ev) Console.WriteLine("BEGIN " & ev.PrintAction.ToString() & " " & pd0.PrintController.GetType().FullName)
            AddHandler pd0.EndPrint, Sub(o, ev) Console.WriteLine("END pages " & cnt)
            Ui.Run(Sub() tb.GetType().GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(2))}))
            Dim pdx As New PrintDialog()
            pdx.Document = New Drawing.Printing.PrintDocument()
            Dim tdoc As New Drawing.Printing.PrintDocument()
            AddHandler tdoc.PrintPage, Sub(o, ev) ev.Graphics.DrawString("HELLO h6", New Drawing.Font("Arial", 12), Drawing.Brushes.Black, 100, 100)
            Try
                tdoc.Print()
                Console.WriteLine("tdoc printed")
            Catch ex As Exception
                Console.WriteLine("tdoc ex " & ex.ToString())
            End Try
            Console.WriteLine("PD result " & Ui.Run(Function() pdx.ShowDialog()).ToString())
            Console.WriteLine("CurrPage " & CStr(f.GetType().GetField("CurrPage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            Console.WriteLine("CurrRow " & CStr(f.GetType().GetField("CurrRowDetail", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
            Dim pd As Drawing.Printing.PrintDocument = Member(Of Drawing.Printing.PrintDocument)(f, "PrintDoc")
            Console.WriteLine("Printer " & pd.PrinterSettings.PrinterName & " valid " & pd.PrinterSettings.IsValid)
            Threading.Thread.Sleep(3000)
            Console.WriteLine("DIALOGS: " & String.Join(" /// ", seen))
            Console.WriteLine("MSG: " & String.Join(" /// ", Ui.Messages))
        Finally
            Ui.OnDialog = Nothing
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub StatisticsWindowOpensAndLoads()
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome, Provvigione1) VALUES (@p0, @p1, @p2)", "MR", "Rossi", 8)
        ClearMessages()

        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            Dim agent As DataRow = Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").TabAgenti.FindByID("MR"))
            Assert.NotNull(agent)
            Assert.Equal(8D, CDec(agent("Provvigione1")))
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuOrdini").PerformClick())
            Assert.True(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuArchivio").Visible))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ArchiveFormsOpenBehindTheCheck()
        ClearMessages()

        Dim arc As Form = Ui.Run(Function()
                                     Dim a As New Stat.ArchivioForm()
                                     a.Show()
                                     Return CType(a, Form)
                                 End Function)
        Dim xls As Form = Ui.Run(Function()
                                     Dim x As New Stat.StatArcForm()
                                     x.Show()
                                     Return CType(x, Form)
                                 End Function)
        Try
            Assert.Equal(Date.Now.Year, Ui.Run(Function() CInt(Find(Of ComboBox)(arc, "ComboAnnoGen").SelectedItem)))
            Assert.Equal("ENT", Ui.Run(Function() Find(Of Label)(xls, "labDittaKey").Text))
            ' The settings leave the sales archive off, so the export is locked with its notice.
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(xls, "GroupExcelExport").Enabled))
            Assert.NotEqual("", Ui.Run(Function() Find(Of Label)(xls, "labInfoStatus").Text))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub()
                       arc.Close()
                       xls.Close()
                   End Sub)
        End Try
    End Sub

End Class
