' Stat, the statistics: the order and invoice statistics window as the start, the order window
' (StatOrdini) and the invoice window (StatFatture) open it, with its loads, filters, totals,
' print and settings; the archive analysis and the Excel export, whose menus only the enterprise
' package shows, opened by the test itself.
Imports System.IO
Imports System.Reflection

''' <summary>
''' Drives the statistics windows end to end: each test writes its own rows through Db, opens a
''' window on the UI thread through Ui, sets controls and menus, and checks the bound rows, the
''' total labels, the collected messages and the text of the printed PDF. Private members are
''' reached by reflection because the windows do not expose them. Each test that changes a setting,
''' a dialog handler or a window restores or closes it in its Finally block, so the next test starts
''' from the same state.
''' </summary>
Public Class StatTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so this field is created once per
    ''' test method; all seeding helpers below write through it.
    ''' </summary>
    Private ReadOnly Db As New TestDb(NameOf(StatTests))
    ''' <summary>
    ''' Every seeded date is built from the current year, so "this year" and "a year ago" match the
    ''' years the windows load by default.
    ''' </summary>
    Private Shared ReadOnly Year As Integer = Date.Today.Year
    ''' <summary>
    ''' Art is written as CodControl on ordinary detail and archive lines, Set1 on the set lines;
    ''' both strings are used exactly as they stand.
    ''' </summary>
    Private Const Art As String = "0F01030700         0000000000000"
    Private Const Set1 As String = "0F02000700         0000000000000"

#Region " Helpers "

    ''' <summary>
    ''' Searches child controls recursively and takes the first match; a missing name gives an empty
    ''' array, so the (0) throws IndexOutOfRangeException instead of returning Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' A private member of a form (controls, menu items, the DataSet, fields).
    Private Shared Function Member(Of T)(f As Form, name As String) As T
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim p As PropertyInfo = f.GetType().GetProperty(name, flags)
        ' Tries a non-public instance property first (designer controls declared WithEvents are
        ' properties), then a field; if neither exists GetField returns Nothing and the call fails
        ' with NullReferenceException.
        Return CType(If(p IsNot Nothing, p.GetValue(f), f.GetType().GetField(name, flags).GetValue(f)), T)
    End Function

    Private Shared Sub Click(f As Form, button As String)
        ' PerformClick runs inside Ui.Run so the click handler executes on the thread that owns
        ' the form.
        Ui.Run(Sub() Find(Of Button)(f, button).PerformClick())
    End Sub

    ' A click on a button of the statistics window's toolbar (0 Pwd, 1 preview, 2 print, 3 end).
    Private Shared Sub ToolBarClick(f As Form, index As Integer)
        ' Index 0 is the password button, 1 the preview, 2 the print and 3 the end button, as the
        ' tests use them.
        Dim tb As ToolBar = Member(Of ToolBar)(f, "ToolBar1")
        ' ToolBar raises ButtonClick only from its protected OnButtonClick, so reflection calls
        ' that method with the chosen button, which runs the form's handler just as a real click
        ' would.
        Ui.Run(Sub() tb.GetType().GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(index))}))
    End Sub

    Private Shared Function Text(f As Form, label As String) As String
        ' The label's Text is read on the UI thread, which owns the control.
        Return Ui.Run(Function() Find(Of Label)(f, label).Text)
    End Function

    Private Shared Function Messages() As String
        ' The shared message list is locked while it is read, and the messages are joined with " |
        ' " so that asserts can match one message with Contains or the last one with EndsWith.
        SyncLock Ui.Messages
            Return String.Join(" | ", Ui.Messages)
        End SyncLock
    End Function

    Private Shared Sub ClearMessages()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    ' Sets a setting for the test and gives back the action that restores it.
    Private Shared Function Setting(key As String, value As String) As Action
        ' The old value is read before the write and captured by the returned closure; callers run
        ' it in Finally so a failing assert still restores the setting.
        Dim old As String = Config.Config.ReadCfg(key)
        Config.Config.WriteCfg(key, value)
        Return Sub() Config.Config.WriteCfg(key, old)
    End Function

    ' The print dialogs are confirmed with their OK button (the PDFCreator printer is the default).
    Private Shared Sub ConfirmDialogs()
        ' Every dialog the window opens from now on is accepted: through its AcceptButton when it
        ' has one, otherwise by setting DialogResult.OK, which closes a modal form. Close clears
        ' this handler again.
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.OK
    End Sub

    ' The text of the PDF the PDFCreator printer wrote after since that holds marker.
    Private Shared Function PrintedPdf(since As Date, marker As String) As String
        ' The PDF printer writes its files into the PDF folder of the user profile.
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Polls for up to 40 seconds, every 500 ms, because printing finishes asynchronously after
        ' the click returns.
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(folder) Then
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    ' A file last written more than one second before since belongs to an earlier
                    ' print; the one second of slack covers the timestamp resolution.
                    If File.GetLastWriteTime(pdf) < since.AddSeconds(-1) Then Continue For
                    ' The external converter is given "-layout" so the columns of a report row
                    ' stay on one line (which the regex asserts rely on) and "-" so the text goes
                    ' to standard output.
                    Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        ' Standard output is read to the end before WaitForExit, so a full pipe
                        ' cannot block the child process while this thread waits for it.
                        Dim t As String = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        ' A PDF that is new but lacks the marker, such as another report still
                        ' being written, is skipped and tried again on the next pass.
                        If t.Contains(marker) Then Return t
                    End Using
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Date.Now < until
        ' After the deadline an empty string comes back, so the caller's Contains or Matches
        ' assert fails instead of the test hanging.
        Return ""
    End Function

    ' The values of a column of the rows shown, numbers as "0.##".
    Private Shared Function Rows(view As IEnumerable, column As String) As String()
        ' Enumerating the view happens on the UI thread. Numbers are formatted invariantly with
        ' "0.##", so decimal 220.00 becomes "220", 4.80 becomes "4.8" and 0.25 stays "0.25"; other
        ' values use ToString, which makes integer IDs "1" and "2".
        Return Ui.Run(Function() view.Cast(Of DataRowView)().Select(
                          Function(r) If(TypeOf r(column) Is IFormattable, CType(r(column), IFormattable).ToString("0.##", Globalization.CultureInfo.InvariantCulture), r(column).ToString())).ToArray())
    End Function

#End Region

#Region " Rows made for the try "

    ' Two customers (an Italian one served by agent MR at 8 %, a German one), a crib and a shepherd
    ' in two groups; this year two orders of the Italian customer around one of the German one, and
    ' an invoice for each; a year ago one more order. One order line lacks its discount: the load
    ' reports it and works out nothing for it.
    Private Sub SeedDocuments()
        ' Agent MR with commission rate 8 in Provvigione1; the order and invoice tests expect 8 %
        ' of the gross line amount for his lines.
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome, Provvigione1) VALUES (@p0, @p1, @p2)", "MR", "Rossi", 8)
        ' The tests address these two customers by CliID 1 and 2 in the order they are inserted
        ' here; the second one is the German customer the nation filter selects.
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Nazione, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "ITALIA")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Nazione, Status) VALUES (@p0, @p1, 0)", "Tischlerei Berg", "DEUTSCHLAND")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra) VALUES (@p0, @p1, @p2, @p2, @p2, @p2)", "KRIPPE", "Presepi", "Krippen")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra) VALUES (@p0, @p1, @p2, @p2, @p2, @p2)", "FIGUR", "Figure", "Figuren")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "NAT", "Naturale", "Natur")
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p3, @p3)", "K100", "KRIPPE", "Presepe", "Krippe")
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p3, @p3)", "F200", "FIGUR", "Pastore", "Hirte")
        ' Both article details carry the same CodControl, Art.
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", "K100", "40", "NAT", "40 cm", Art)
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", "F200", "12", "NAT", "12 cm", Art)
        Db.Exec("INSERT INTO TabPagamenti (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "30GG", "30 giorni", "30 Tage")
        Db.Exec("INSERT INTO TabPagamenti (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "BAR", "Contanti", "Bar")

        ' Order 1 of customer 1 through MR: a crib 2 × 50 = 100, fully delivered (QEvaso 2), and
        ' shepherds 3 × 20 = 60 at 10 % discount, none delivered.
        Dim ord As Integer = NewOrder(1, New Date(Year, 2, 10), "MR")
        OrderLine(ord, "K100", "40", "KRIPPE", 2, 50D, 0D, 2)
        OrderLine(ord, "F200", "12", "FIGUR", 3, 20D, 0.1D, 0)
        ' Order 2 of customer 2 without an agent; its second line passes Nothing as discount,
        ' which becomes NULL, the line the order load reports and gives no lookups.
        ord = NewOrder(2, New Date(Year, 3, 5), Nothing)
        OrderLine(ord, "K100", "40", "KRIPPE", 1, 50D, 0D, 1)
        OrderLine(ord, "F200", "12", "FIGUR", 4, 20D, Nothing, 0)
        ' Order 3 of customer 1 through MR, one shepherd for 20, so customer 1 has three order
        ' lines this year.
        ord = NewOrder(1, New Date(Year, 4, 1), "MR")
        OrderLine(ord, "F200", "12", "FIGUR", 1, 20D, 0D, 0)
        ' This order is dated in the previous year, so the period 1 January to 31 December of this
        ' year leaves it out.
        ord = NewOrder(1, New Date(Year - 1, 11, 20), "MR")
        OrderLine(ord, "K100", "40", "KRIPPE", 5, 50D, 0D, 5)

        ' Invoice 1 repeats order 1's lines for customer 1 with agent MR and payment 30GG; invoice
        ' 2 bills one crib for 50 to customer 2 with no agent and payment BAR.
        Dim fat As Integer = NewInvoice(1, 1, New Date(Year, 2, 28), "MR", "30GG")
        InvoiceLine(fat, "K100", "40", "KRIPPE", 2, 50D, 0D)
        InvoiceLine(fat, "F200", "12", "FIGUR", 3, 20D, 0.1D)
        fat = NewInvoice(2, 2, New Date(Year, 3, 31), Nothing, "BAR")
        InvoiceLine(fat, "K100", "40", "KRIPPE", 1, 50D, 0D)
        ' Messages raised while seeding are dropped so that each test asserts only what the window
        ' reports.
        ClearMessages()
    End Sub

    Private Function NewOrder(cliID As Integer, data As Date, agente As String) As Integer
        ' The month is reused as the order number, so each seeded order gets a distinct number.
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, AgenteID) VALUES (@p0, @p1, @p2, N'MAIN', @p3)", data, data.Month, cliID, agente)
        ' The new row's ID is taken as the largest ID in the table, which relies on IDs growing
        ' with each insert.
        Return CInt(Db.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
    End Function

    Private Sub OrderLine(ordID As Integer, modID As String, misID As String, gruppo As String, q As Single, prezzo As Decimal, sconto As Object, qEvaso As Single)
        ' Importo is stored as quantity times price before discount, and Provvigione is always 0
        ' here. The discount is an Object so that Nothing can be passed and stored as NULL.
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) " &
                "VALUES (@p0, @p1, @p2, N'NAT', @p3, @p4, @p5, @p6, @p7, 0, @p8, 0, @p9)", ordID, modID, misID, gruppo, q, prezzo, q * prezzo, sconto, qEvaso, Art)
    End Sub

    Private Function NewInvoice(numero As Integer, cliID As Integer, data As Date, agente As String, pagamento As String) As Integer
        ' Every invoice gets cause FAT and Evaso 0.
        Db.Exec("INSERT INTO Fatture (CauPartiID, Numero, Data, CliID, AgenteID, PagamentoID, Evaso) VALUES (N'FAT', @p0, @p1, @p2, @p3, @p4, 0)", numero, data, cliID, agente, pagamento)
        Return CInt(Db.Query("SELECT MAX(ID) FROM Fatture").Rows(0)(0))
    End Function

    Private Sub InvoiceLine(fatID As Integer, modID As String, misID As String, gruppo As String, q As Single, prezzo As Decimal, sconto As Decimal)
        ' As for order lines, Importo is quantity times price, and the discount is stored
        ' separately.
        Db.Exec("INSERT INTO FattureDetail (FatturaID, ModID, MisID, ColID, Gruppo, Quantita, Prezzo, Importo, Sconto, Provvigione, CodControl) " &
                "VALUES (@p0, @p1, @p2, N'NAT', @p3, @p4, @p5, @p6, @p7, 0, @p8)", fatID, modID, misID, gruppo, q, prezzo, q * prezzo, sconto, Art)
    End Sub

    ' The sales archive over two years: two customers, the crib K100, the shepherd F200 and the set
    ' SET1 (two cribs and a shepherd, whose size 40 is the shepherd's 12); the German customer's
    ' shepherds are in francs (1.1 to the euro), one of his lines is 5.00 short of price times
    ' quantity, and one has no size, the slip the analyses report and skip.
    Private Sub SeedArchive()
        ' The postcodes feed the postcode filter: "39" matches only customer 1.
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Cap, Nazione, Status) VALUES (@p0, @p1, @p2, 0)", "Holzwerk Alpin", "39100", "ITALIA")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Cap, Nazione, Status) VALUES (@p0, @p1, @p2, 0)", "Tischlerei Berg", "80331", "DEUTSCHLAND")
        ' Price list CHF has exchange rate 1.1, so a franc amount of 132 counts as 120 euro and 22
        ' as 20.
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Cambio) VALUES (@p0, @p1, @p2)", "BASE", "EUR", 1D)
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Cambio) VALUES (@p0, @p1, @p2)", "CHF", "CHF", 1.1D)
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra) VALUES (@p0, @p1, @p2, @p2, @p2, @p2)", "KRIPPE", "Presepi", "Krippen")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra) VALUES (@p0, @p1, @p2, @p2, @p2, @p2)", "FIGUR", "Figure", "Figuren")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p2)", "NAT", "Naturale", "Natur")
        ' The Tipo value "310 articolo raggr.proprio" marks SET1 as a set whose components the
        ' analyses can split; K100 and F200 carry the value of single articles.
        For Each m As String() In {New String() {"K100", "KRIPPE", "Krippe", "100 articolo prop"}, New String() {"F200", "FIGUR", "Hirte", "100 articolo prop"},
                                   New String() {"SET1", "KRIPPE", "Krippenset", "310 articolo raggr.proprio"}}
            Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng, Tipo) VALUES (@p0, @p1, @p2, @p2, @p2, @p3)", m(0), m(1), m(2), m(3))
        Next
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (N'K100', N'40', N'NAT', N'40 cm', @p0)", Art)
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (N'F200', N'12', N'NAT', N'12 cm', @p0)", Art)
        ' SET1 holds two K100 and one F200; the MisCompo "40=12" maps the set's size 40 to the
        ' shepherd's size 12.
        Db.Exec("INSERT INTO TabArtComponenti (ModID, CompoID, QCompo) VALUES (N'SET1', N'K100', 2)")
        Db.Exec("INSERT INTO TabArtComponenti (ModID, CompoID, QCompo, MisCompo) VALUES (N'SET1', N'F200', 1, N'40=12')")

        ' This year's five archive lines, whose IDs follow the insert order 1 to 5: crib 2 for
        ' 100, set 1 for 120, shepherds 6 for 132 CHF, one shepherd without size for 22 CHF, and a
        ' crib for 45 where 1 × 50 would be 50.
        ArchiveLine(New Date(Year, 3, 2), 1, 1, "K100", "40", 2, 50D, 100D, "KRIPPE", "BASE", Art)
        ArchiveLine(New Date(Year, 3, 2), 1, 1, "SET1", "40", 1, 120D, 120D, "KRIPPE", "BASE", Set1)
        ArchiveLine(New Date(Year, 4, 9), 2, 2, "F200", "12", 6, 22D, 132D, "FIGUR", "CHF", Art)
        ' A Nothing size leaves MisID and DescMis NULL; this is the line ID 4 the export and the
        ' analyses report.
        ArchiveLine(New Date(Year, 4, 9), 2, 2, "F200", Nothing, 1, 22D, 22D, "FIGUR", "CHF", Art)
        ArchiveLine(New Date(Year, 5, 20), 3, 2, "K100", "40", 1, 50D, 45D, "KRIPPE", "BASE", Art)
        ' Last year's two lines, 200 each: four cribs for customer 1 and ten shepherds for
        ' customer 2.
        ArchiveLine(New Date(Year - 1, 6, 1), 7, 1, "K100", "40", 4, 50D, 200D, "KRIPPE", "BASE", Art)
        ArchiveLine(New Date(Year - 1, 6, 1), 8, 2, "F200", "12", 10, 20D, 200D, "FIGUR", "BASE", Art)
        ClearMessages()
    End Sub

    Private Sub ArchiveLine(data As Date, numDoc As Integer, cliID As Integer, modID As String, misID As String, q As Single, prezzo As Decimal, importo As Decimal, gruppo As String, tabID As String, cod As String)
        ' The one date fills both DataOperaz and DataDoc. DescMod follows the model, DescMis is
        ' the size with " cm" (NULL without a size), and every line has cause PRETRASP and
        ' discount 0.
        Db.Exec("INSERT INTO Archivio (DataOperaz, DataDoc, NumDoc, CliID, ModID, MisID, ColID, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, CodControl, Gruppo, TabID, CauPartiID, Sconto) " &
                "VALUES (@p0, @p0, @p1, @p2, @p3, @p4, N'NAT', @p5, @p6, N'Natur', @p7, @p8, @p9, @p10, @p11, @p12, N'PRETRASP', 0)",
                data, numDoc, cliID, modID, misID, If(modID = "K100", "Krippe", If(modID = "F200", "Hirte", "Krippenset")),
                If(misID Is Nothing, Nothing, misID & " cm"), q, prezzo, importo, cod, gruppo, tabID)
    End Sub

#End Region

#Region " Windows "

    ' The statistics window as the order window (ordini) or the invoice window opens it, loaded for
    ' this year.
    Private Shared Function OpenLoaded(ordini As Boolean) As Form
        ' Setting StatOrdini or StatFatture before Show opens the window as the order or the
        ' invoice window does, with its document type already chosen.
        Dim f As Form = Ui.Run(Function()
                                   Dim s As New Stat.StatDocForm()
                                   If ordini Then s.StatOrdini = True Else s.StatFatture = True
                                   s.Show()
                                   Return CType(s, Form)
                               End Function)
        Ui.Run(Sub()
                   ' The period covers this whole year, so the seeded order of last year stays
                   ' out.
                   Find(Of DateTimePicker)(f, "DateTimeDa").Value = New Date(Year, 1, 1)
                   Find(Of DateTimePicker)(f, "DateTimeA").Value = New Date(Year, 12, 31)
               End Sub)
        ' Confirming the period loads the lines; the tests read them only after this click
        ' returns.
        Click(f, "butSelPeriodoOk")
        Return f
    End Function

    ''' <summary>
    ''' Tab indexes as the tests use them: 0 the general analysis, 1 customers, 2 articles, 3 the
    ''' inconsistent lines.
    ''' </summary>
    Private Shared Function OpenArchive(Optional tab As Integer = 0) As Form
        Dim f As Form = Ui.Run(Function()
                                   Dim a As New Stat.ArchivioForm()
                                   a.Show()
                                   Return CType(a, Form)
                               End Function)
        Ui.Run(Sub() Find(Of TabControl)(f, "TabControl1").SelectedIndex = tab)
        Return f
    End Function

    Private Shared Sub Close(f As Form)
        ' The dialog handler is cleared first, so dialogs opened while closing and in later tests
        ' are not answered by this test's handler.
        Ui.OnDialog = Nothing
        Ui.Run(Sub()
                   ' OpenForms is copied with ToList because closing a form removes it from the
                   ' collection during the loop; every other window of the Stat namespace and
                   ' every print preview is closed.
                   For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                       If o IsNot f AndAlso (o.GetType().Namespace = "Stat" OrElse TypeOf o Is PrintPreviewDialog) Then o.Close()
                   Next
                   ' The form may already be disposed if closing another window closed it too.
                   If Not f.IsDisposed Then f.Close()
               End Sub)
    End Sub

#End Region

#Region " Order and invoice statistics "

    <Fact>
    Public Sub StatisticsWindowOpensAndLoads()
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome, Provvigione1) VALUES (@p0, @p1, @p2)", "MR", "Rossi", 8)
        ClearMessages()

        ' Opened through the program's entry-form table, the way the start program creates it.
        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            Dim agent As DataRow = Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").TabAgenti.FindByID("MR"))
            Assert.NotNull(agent)
            Assert.Equal(8D, CDec(agent("Provvigione1")))
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            ' The archive menu stays hidden because this installation lacks the enterprise
            ' package.
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuArchivio").Visible))
            Assert.Empty(Ui.Messages)
        Finally
            Close(f)
        End Try
    End Sub

    ' A print-width setting one number short names its own key; "Ende" gives the choice back.
    <Fact>
    Public Sub ChoosingOrderedOrInvoicedLinesSetsUpTheWindow()
        ' Nine numbers are given where the order statistics expects ten, so choosing orders
        ' reports the key by name.
        Dim restore As Action = Setting("StatOrdProductFieldWidth", "12,10,8,8,30,8,8,6,10")
        ClearMessages()
        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuOrdini").PerformClick())
            ' The message is raised by the MenuOrdini click, so it is the only entry after
            ' ClearMessages.
            Assert.Equal("Error in Config item 'StatOrdProductFieldWidth': expected 10 numbers", Messages())
            Assert.True(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuFatture").Enabled))
            ' With orders the column label reads "geliefert"; after ending and choosing invoices
            ' it reads "Provvision".
            Assert.Equal("geliefert", Text(f, "labInfoTotProvvQE"))

            ' Toolbar button 3 ends the query, which enables the menus again so the other document
            ' type can be chosen.
            ToolBarClick(f, 3)
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuFatture").PerformClick())
            Assert.Equal("Provvision", Text(f, "labInfoTotProvvQE"))
            ' The chosen type is kept in the private member TipoDocumento.
            Assert.Equal("Fatture", Member(Of String)(f, "TipoDocumento"))
        Finally
            restore()
            Close(f)
        End Try
    End Sub

    ' Orders as the order window opens the statistics, in the sportswear category with the
    ' purchase prices of list EK.
    <Fact>
    Public Sub OrderLinesLoadWithCommissionAndPurchasePrice()
        SeedDocuments()
        ' Price list EK is marked RealeCalcolo, and its prices (30 for the crib, 12 for the
        ' shepherd) become the purchase prices.
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Cambio, RealeCalcolo) VALUES (N'EK', N'EUR', 1, 1)")
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'EK', N'K100', N'40', N'NAT', 30)")
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'EK', N'F200', N'12', N'NAT', 12)")
        ' The category sportswear together with ImpDefListino EK is the setup under which purchase
        ' prices are looked up.
        Dim restore As Action = Setting("Category", "sportswear")
        Dim restore2 As Action = Setting("ImpDefListino", "EK")
        ConfirmDialogs()
        Dim f As Form = OpenLoaded(True)
        Try
            Dim lines As DataTable = Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").SelOrdFornitori)
            ' Five lines are this year's; the order of last year falls outside the period.
            ' Commission is 8 % of the gross amount on MR's lines: 100 gives 8, the discounted 60
            ' still gives 4.8, and 20 gives 1.6; customer 2's two lines get 0.
            Assert.Equal(5, lines.Rows.Count)
            Assert.EndsWith("(5 Einträge)", Ui.Run(Function() Member(Of DataGrid)(f, "DataGridOrdiniDetail").CaptionText))
            ' Agent MR earns 8 % on the lines of his orders; the other customer's lines earn nothing.
            Assert.Equal({8D, 4.8D, 0D, 0D, 1.6D}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CDec(If(r("Provvigione") Is DBNull.Value, 0D, r("Provvigione")))).ToArray())
            ' Purchase prices come from EK, and the purchase amount is quantity times purchase
            ' price: 2 × 30 = 60.
            Assert.Equal({30D, 12D}, lines.Rows.Cast(Of DataRow)().Take(2).Select(Function(r) CDec(r("PrezzoAcq"))).ToArray())
            Assert.Equal(60D, CDec(lines.Rows(0)("ImportoAcq")))
            ' The line without discount is listed, reported, and given no lookups.
            Assert.Equal(DBNull.Value, lines.Rows(3)("PrezzoAcq"))
            Assert.Contains("F200 Hirte Natur - Kunde Nr. 2", Messages())
            Assert.Contains("Zeilen wurden ignoriert", Messages())

            ' The lines of an agent's order that have no commission at all get his rate as well.
            Dim ord As Integer = NewOrder(1, New Date(Year, 6, 3), "MR")
            OrderLine(ord, "K100", "40", "KRIPPE", 3, 50D, 0D, 0)
            OrderLine(ord, "F200", "12", "FIGUR", 2, 20D, 0D, 0)
            ' OrderLine always writes commission 0, so the new lines are set to NULL afterwards to
            ' reach the case of an agent's order lines without any commission.
            Db.Exec("UPDATE OrdiniDetail SET Provvigione = NULL WHERE OrdineID = @p0", ord)
            ' Ending and confirming again reloads the same period, so the new lines come after the
            ' first five.
            Click(f, "butEndQuery")
            Click(f, "butSelPeriodoOk")
            ' 3 × 50 = 150 at 8 % is 12, and 2 × 20 = 40 at 8 % is 3.2.
            Assert.Equal({12D, 3.2D}, lines.Rows.Cast(Of DataRow)().Skip(5).Select(Function(r) CDec(r("Provvigione"))).ToArray())
            ' The report prints; like the totals on screen, its totals leave out the ignored line
            ' without purchase amount.
            Dim since As Date = Date.Now
            ToolBarClick(f, 2)
            ' Without the ignored line (4 shepherds for 80): quantity 2+3+1+1+3+2 = 12, amount
            ' 100+60+50+20+150+40 = 420, purchase 60+36+30+12+90+24 = 252.
            Assert.Matches("Summe\s+12\s+420\.00\s+252\.00", PrintedPdf(since, "EK-Betrag"))
        Finally
            restore()
            restore2()
            Close(f)
        End Try
    End Sub

    ' Invoices as the invoice window opens the statistics, with their payment conditions.
    <Fact>
    Public Sub InvoiceLinesLoadWithPaymentConditions()
        SeedDocuments()
        Dim f As Form = OpenLoaded(False)
        Try
            Dim ds As Stat.dsStat = Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1"))
            ' Three invoice lines: invoice 1's crib and shepherds and invoice 2's crib.
            Assert.Equal(3, ds.SelStatFatture.Rows.Count)
            ' An "all payments" entry ALLPAG comes first, then the payment terms of the table.
            Assert.Equal({"ALLPAG", "30GG", "BAR"}, ds.TabPagamenti.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ID"))).ToArray())
            ' Only invoice 1 has an agent: 8 on 100 plus 4.8 on 60 makes 12.80.
            Assert.Equal("12.80", Text(f, "labTotProvvQEvaso"))
            Assert.Empty(Ui.Messages)

            ' Choosing BAR keeps invoice 2 alone, customer 2's crib for 50, with no commission.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboPagamenti").SelectedValue = "BAR")
            Assert.Equal({"Tischlerei Berg"}, Rows(Member(Of DataView)(f, "DataViewFattureDetail"), "RagioneSoc"))
            Assert.Equal("50.00", Text(f, "labTotImporto"))
            Assert.Equal("0.00", Text(f, "labTotProvvQEvaso"))
        Finally
            Close(f)
        End Try
    End Sub

    ' Fatture's statistics menu (hidden without the licence level; the test begins behind the check)
    ' loads and prints a year whose invoices of both customers have no agent ("-"): their commission
    ' is 0, the agent's invoice keeps its own.
    <Fact>
    Public Sub InvoicesWithoutAgentLoadAndPrintFromTheInvoiceWindow()
        SeedDocuments()
        ' The invoices without an agent get "-" as agent.
        Db.Exec("UPDATE Fatture SET AgenteID = N'-' WHERE AgenteID IS NULL")
        ' Invoice 3: two shepherds for 40 for customer 1, also without an agent.
        InvoiceLine(NewInvoice(3, 1, New Date(Year, 5, 2), "-", "BAR"), "F200", "12", "FIGUR", 2, 20D, 0D)
        ConfirmDialogs()
        ' The invoice window is opened from the entry-form table, and its own statistics menu
        ' opens the statistics window.
        Dim fat As Fatture.FattureForm = CType(Ui.OpenEntryForm("Fatture.FattureForm"), Fatture.FattureForm)
        ClearMessages()
        Try
            Ui.Run(Sub() fat.MenuStatFatture.PerformClick())
            ' The statistics window opened by the menu is not returned to the caller, so it is
            ' looked up among the open forms.
            Dim f As Form = Ui.Run(Function() Application.OpenForms.OfType(Of Stat.StatDocForm)().First())
            Ui.Run(Sub()
                       Find(Of DateTimePicker)(f, "DateTimeDa").Value = New Date(Year, 1, 1)
                       Find(Of DateTimePicker)(f, "DateTimeA").Value = New Date(Year, 12, 31)
                   End Sub)
            Click(f, "butSelPeriodoOk")
            Dim view As DataView = Member(Of DataView)(f, "DataViewFattureDetail")
            ' MR's invoice keeps 8 and 4.8 (8 % of 100 and of 60); the two lines with agent "-"
            ' get 0.
            Assert.Equal({"MR 8", "MR 4.8", "- 0", "- 0"}, Ui.Run(Function() view.Cast(Of DataRowView)().Select(Function(r) r("AgenteID") & " " & CDec(r("Provvigione")).ToString("0.##", Globalization.CultureInfo.InvariantCulture)).ToArray()))
            Assert.Equal("12.80", Text(f, "labTotProvvQEvaso"))
            Assert.Empty(Ui.Messages)
            Dim since As Date = Date.Now
            ToolBarClick(f, 2)
            Dim pdf As String = PrintedPdf(since, "Auswertung Fakturierungen")
            ' The report rows with "-" agent show quantity, amount and zero commission: customer
            ' 2's crib for 50 and customer 1's two shepherds for 40.
            Assert.Matches("Tischlerei Berg\s+1\s+50\.00\s+0\.00", pdf)
            Assert.Matches("Holzwerk Alpin\s+2\s+40\.00\s+0\.00", pdf)

            ' A line without commission is reported as ignored, and the report prints its totals
            ' without it.
            Db.Exec("UPDATE FattureDetail SET Provvigione = NULL WHERE ModID = N'F200' AND FatturaID = (SELECT MIN(ID) FROM Fatture)")
            ' Before this click, invoice 1's shepherd line is given a NULL commission; ending and
            ' confirming again reloads so the window sees the change.
            Click(f, "butEndQuery")
            Click(f, "butSelPeriodoOk")
            Threading.Thread.Sleep(1000) ' so that the first report's file is too old to be taken
            since = Date.Now
            ToolBarClick(f, 2)
            pdf = PrintedPdf(since, "Auswertung Fakturierungen")
            ' Customer 1's row of MR now holds only the crib: quantity 2, amount 100, commission
            ' 8.
            Assert.Matches("Holzwerk Alpin\s+2\s+100\.00\s+8\.00", pdf)
            ' The totals leave out the ignored shepherd line (3 for 60): quantity 2+1+2 = 5,
            ' amount 100+50+40 = 190, commission 8.
            Assert.Matches("Summe\s+5\s+190\.00\s+8\.00", pdf)
        Finally
            ' Closing the invoice window also closes the statistics window, since Close closes
            ' every form of the Stat namespace.
            Close(fat)
        End Try
    End Sub

    ' Each filter narrows the lines, and the totals follow the lines shown.
    <Fact>
    Public Sub FiltersNarrowTheLinesAndTheirTotals()
        SeedDocuments()
        Dim f As Form = OpenLoaded(True)
        Try
            Dim view As DataView = Member(Of DataView)(f, "DataViewOrdiniDetail")
            ' Customer 1's lines: crib 2, shepherds 3 and 1. Totals: quantity 6, amount 100+60+20
            ' = 180, discounted 100+54+20 = 174, and delivered quantity 2 from the crib.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboCliente").SelectedValue = 1)
            Assert.Equal({"K100", "F200", "F200"}, Rows(view, "ModID"))
            Assert.Equal({"6.00", "180.00", "174.00", "2"}, {Text(f, "labTotQuantita"), Text(f, "labTotImporto"), Text(f, "labTotImportoSco"), Text(f, "labTotProvvQEvaso")})

            ' The model text and "to be delivered" add to the customer filter: both shepherd lines
            ' have QEvaso 0, so 60+20 = 80 remains.
            Ui.Run(Sub() Find(Of TextBox)(f, "txbModID").Text = "F2")
            Ui.Run(Sub() Find(Of RadioButton)(f, "RadioDaEvadere").Checked = True)
            Assert.Equal({"F200", "F200"}, Rows(view, "ModID"))
            Assert.Equal("80.00", Text(f, "labTotImporto"))

            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboCliente").SelectedIndex = 0)
            ' With all customers again and nation DEUTSCHLAND, the model and delivery filters
            ' still hold, so only customer 2's four shepherds remain.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboNazioneCli").SelectedItem = "DEUTSCHLAND")
            Assert.Equal({"4"}, Rows(view, "Quantita"))
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboNazioneCli").SelectedIndex = 0)
            ' With agent MR in place of the nation, customer 1's shepherds 3 and 1 are shown.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboAgente").SelectedItem = "MR")
            Assert.Equal({"3", "1"}, Rows(view, "Quantita"))
        Finally
            Close(f)
        End Try
    End Sub

    ' Listing all customers per customer keeps each customer's lines together.
    <Fact>
    Public Sub ListingPerCustomerSortsByCustomer()
        SeedDocuments()
        Dim f As Form = OpenLoaded(True)
        Try
            Dim view As DataView = Member(Of DataView)(f, "DataViewOrdiniDetail")
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboCliente").SelectedIndex = 0)
            ' Unchecked, the lines keep their load order (customer 1, 1, 2, 2, 1); checked,
            ' customer 1's three lines come together before customer 2's.
            Ui.Run(Sub() Find(Of CheckBox)(f, "CheckPerCliente").Checked = False)
            Assert.Equal({"1", "1", "2", "2", "1"}, Rows(view, "CliID"))
            Ui.Run(Sub() Find(Of CheckBox)(f, "CheckPerCliente").Checked = True)
            Assert.Equal({"1", "1", "1", "2", "2"}, Rows(view, "CliID"))
        Finally
            Close(f)
        End Try
    End Sub

    ' The German window's grids show the German descriptions and finishes of the lines.
    <Fact>
    Public Sub GridsShowTheDescriptionsOfTheWindowsLanguage()
        SeedDocuments()
        Dim f As Form = OpenLoaded(True)
        Try
            ' Description and finish (columns 5 and 7) of each line as the grid shows them.
            Dim shown As Func(Of DataGrid, String()) = Function(g) Ui.Run(Function() Enumerable.Range(0, CType(g.DataSource, DataView).Count).Select(Function(i) CStr(g(i, 5)) & " " & CStr(g(i, 7))).ToArray())
            ' Columns 5 and 7 of the grid are description and finish; the German window shows the
            ' German texts of model and colour.
            Assert.Equal({"Krippe Natur", "Hirte Natur", "Krippe Natur", "Hirte Natur", "Hirte Natur"}, shown(Member(Of DataGrid)(f, "DataGridOrdiniDetail")))
            ' Ending the order query re-enables the menu, so the invoices can be loaded in the
            ' same window for the second check.
            ToolBarClick(f, 3)
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuFatture").PerformClick())
            Click(f, "butSelPeriodoOk")
            Assert.Equal({"Krippe Natur", "Hirte Natur", "Krippe Natur"}, shown(Member(Of DataGrid)(f, "DataGridFattureDetail")))
        Finally
            Close(f)
        End Try
    End Sub

    ' The report goes to the PDF printer and to the preview.
    <Fact>
    Public Sub ReportPrintsToThePdfPrinterAndPreviews()
        SeedDocuments()
        ConfirmDialogs()
        Dim f As Form = OpenLoaded(True)
        Try
            ' Limiting the list to customer 1 makes the report print only that customer, with
            ' quantity 6 and amount 180.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboCliente").SelectedValue = 1)
            Dim since As Date = Date.Now
            ToolBarClick(f, 2)
            Dim pdf As String = PrintedPdf(since, "Auswertung Bestellungen")
            Assert.Contains("Holzwerk Alpin", pdf)
            ' An article is printed as model/size/colour, and each order heads its lines with its
            ' number.
            Assert.Contains("K100/40/NAT", pdf)
            Assert.Contains("Bestellung: 1 - ", pdf)
            Assert.Matches("Summe\s+6\s+180\.00", pdf)
            Assert.DoesNotContain("Tischlerei Berg", pdf)

            Dim pages As Integer = 0
            ' The handler counts the pages the preview renders; it is added outside Ui.Run, which
            ' adding an event handler allows.
            AddHandler Member(Of Drawing.Printing.PrintDocument)(f, "PrintDoc").PrintPage, Sub(o, e) pages += 1
            ToolBarClick(f, 1)
            ' Button 1 opens the preview; WaitFor waits until the dialog is open and at least one
            ' page has been drawn.
            Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().Any() AndAlso pages > 0))
        Finally
            Close(f)
        End Try
    End Sub

    ' Landscape and margins from the page setup, a font from the font dialog; a font above
    ' 13 points is refused.
    <Fact>
    Public Sub PageAndFontSetupChangeTheReport()
        SeedDocuments()
        Dim size As String = "16"
        ' Dialogs are told apart by title: the page setup gets landscape and a left margin of 20,
        ' and any other dialog is the font dialog, whose size list is recognised by containing the
        ' entry "72". The size is read when the dialog opens, so changing the variable changes the
        ' next pick.
        Ui.OnDialog = Sub(d)
                          If d.Text = "Page Setup" Then
                              CType(d.Controls.Find("radio_landscape", True)(0), RadioButton).Checked = True
                              d.Controls.Find("textbox_left", True)(0).Text = "20"
                          Else
                              Dim sizes As ListBox = d.Controls.OfType(Of ListBox)().First(Function(l) l.Items.Cast(Of Object)().Any(Function(i) CStr(i) = "72"))
                              sizes.SelectedItem = sizes.Items.Cast(Of Object)().First(Function(i) CStr(i) = size)
                          End If
                          d.AcceptButton.PerformClick()
                      End Sub
        Dim f As Form = OpenLoaded(True)
        Try
            Click(f, "butPageSetup")
            Dim page As Drawing.Printing.PageSettings = Member(Of Drawing.Printing.PrintDocument)(f, "PrintDoc").DefaultPageSettings
            Assert.True(page.Landscape)
            ' The range 78 to 79 holds 20 mm expressed in the hundredths of an inch PageSettings
            ' uses (20 / 25.4 × 100 = 78.74).
            Assert.InRange(page.Margins.Left, 78, 79)

            Click(f, "butFontSetup")
            ' The size 16 is above 13 points, so the font stays at its 8 points; the second choice
            ' of 10 is taken.
            Assert.Equal(8.0F, Member(Of Drawing.Font)(f, "FontStd").Size)
            size = "10"
            Click(f, "butFontSetup")
            Assert.Equal(10.0F, Member(Of Drawing.Font)(f, "FontStd").Size)
        Finally
            Close(f)
        End Try
    End Sub

    ' The layout options become the defaults of the next window.
    <Fact>
    Public Sub LayoutOptionsAreSavedAsDefaults()
        SeedDocuments()
        Dim keys() As String = {"StatOrdFattNbrOfCopies", "StatOrdFattPerCliente", "StatOrdFattSoloImporti", "StatOrdFattSoloRighe", "StatOrdFattRigheImporti"}
        ' The five layout keys are saved so the Finally block can write them back, since
        ' butStandard changes them for every later window.
        Dim old() As String = keys.Select(Function(k) Config.Config.ReadCfg(k)).ToArray()
        Dim f As Form = OpenLoaded(True)
        Dim g As Form = Nothing
        Try
            Ui.Run(Sub()
                       Find(Of NumericUpDown)(f, "NumericNbrOfCopies").Value = 2
                       Find(Of CheckBox)(f, "CheckPerCliente").Checked = True
                       Find(Of RadioButton)(f, "RadioSoloRighe").Checked = True
                   End Sub)
            Click(f, "butStandard")
            Assert.EndsWith("Layout Optionen erfolgreich gespeichert!", Messages())
            ' Copies 2, per customer on, amounts only off, lines only on, lines with amounts off:
            ' the radio buttons are stored as separate 0/1 keys.
            Assert.Equal({"2", "1", "0", "1", "0"}, keys.Select(Function(k) Config.Config.ReadCfg(k)).ToArray())

            g = OpenLoaded(False)
            ' A window opened afterwards, even for invoices, starts from the saved defaults.
            Assert.Equal(2D, Ui.Run(Function() Find(Of NumericUpDown)(g, "NumericNbrOfCopies").Value))
            Assert.True(Ui.Run(Function() Find(Of CheckBox)(g, "CheckPerCliente").Checked))
            Assert.True(Ui.Run(Function() Find(Of RadioButton)(g, "RadioSoloRighe").Checked))
        Finally
            For i As Integer = 0 To keys.Length - 1
                Config.Config.WriteCfg(keys(i), old(i))
            Next
            If g IsNot Nothing Then Close(g)
            Close(f)
        End Try
    End Sub

    ' The Pwd button shows the Excel export (the archive only for the enterprise
    ' package, which this installation has not) and hides them again.
    <Fact>
    Public Sub PwdButtonShowsTheExportMenu()
        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            ' The first press shows the export menu; the archive menu stays hidden without the
            ' enterprise package; the second press hides the export menu again.
            ToolBarClick(f, 0)
            Assert.True(Ui.Run(Function() Member(Of MenuItem)(f, "MenuExcelexport").Visible))
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuArchivio").Visible))
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuExcelexport").PerformClick())
            ' The export menu opens the export window, which is waited for as it may open after
            ' the click returns.
            Assert.True(Ui.WaitFor(Function() Application.OpenForms.OfType(Of Stat.StatArcForm)().Any()))
            ToolBarClick(f, 0)
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuExcelexport").Visible))
        Finally
            Close(f)
        End Try
    End Sub

    ' The password of the settings typed into the password box shows the Excel export (the archive
    ' only for the enterprise package, which this installation has not); a wrong text does not.
    <Fact>
    Public Sub TypedPasswordShowsTheExportMenu()
        ' One password is configured, Pwd1; only the full text in the password box shows the
        ' export menu, the prefix "Hirte" does not.
        Dim restore As Action = Setting("PwdNumber", "1")
        Dim restore2 As Action = Setting("Pwd1", "Hirte7")
        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            Ui.Run(Sub() Find(Of TextBox)(f, "txbPwd").Text = "Hirte")
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuExcelexport").Visible))
            Ui.Run(Sub() Find(Of TextBox)(f, "txbPwd").Text = "Hirte7")
            Assert.True(Ui.Run(Function() Member(Of MenuItem)(f, "MenuExcelexport").Visible))
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuArchivio").Visible))
        Finally
            restore2()
            restore()
            Close(f)
        End Try
    End Sub

    ' The settings open on their statistics page.
    <Fact>
    Public Sub SettingsOpenOnTheStatisticsPage()
        Dim page As String = ""
        ' The handler records which tab the settings dialog opened on and closes it, so the modal
        ' dialog does not block the click.
        Ui.OnDialog = Sub(d)
                          page = CType(d.Controls.Find("TabControl1", True)(0), TabControl).SelectedTab.Name
                          d.Close()
                      End Sub
        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuImpostazioni").PerformClick())
            Assert.Equal("TabStat", page)
        Finally
            Close(f)
        End Try
    End Sub

    ' "Ende" empties the lines and gives back the choice; "Zeitraum ändern" the period.
    <Fact>
    Public Sub EndingTheQueryClearsTheLines()
        SeedDocuments()
        Dim f As Form = OpenLoaded(True)
        Try
            ' Ending the query enables the period box and disables the selection options; button 3
            ' then empties the lines and the total labels and enables the document menus again.
            Click(f, "butEndQuery")
            Assert.True(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(f, "GroupSelOptions").Enabled))
            ToolBarClick(f, 3)
            Assert.Equal(0, Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").SelOrdFornitori.Rows.Count))
            Assert.Equal("", Text(f, "labTotImporto"))
            Assert.True(Ui.Run(Function() Member(Of MenuItem)(f, "MenuFatture").Enabled))
        Finally
            Close(f)
        End Try
    End Sub

#End Region

#Region " Archive analysis and export "

    <Fact>
    Public Sub ArchiveFormsOpenBehindTheCheck()
        ClearMessages()
        Dim arc As Form = OpenArchive()
        Dim xls As Form = Ui.Run(Function()
                                     Dim x As New Stat.StatArcForm()
                                     x.Show()
                                     Return CType(x, Form)
                                 End Function)
        Try
            Assert.Equal(Date.Now.Year, Ui.Run(Function() CInt(Find(Of ComboBox)(arc, "ComboAnnoGen").SelectedItem)))
            Assert.Equal("ENT", Text(xls, "labDittaKey"))
            ' The settings leave the sales archive off, so the export is locked with its notice.
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(xls, "GroupExcelExport").Enabled))
            ' The status label holds the notice of the locked export; only its presence is
            ' checked.
            Assert.NotEqual("", Text(xls, "labInfoStatus"))
            Assert.Empty(Ui.Messages)
        Finally
            Close(xls)
            Close(arc)
        End Try
    End Sub

    ' A year's lines, narrowed by customer, postcode and price list; amounts in euro.
    <Fact>
    Public Sub GeneralAnalysisFiltersTheYearWithTotalsInEuro()
        SeedArchive()
        ' Only the crib lines get a description with apostrophes, used by the description filter
        ' below.
        Db.Exec("UPDATE Archivio SET DescUnica = N'Krippe ''Alpin''' WHERE ModID = N'K100'")
        Dim f As Form = OpenArchive()
        Try
            Click(f, "butLoadDataGen")
            ' After loading, no line is shown until a customer is chosen.
            Assert.Equal("0", Text(f, "labTotRigheVisualGen"))
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboClientiGen").SelectedItem = " alle Kunden")
            ' All customers this year: 5 lines, 100+120+132/1.1+22/1.1+45 = 100+120+120+20+45 =
            ' 405 euro, quantity 2+1+6+1+1 = 11.
            Assert.Equal({"5", "405.00 €", "11"}, {Text(f, "labTotRigheVisualGen"), Text(f, "labTotImportiGen"), Text(f, "labTotQuantitaGen")})
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboListePrezziGen").SelectedItem = "CHF")
            ' The two franc lines, 132 and 22 CHF, are 120 + 20 = 140 euro.
            Assert.Equal({"2", "140.00 €"}, {Text(f, "labTotRigheVisualGen"), Text(f, "labTotImportiGen")})
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboListePrezziGen").SelectedIndex = 0)
            Ui.Run(Sub() Find(Of TextBox)(f, "txbCapGen").Text = "39")
            ' Postcode "39" keeps customer 1's crib and set: 100 + 120 = 220.
            Assert.Equal({"2", "220.00 €"}, {Text(f, "labTotRigheVisualGen"), Text(f, "labTotImportiGen")})
            ' An apostrophe in the description filter is text; the end date keeps out the next day.
            Ui.Run(Sub() Find(Of TextBox)(f, "txbDescUnicaGen").Text = "'Alp")
            ' The filter "'Alp" matches the description "Krippe 'Alpin'" of customer 1's crib
            ' alone, 100; the postcode filter still excludes customer 2's crib.
            Assert.Equal({"1", "100.00 €"}, {Text(f, "labTotRigheVisualGen"), Text(f, "labTotImportiGen")})
            Ui.Run(Sub()
                       Find(Of TextBox)(f, "txbDescUnicaGen").Text = ""
                       Find(Of TextBox)(f, "txbCapGen").Text = ""
                       ' With the end date 8 April, the lines of 9 April and 20 May drop out,
                       ' leaving the two lines of 2 March for 220.
                       Find(Of DateTimePicker)(f, "DateTimeAGen").Value = New Date(Year, 4, 8)
                   End Sub)
            Assert.Equal({"2", "220.00 €"}, {Text(f, "labTotRigheVisualGen"), Text(f, "labTotImportiGen")})
        Finally
            Close(f)
        End Try
    End Sub

    ' The ranking: this year's amounts rank the customers, last year's stand beside them;
    ' the line without size is reported and counted for nothing.
    <Fact>
    Public Sub CustomerRankingShowsThePreviousYear()
        SeedArchive()
        Dim f As Form = OpenArchive(1)
        Try
            Ui.Run(Sub() Find(Of RadioButton)(f, "RadioClientiSomme").Checked = True)
            ' Ranking by amount sums this year per customer and shows last year's amount beside
            ' it.
            Click(f, "butLoadDataClienti")
            Dim view As BindingSource = Member(Of BindingSource)(f, "SelArcClientiBindingSource")
            Assert.Equal({"Holzwerk Alpin", "Tischlerei Berg"}, Rows(view, "RagioneSoc"))
            Assert.Equal({"1", "2"}, Rows(view, "Rank"))
            ' Customer 1: 100 + 120 = 220; customer 2: 132 + 45 = 177, the franc line counted at
            ' its archived amount and the line without size left out.
            Assert.Equal({"220", "177"}, Rows(view, "Importo"))
            Assert.Equal({"200", "200"}, Rows(view, "ImportoA1"))
            ' Quantities: 2 + 1 = 3 for customer 1; 6 + 1 = 7 for customer 2, again without the
            ' line without size.
            Assert.Equal({"3", "7"}, Rows(view, "Quantita"))
            Assert.Contains("Kunde Nr. 2" & vbCrLf & "enthält einen Datenfehler und wurde übersprungen", Messages())
        Finally
            Close(f)
        End Try
    End Sub

    ' Per customer and article: the set is split into its components (the shepherd's size
    ' mapped), which carry the quantity; the set keeps the amount.
    <Fact>
    Public Sub CustomerDetailSplitsSetsIntoComponents()
        SeedArchive()
        ' The other customer's set GROSS holds the sets STALL and HOF, which both hold SET1.
        For Each m As String() In {New String() {"STALL", "K100", Nothing}, New String() {"HOF", "F200", "40=12"}}
            ' STALL holds SET1 and a crib; HOF holds SET1 and a shepherd with size map "40=12";
            ' GROSS holds STALL and HOF, so SET1 sits two levels deep twice.
            Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng, Tipo) VALUES (@p0, N'KRIPPE', @p0, @p0, @p0, N'310 articolo raggr.proprio')", m(0))
            Db.Exec("INSERT INTO TabArtComponenti (ModID, CompoID, QCompo) VALUES (@p0, N'SET1', 1)", m(0))
            Db.Exec("INSERT INTO TabArtComponenti (ModID, CompoID, QCompo, MisCompo) VALUES (@p0, @p1, 1, @p2)", m(0), m(1), m(2))
            Db.Exec("INSERT INTO TabArtComponenti (ModID, CompoID, QCompo) VALUES (N'GROSS', @p0, 1)", m(0))
        Next
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng, Tipo) VALUES (N'GROSS', N'KRIPPE', N'Gross', N'Gross', N'Gross', N'310 articolo raggr.proprio')")
        ' Customer 2 buys one GROSS for 300.
        ArchiveLine(New Date(Year, 6, 1), 9, 2, "GROSS", "40", 1, 300D, 300D, "KRIPPE", "BASE", Set1)
        Dim f As Form = OpenArchive(1)
        Try
            Ui.Run(Sub() Find(Of CheckBox)(f, "CheckModelliRaggrArtCli").Checked = True)
            Click(f, "butLoadDataClienti")
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboClientiClienti").SelectedItem = "Holzwerk Alpin")
            Dim view As BindingSource = Member(Of BindingSource)(f, "SelArcClientiBindingSource")
            ' Customer 1's set splits into two cribs and one shepherd of size 12, mapped from the
            ' set's size 40.
            Assert.Equal({"F200 12", "K100 40", "SET1 40"}, Ui.Run(Function() view.Cast(Of DataRowView)().Select(Function(r) r("ModID") & " " & r("MisID")).ToArray()))
            ' The crib totals 2 + 2 = 4 pieces for its 100, so its price is 100 / 4 = 25; the
            ' shepherd gets quantity 1 and no amount; the set keeps its 120 with quantity 0.
            Assert.Equal({"1", "4", "0"}, Rows(view, "Quantita"))
            Assert.Equal({"0", "100", "120"}, Rows(view, "Importo"))
            Assert.Equal({"0", "25", "0"}, Rows(view, "Prezzo"))
            ' Three rows, 100 + 120 = 220 euro, and 1 + 4 + 0 = 5 pieces.
            Assert.Equal({"3", "220.00 EUR", "5"}, {Text(f, "labTotRigheVisualCli"), Text(f, "labTotImportiCli"), Text(f, "labTotQuantitaCli")})
            ' Both sets of GROSS are split, SET1 in each of them.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboClientiClienti").SelectedItem = "Tischlerei Berg")
            Assert.Equal({"F200", "GROSS", "K100"}, Rows(view, "ModID"))
            ' Shepherds: 6 archived, plus 1 from HOF and 1 from each of the two SET1 gives 9.
            ' Cribs: 1 archived, plus 1 from STALL and 2 from each SET1 gives 6. GROSS keeps
            ' quantity 0.
            Assert.Equal({"9", "0", "6"}, Rows(view, "Quantita"))
            Assert.DoesNotContain("Sammelkodexe", Messages())
        Finally
            Close(f)
        End Try
    End Sub

    ' Two years of quantities with this year's change, sets split, finishes merged.
    <Fact>
    Public Sub ArticleQuantitiesPerYearWithChange()
        SeedArchive()
        Dim f As Form = OpenArchive(2)
        Try
            Ui.Run(Sub()
                       ' Two years and set splitting: this year the shepherds are 6 + 1 from the
                       ' set = 7 (the line without size left out), the cribs 2 + 2 + 1 = 5; last
                       ' year 10 and 4.
                       Find(Of NumericUpDown)(f, "NumericNumAnniArt").Value = 2
                       Find(Of CheckBox)(f, "CheckModelliRaggrArtArt").Checked = True
                   End Sub)
            Click(f, "butLoadDataArticoli")
            Dim view As BindingSource = Member(Of BindingSource)(f, "SelArcArticoliBindingSource")
            Assert.Equal({"F200", "K100"}, Rows(view, "ModID"))
            Assert.Equal({"1", "2"}, Rows(view, "Rank"))
            Assert.Equal({"7", "5"}, Rows(view, "QuantitaA0"))
            Assert.Equal({"10", "4"}, Rows(view, "QuantitaA1"))
            ' The change is this year over last, less one: 7 / 10 − 1 = −0.3 and 5 / 4 − 1 = 0.25,
            ' which the grid formats as "+25%".
            Assert.Equal({"-0.3", "0.25"}, Rows(view, "Percent1"))
            ' Finishes are merged into "*", so every colour of a model counts as one row.
            Assert.Equal({"*", "*"}, Rows(view, "ColID"))
            Assert.Equal("12", Text(f, "labTotQuantitaArt"))
            Dim grid As DataGridView = Find(Of DataGridView)(f, "DataGridViewArticoli")
            Assert.Equal("+25%", Ui.Run(Function() CStr(grid.Rows(1).Cells("Percent1DGVArtColumn").FormattedValue)))

            Ui.Run(Sub() Find(Of RadioButton)(f, "RadioArtSortModMisCol").Checked = True)
            Assert.Equal({"F200", "K100"}, Rows(view, "ModID"))
            Ui.Run(Sub() Find(Of RadioButton)(f, "RadioArtModColMis").Checked = True)
            ' This sort choice puts the colour first in the binding's sort text.
            Assert.Equal("ColID, ModID, MisID", Ui.Run(Function() view.Sort))
        Finally
            Close(f)
        End Try
    End Sub

    ' A period begins at midnight: documents of 1 January 00:00 count in each analysis.
    <Fact>
    Public Sub EachAnalysisCountsTheDocumentsOfNewYearsMidnight()
        SeedArchive()
        ' New Year's Day at midnight in both years: a crib 3 for 150 now, and two shepherds for 40
        ' last year.
        ArchiveLine(New Date(Year, 1, 1), 9, 1, "K100", "40", 3, 50D, 150D, "KRIPPE", "BASE", Art)
        ArchiveLine(New Date(Year - 1, 1, 1), 10, 2, "F200", "12", 2, 20D, 40D, "FIGUR", "BASE", Art)
        Dim f As Form = OpenArchive()
        Try
            Click(f, "butLoadDataGen")
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboClientiGen").SelectedItem = " alle Kunden")
            ' Six lines, and the 150 joins the earlier 405 to make 555.
            Assert.Equal({"6", "555.00 €"}, {Text(f, "labTotRigheVisualGen"), Text(f, "labTotImportiGen")})
            Ui.Run(Sub()
                       Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                       Find(Of RadioButton)(f, "RadioClientiSomme").Checked = True
                   End Sub)
            Click(f, "butLoadDataClienti")
            ' Customer 2's last year becomes 200 + 40 = 240.
            Assert.Equal({"200", "240"}, Rows(Member(Of BindingSource)(f, "SelArcClientiBindingSource"), "ImportoA1"))
            Ui.Run(Sub() Find(Of TabControl)(f, "TabControl1").SelectedIndex = 2)
            Click(f, "butLoadDataArticoli")
            ' Without set splitting this year is 6 cribs, 6 shepherds and 1 set, 13 in all.
            Assert.Equal("13", Text(f, "labTotQuantitaArt"))
        Finally
            Close(f)
        End Try
    End Sub

    ' Each analysis prints to the PDF printer (with the margins of the settings),
    ' then its tab is cleared.
    <Fact>
    Public Sub EachAnalysisPrintsAndClears()
        SeedArchive()
        ' The first margin of the setting, 20, gives the left margin 79 in hundredths of an inch.
        Dim restore As Action = Setting("DefDocMargini", "20;6;6;6")
        ConfirmDialogs()
        Dim f As Form = OpenArchive()
        Try
            Assert.Equal(79, Member(Of Drawing.Printing.PrintDocument)(f, "PrintDoc").DefaultPageSettings.Margins.Left)
            Click(f, "butLoadDataGen")
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboClientiGen").SelectedItem = " alle Kunden")
            Dim since As Date = Date.Now
            ' Each tab prints its own report, recognised by its heading; its cancel button then
            ' empties its table of the DataSet.
            Click(f, "butStampaGen")
            Dim pdf As String = PrintedPdf(since, "Allgemeine Auswertungen")
            Assert.Contains("Tischlerei Berg", pdf)
            Assert.Contains("405.00 €", pdf)
            Click(f, "butCancelGen")
            Assert.Equal(0, Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").SelArchivio.Rows.Count))

            Ui.Run(Sub() Find(Of TabControl)(f, "TabControl1").SelectedIndex = 1)
            Ui.Run(Sub() Find(Of RadioButton)(f, "RadioClientiSomme").Checked = True)
            Click(f, "butLoadDataClienti")
            since = Date.Now
            Click(f, "butStampaClienti")
            pdf = PrintedPdf(since, "Kunden Auswertungen")
            Assert.Matches("Holzwerk Alpin.*220\.00", pdf)
            Click(f, "butCancelClienti")
            Assert.Equal(0, Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").SelArcClienti.Rows.Count))

            Ui.Run(Sub() Find(Of TabControl)(f, "TabControl1").SelectedIndex = 2)
            Ui.Run(Sub() Find(Of NumericUpDown)(f, "NumericNumAnniArt").Value = 2)
            Click(f, "butLoadDataArticoli")
            since = Date.Now
            Click(f, "butStampaArticoli")
            pdf = PrintedPdf(since, "Artikel Auswertungen")
            ' Two years without splitting: cribs 2 + 1 = 3 this year against 4 last year, a change
            ' of −25%.
            Assert.Matches("K100.*-25%", pdf)
            Click(f, "butCancelArticoli")
            Assert.Equal(0, Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").SelArcArticoli.Rows.Count))
        Finally
            restore()
            Close(f)
        End Try
    End Sub

    ' Lines whose amount is not price times quantity less discount, and lines
    ' without quantity but with an amount, are found, repaired (or dropped) and saved.
    <Fact>
    Public Sub InconsistentLinesAreFoundRepairedAndSaved()
        SeedArchive()
        Db.Exec("UPDATE Archivio SET Sconto = 0.1, Importo = 100 WHERE ID = 1")
        Db.Exec("UPDATE Archivio SET Quantita = 0 WHERE ID = 7")
        Db.Exec("UPDATE Archivio SET Sconto = NULL WHERE ID = 6")
        Dim f As Form = OpenArchive(3)
        Try
            Click(f, "butIncongLoad")
            Dim arc As DataTable = Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").Archivio)
            Assert.Equal({1, 5, 7}, arc.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("ID"))).ToArray())
            Assert.Equal("3", Text(f, "labRowsCount"))

            Click(f, "butIncongRepair")
            Assert.Equal("205.00", Text(f, "labDiffImporti"))

            ' The answer Yes is queued for the confirmation the save asks before it writes.
            Ui.Answers.Enqueue(DialogResult.Yes)
            Click(f, "butArchivioSalva")
            Assert.Contains("erfolgreich gespeichert", Messages())
            Dim saved As DataTable = Db.Query("SELECT ID, Importo FROM Archivio WHERE ID IN (1, 5, 7) ORDER BY ID")
            Assert.Equal({"1:90", "5:50"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) r("ID") & ":" & CDec(r("Importo")).ToString("0")).ToArray())
            Click(f, "butIncongLoad")
            Assert.Equal("0", Text(f, "labRowsCount"))

            ' Large amounts are repaired to the cent, with and without discount.
            ArchiveLine(New Date(Year, 6, 1), 9, 1, "K100", "40", 7, 21428.59D, 150000D, "KRIPPE", "BASE", Art)
            ' 7 × 21428.59 = 150000.13 without discount; 3 × 55555.57 = 166666.71, less 10 % gives
            ' 150000.039, rounded to 150000.04.
            ArchiveLine(New Date(Year, 6, 1), 9, 1, "F200", "12", 3, 55555.57D, 150000D, "FIGUR", "BASE", Art)
            Db.Exec("UPDATE Archivio SET Sconto = 0.1 WHERE NumDoc = 9 AND ModID = N'F200'")
            Click(f, "butIncongLoad")
            Click(f, "butIncongRepair")
            Assert.Equal({150000.13D, 150000.04D}, arc.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("Importo"))).ToArray())
        Finally
            Close(f)
        End Try
    End Sub

    ' The year's archive rows go to the export file, francs also in euro; the line without
    ' size is listed first and exported after the user agrees.
    <Fact>
    Public Sub ExportWritesTheArchiveRowsToTheExcelFile()
        SeedArchive()
        ' Ticks make the folder name unique for this run; it is deleted in Finally.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "h6-stat-" & Date.Now.Ticks)
        Directory.CreateDirectory(folder)
        ' ArchActive 1 unlocks the export, which the settings otherwise keep locked.
        Dim restore As Action = Setting("ArchActive", "1")
        Dim f As Form = Ui.Run(Function()
                                   Dim x As New Stat.StatArcForm()
                                   x.Show()
                                   Return CType(x, Form)
                               End Function)
        Try
            Ui.Run(Sub()
                       Find(Of TextBox)(f, "txbExcelPath").Text = folder
                       Find(Of CheckBox)(f, "CheckOpenExcel").Checked = False
                   End Sub)
            ' The file name the window proposes is read back so the written file can be found.
            Dim name As String = Ui.Run(Function() Find(Of TextBox)(f, "txbExcelFileName").Text)
            ' An export of two years cancelled at the warnings leaves none of its rows to the next.
            Ui.Run(Sub() Find(Of DateTimePicker)(f, "DateTimeDa").Value = New Date(Year - 1, 1, 1))
            ' A period of two years is cancelled with No at the warnings; the assert shows the
            ' cancelled export left no rows for the next one to fail on.
            Ui.Answers.Enqueue(DialogResult.No)
            Click(f, "butGo")
            Assert.DoesNotContain("konnte nicht gestartet", Messages())
            Ui.Run(Sub() Find(Of DateTimePicker)(f, "DateTimeDa").Value = New Date(Year, 1, 1))
            ClearMessages()
            ' Yes agrees to export despite the reported line ID 4 without size.
            Ui.Answers.Enqueue(DialogResult.Yes)
            Click(f, "butGo")
            Assert.Contains("Fehler in der Zeile ID = 4", Messages())
            Assert.Contains("erfolgreich exportiert", Messages())

            Dim lines() As String = File.ReadAllLines(Path.Combine(folder, name & ".xls"))
            ' One header line and this year's five archive lines.
            Assert.Equal(6, lines.Length)
            Assert.StartsWith("Dokument" & vbTab & "Operationsdatum", lines(0))
            Dim chf() As String = lines(3).Split(ControlChars.Tab)
            ' Row 3 is the franc line: customer 2, the shepherds, quantity 6 and list CHF; its
            ' amount is 132 and 120 in euro (132 / 1.1).
            Assert.Equal({"Tischlerei Berg", "F200", "6", "CHF"}, {chf(5), chf(6), chf(9), chf(12)})
            Assert.Equal({132D, 120D}, {Decimal.Parse(chf(11), Globalization.CultureInfo.InvariantCulture), Decimal.Parse(chf(14), Globalization.CultureInfo.InvariantCulture)})
        Finally
            restore()
            Directory.Delete(folder, True)
            Close(f)
        End Try
    End Sub

#End Region

End Class
