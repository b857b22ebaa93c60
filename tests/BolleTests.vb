' Bolle, the delivery notes: each job of the window as the start opens it (Bolle.BolleForm) and of
' its print window (Bolle.BolleStampa), on notes made for the try; then the rules the jobs rest on.
Imports System.Drawing
Imports System.IO

''' <summary>
''' Drives the delivery-note window and its print window through their menus, toolbar and dialogs,
''' and checks what they show, save and print. xUnit builds the class anew for each test: the
''' constructor seeds a fresh TestDb, and Dispose closes the open Bolle forms and restores each
''' setting changed through Setting. Form work runs through Ui.Run; modal dialogs are answered by
''' Ui.OnDialog or by results queued in Ui.Answers, and shown messages gather in Ui.Messages, which
''' Messages reads and empties. Open must run before any helper that uses F, and a dialog handler
''' must be set before the click that raises its dialog.
''' </summary>
Public Class BolleTests
    Implements IDisposable

    ''' <summary>
    ''' One database per test instance, named after the class; every row the tests insert or query
    ''' goes through it.
    ''' </summary>
    Private ReadOnly Db As New TestDb(NameOf(BolleTests))
    ''' <summary>
    ''' Undo actions recorded by Setting, one per call, run by Dispose when the test ends.
    ''' </summary>
    Private ReadOnly Restore As New List(Of Action)
    ''' <summary>
    ''' The delivery-note window of the running test, set by Open; it is Nothing until then, so
    ''' helpers that reach into it need Open first.
    ''' </summary>
    Private F As Bolle.BolleForm

    ''' <summary>
    ''' Stored as CodControl of the two KR100 articles in ArtDetail, of the KR100 order lines, and
    ''' of the note lines Note writes for a line that has a size.
    ''' </summary>
    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    ''' <summary>
    ''' Stored as CodControl of LA01, and chosen by Note for any line whose size is "-".
    ''' </summary>
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour

    ' A price list, two groups, a shepherd in two sizes, a lantern; two customers; the cash customer.
    Public Sub New()
        ' Ui is shared across tests, so a handler or queued answer left by a previous test is
        ' dropped before anything opens.
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        ' Empties the message list so this test's assertions see only the messages it caused; the
        ' returned text is discarded.
        Messages()
        ' Saving does not print by default here; the tests that expect a print after saving set
        ' this key to "0" again, and Dispose restores both in reverse.
        Setting("BolNoPrtAfterSave", "1")
        ' Price list BASE, the list each customer below points to; the article prices are keyed to
        ' it in Prezzi.
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        ' Each array is the ID, the group name and the product name of an article group shown for
        ' sales.
        For Each g As String() In {New String() {"KRIPPE", "Krippenfiguren", "Krippen"}, New String() {"LATERNE", "Laternen", "Licht"}}
            Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (@p0, @p1, @p2, 1)", g(0), g(1), g(2))
        Next
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        ' KR100 is a model with size and colour, in group KRIPPE; LA01 below has neither and is in
        ' group LATERNE.
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Hirte')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA01', N'120 articolo prop no mis-col', N'LATERNE', N'Laterne')")
        ' Each array is model, size, colour, price and control code: KR100 in sizes 10 and 12 at
        ' 25 and 30, LA01 with size and colour "-" at 40.
        For Each a As String() In {New String() {"KR100", "10", "NA", "25", Art}, New String() {"KR100", "12", "NA", "30", Art}, New String() {"LA01", "-", "-", "40", ArtSolo}}
            ' MisCm is "" for an article without size and otherwise the size with " cm", so "10"
            ' becomes "10 cm".
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(4))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(3)))
        Next
        ' The three customers get IDs 1, 2 and 3 in the order of these inserts, and the tests name
        ' them by those IDs. Of the three, the first alone has a phone; the first two have address
        ' and country.
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, Status) VALUES (N'Holzwerk Alpin', N'Via Roma 1', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
        ' Customer 3 is the one both control values below point to.
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, Status) VALUES (N'Barverkauf', N'Bozen', N'Deu', N'BASE', 0)")
        ' Cash sales go to customer 3, as CashSaleIsSaved checks through CliID.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'Int32CliCash', N'3')")
        ' A distinta is made for the same customer 3.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'Int32CliDistinta', N'3')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Handler and answers are cleared first, so a dialog raised while the forms are disposed
        ' is not answered by this test's handler or queue.
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Ui.Run(Sub()
                   ' ToList takes a snapshot first: disposing a form removes it from OpenForms,
                   ' which would change the collection during the loop.
                   For Each o As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Bolle").ToList()
                       o.Dispose()
                   Next
               End Sub)
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
    End Sub

#Region " Helpers "

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        ' The old value is read before the write so the undo action can put it back; the closure
        ' holds the Config instance and both strings.
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    Private Shared Function Messages() As String
        ' The shared list is locked so nothing is added between the join and the clear and then
        ' lost. With no message shown the result is "", which the tests compare against.
        SyncLock Ui.Messages
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    Private Sub Open()
        ' Opens the window by its type name through the same entry the program start uses, then
        ' casts it so the tests can reach its controls.
        F = CType(Ui.OpenEntryForm("Bolle.BolleForm"), Bolle.BolleForm)
    End Sub

    ' Answers the customer search with the customer of that name, and the choice of orders with
    ' "Übernehmen"; other modal forms are cancelled.
    Private Shared Sub PickCustomer(name As String)
        ' The handler stays set until replaced, so later dialogs of the test are answered the same
        ' way. In the customer search, the last row whose company name equals name becomes current
        ' before OK is clicked; with no match the grid's current row is left as it was.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              For Each r As DataGridViewRow In g.Rows
                                  If CStr(r.Cells("RagioneSoc").Value) = name Then g.CurrentCell = r.Cells("RagioneSoc")
                              Next
                              ' Find(...)(0) throws if the search form has no control of that
                              ' name.
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          ElseIf TypeOf d Is Bolle.SelOrdini Then
                              Dim b As Button = d.Controls.OfType(Of Button)().First(Function(x) x.Text = "Übernehmen")
                              ' A disabled button leaves nothing to take over, so the dialog is
                              ' closed instead.
                              If b.Enabled Then b.PerformClick() Else d.Close()
                          Else
                              ' Any other modal form is cancelled through its result, which closes
                              ' it.
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
    End Sub

    ' A new commission note for the customer, through the menu behind the package check.
    Private Sub NewCommissione(customer As String)
        ' The handler must be in place before the click, because the menu raises the customer
        ' search as a modal dialog.
        PickCustomer(customer)
        Ui.Run(Sub() F.MenuCommessa.PerformClick())
    End Sub

    ' Types a line in the detail grid: the code (model/size/colour) and, when given, the amount.
    Private Sub TypeLine(modID As String, misID As String, colID As String, Optional quantita As Single = 0)
        Ui.Run(Sub()
                   ' AddNew on the binding manager of the detail view adds a row at its end and
                   ' makes it current; EndCurrentEdit below commits it to the view.
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewDetail)
                   bm.AddNew()
                   Dim r As DataRowView = CType(bm.Current, DataRowView)
                   ' Size and colour are set before the model: the model assignment is where the
                   ' window checks the code (an unknown one throws there, as
                   ' TypedLinesArePricedFromTheList shows), so all three parts are in place by
                   ' then.
                   r("MisID") = misID
                   r("ColID") = colID
                   r("ModID") = modID
                   ' An amount of 0 leaves whatever quantity the window put into the new row.
                   If quantita <> 0 Then r("Quantita") = quantita
                   bm.EndCurrentEdit()
               End Sub)
    End Sub

    ' Opens the context menu of the control (its Popup) and clicks the item of that text.
    Private Shared Sub ContextClick(menu As ContextMenu, text As String)
        ' OnPopup is protected and is called through reflection, so the menu's Popup handlers run
        ' as on a right click before an item is chosen. First throws if no item has exactly that
        ' text.
        GetType(ContextMenu).GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
        menu.MenuItems.Cast(Of MenuItem)().First(Function(m) m.Text = text).PerformClick()
    End Sub

    ' The checks of a field as the user leaves it (its Validating).
    Private Shared Sub Leave(c As Control)
        ' OnValidating is protected; calling it runs the field's Validating handlers with a fresh
        ' CancelEventArgs. Whether a handler cancels is not looked at; the tests check the outcome
        ' through messages or values.
        GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New ComponentModel.CancelEventArgs()})
    End Sub

    Private Function Shown() As String
        ' One entry per row of the detail view in its current order: model, amount, price and line
        ' total. Decimals use "0.##" with the invariant culture, so 25.00 shows as 25 and
        ' 150000.13 keeps its cents with a dot.
        Return Ui.Run(Function() String.Join(" | ", F.DataViewDetail.Cast(Of DataRowView)().Select(Function(r) String.Join(",", r("ModID"), r("Quantita"), CDec(r("Prezzo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CDec(r("Importo")).ToString("0.##", Globalization.CultureInfo.InvariantCulture)))))
    End Function

    ''' <summary>
    ''' index is the button's position in ToolBar1; as the tests use it, 0 saves, 1 opens the chosen
    ''' note, 2 deletes, 4 cancels, 5 copies lines, 6 pastes, 7 imports lines, 8 and 9 move the
    ''' current line up and down. The protected OnButtonClick is raised through reflection so the
    ''' ButtonClick handlers run as for a real click.
    ''' </summary>
    Private Sub Toolbar(index As Integer)
        ' A click on the toolbar button, as the toolbar raises it.
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ToolBar1, {New ToolBarButtonClickEventArgs(F.ToolBar1.Buttons(index))}))
    End Sub

    Private Function Lines(Optional where As String = "1 = 1") As String
        ' The saved note lines in ID order, each as "ModID,MisID,ColID,Quantita,Prezzo,Importo".
        ' where is put into the SQL as it stands; the default 1 = 1 keeps every row. Numbers print
        ' with "0.##" invariant, so a price of 40.00 shows as 40; other values go through CStr.
        Return String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, Quantita, Prezzo, Importo FROM BolleDetail WHERE " & where & " ORDER BY ID").Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v))))))
    End Function

    ' The print dialogs answered with OK (the PDFCreator printer), other modal forms cancelled.
    Private Shared Sub PrintOk()
        ' Only a modal form titled "Print" that has an AcceptButton is confirmed, which prints to
        ' the dialog's current printer; every other modal form is cancelled.
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing AndAlso d.Text = "Print" Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The folder searched for printed PDFs: "PDF" under the user's profile.
    ''' </summary>
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ' The text of the newest PDF of the folder written since the time given that holds the marker.
    Private Shared Function PdfText(folder As String, since As Date, marker As String) As String
        ' Polls for up to 40 seconds, every half second, since the file may appear some time after
        ' the print call has returned.
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(folder) Then
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    ' Files last written more than one second before since are skipped, so PDFs of
                    ' earlier runs are not read; the second of slack still admits a file stamped
                    ' just before since.
                    If File.GetLastWriteTime(pdf) < since.AddSeconds(-1) Then Continue For
                    ' -layout keeps the columns of a printed line on one text line, which the
                    ' tests' patterns such as "LA01 +Laterne +3" rely on; the output name "-"
                    ' sends the text to standard output, read here.
                    Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim t As String = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        ' A PDF without the marker is passed over and read again on the next
                        ' round.
                        If t.Contains(marker) Then Return t
                    End Using
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Date.Now < until
        ' After 40 seconds without a match the empty string is returned, and the caller's
        ' Assert.Matches fails on it.
        Return ""
    End Function

#End Region

    ' A saved note of the customer (ID 1 or 2): its type, date and lines "ModID,MisID,ColID,Quantita,Prezzo" each.
    Private Function Note(cliID As Integer, cau As String, data As Date, ParamArray lines As String()) As Integer
        ' The header takes fixed values: warehouse MAIN, not invoiced (FatturaID 0), not prepared,
        ' not closed, pool customer 0, layout "universal" and "-" for transport reason, payment,
        ' agent, carrier and terms; Numero stays NULL. cau is the document type, such as PRECOMM,
        ' PRETRASP or PRECASH.
        Db.Exec("INSERT INTO Bolle (Data, CliID, MagID, CauPartiID, FatturaID, Preparato, Evaso, PoolCliID, LayoutInsegna, OperatoreID, CausaleTraspID, PagamentoID, AgenteID, VettoreID, Porto) " &
                "VALUES (@p0, @p1, N'MAIN', @p2, 0, 0, 0, 0, N'universal', N'MARIA', N'-', N'-', N'-', N'-', N'-')", data, cliID, cau)
        ' The highest ID is the note just inserted, since the tests insert one note at a time.
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Bolle").Rows(0)(0))
        ' A cash sale keeps its language and price list in ConsegnaNote, as the window writes it.
        If cau = "PRECASH" Then Db.Exec("UPDATE Bolle SET ConsegnaNote = N'Deu;BASE' WHERE ID = @p0", id)
        ' The booking row of the note with amounts 0; DeletesANote checks that it goes with the
        ' note.
        Db.Exec("INSERT INTO PartiCli (CliForID, DocID, CauID, Data, Importo1, Importo2, Importo3) VALUES (@p0, @p1, @p2, @p3, 0, 0, 0)", cliID, id, cau, data)
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            ' For "KR100,10,NA,2,25": Quantita 2, Prezzo 25 and Importo 2 * 25 = 50. Each line is
            ' split on commas and needs five parts.
            Dim q As Decimal = CDec(v(3)), pr As Decimal = CDec(v(4))
            ' The descriptions as a typed line has them (size and colour "" where the article has none).
            Db.Exec("INSERT INTO BolleDetail (BollaID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, OrdID, OrdDetailID, Provvigione, CodControl) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p8, @p9, @p10, @p4, @p5, @p6, 0, 0, 0, 0, 0, 0, @p7)", id, v(0), v(1), v(2), q, pr, q * pr, If(v(1) = "-", ArtSolo, Art),
                    If(v(0) = "LA01", "Laterne", "Hirte"), If(v(1) = "-", "", v(1) & " cm"), If(v(2) = "-", "", "natur"))
        Next
        Return id
    End Function

    ' The window opens with its lookup lists read from the database.
    <Fact>
    Public Sub OpensWithItsLookupLists()
        ' One active operator, so the operator list has a single entry.
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        Open()
        ' 16 is the count of document types the test database brings with it; the constructor adds
        ' none.
        Assert.Equal(16, Ui.Run(Function() F.DsBolle1.TabCauParti.Count))
        ' The first transport reason listed is VENDITA.
        Assert.Equal("VENDITA", Ui.Run(Function() CStr(CType(F.ComboCausaleTrasp.Items(0), DataRowView)("ID"))))
        Assert.Equal(1, Ui.Run(Function() F.ComboOperatore.Items.Count))
        ' In the fresh window the commission menu is hidden and the cash-sale menu shown.
        Assert.False(Ui.Run(Function() F.MenuCommessa.Visible))
        Assert.True(Ui.Run(Function() F.MenuVenditaCash.Visible))
        Assert.Equal("", Messages())
    End Sub

    ' "Ändern" lists the notes of the last days not yet invoiced; "verrechnet" those invoiced.
    <Fact>
    Public Sub ListsAndFiltersTheNotes()
        ' Four notes: today for customer 1, yesterday for customer 2, 60 days back for customer 1,
        ' and today for customer 2 marked invoiced. The default list takes the first two: the
        ' third is out of the date range, the fourth is invoiced.
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        Note(2, "PRECOMM", Date.Today.AddDays(-1), "LA01,-,-,1,40")
        Dim old As Integer = Note(1, "PRECOMM", Date.Today.AddDays(-60), "LA01,-,-,1,40")
        Dim invoiced As Integer = Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Db.Exec("UPDATE Bolle SET FatturaID = 7 WHERE ID = @p0", invoiced)
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' The names are sorted, so the check does not depend on the list's order.
        Assert.Equal("Holzwerk Alpin,Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")).OrderBy(Function(x) x))))
        Ui.Run(Sub() F.RadioEvaso.Checked = True)
        ' "verrechnet" shows the invoiced note alone, by its ID.
        Assert.Equal(invoiced.ToString(), Ui.Run(Function() String.Join(",", F.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("ID")))))
        ' The end date is the last day listed: the notes of the next day are not.
        Ui.Run(Sub()
                   ' Back on the notes not invoiced with the range ending yesterday, today's note
                   ' drops out and customer 2's note is left alone.
                   F.RadioDaEvadere.Checked = True
                   F.DateTimeA.Value = Date.Today.AddDays(-1)
               End Sub)
        Assert.Equal("Krippenhaus Bayern", Ui.Run(Function() String.Join(",", F.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("RagioneSoc")))))
    End Sub

    ' The context menu of an empty list opens, and its items do nothing.
    <Fact>
    Public Sub ContextMenuOfAnEmptyList()
        ' Both notes are open, so the invoiced list the filter shows is empty.
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Ui.Run(Sub() F.RadioEvaso.Checked = True)
        Assert.Equal(0, Ui.Run(Function() F.DataViewBolle.Count))
        ' The item acts on the current note; with no rows it must neither show a message nor load
        ' lines.
        Ui.Run(Sub() ContextClick(F.ContextMenuBolle, "Dokument anzeigen"))
        Assert.Equal("", Messages())
        Assert.Equal(0, Ui.Run(Function() F.DataViewDetail.Count))
    End Sub

    ' The chosen note opens with its lines and its total.
    <Fact>
    Public Sub OpensANoteWithItsLines()
        ' Total 2 * 25 + 3 * 40 = 50 + 120 = 170; the label starts with it, whatever decimals
        ' follow.
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' Button 1 opens the note current in the list; afterwards the detail grid is editable.
        Toolbar(1)
        Assert.Equal(2, Ui.Run(Function() F.DataViewDetail.Count))
        Assert.StartsWith("170", Ui.Run(Function() F.labTotaleBolla.Text))
        Assert.True(Ui.Run(Function() F.DataGridBolleDetail.Enabled))
        Assert.Equal("", Messages())
    End Sub

    ' A commission note for a customer, two lines typed (one in lower case), saved.
    <Fact>
    Public Sub CommissionNoteIsTypedAndSaved()
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        ' The model is typed in lower case; the saved line holds LA01.
        TypeLine("la01", "-", "-", 3)
        ' Before saving the total is 2 * 25 + 3 * 40 = 170.
        Assert.StartsWith("170", Ui.Run(Function() F.labTotaleBolla.Text))
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,2,25,50 | LA01,-,-,3,40,120", Lines())
        ' Type PRECOMM, customer 1, no number (the NULL joins as an empty field) and warehouse
        ' MAIN.
        Assert.Equal("PRECOMM,1,,MAIN", String.Join(",", Db.Query("SELECT CauPartiID, CliID, Numero, MagID FROM Bolle").Rows(0).ItemArray))
        ' The booking row carries the note total, 170, in Importo3.
        Assert.Equal("1,PRECOMM,170", String.Join(",", Db.Query("SELECT CliForID, CauID, Importo3 FROM PartiCli").Rows(0).ItemArray.Select(Function(v) CStr(If(TypeOf v Is Decimal OrElse TypeOf v Is Double, CDec(v).ToString("0.##"), v)))))
    End Sub

    ' With the accounts given by rules (mode "T"), a note with a line whose model has no group is saved.
    <Fact>
    Public Sub AccountRulesLeaveAModelWithoutGroup()
        ' Mode "T" takes the accounts from TabAttribConti: group KRIPPE gives 4010, the row with
        ' "-" and no group gives 4000. LA01 then loses its group, so one line's model has no group
        ' to look up.
        Setting("TipoAttribIvaConti", "T")
        Db.Exec("INSERT INTO TabAttribConti (TipoAttrib, Gruppo, ContoID) VALUES (N'G', N'KRIPPE', N'4010')")
        Db.Exec("INSERT INTO TabAttribConti (TipoAttrib, ContoID) VALUES (N'-', N'4000')")
        Db.Exec("UPDATE Modelli SET Gruppo = NULL WHERE ID = N'LA01'")
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Toolbar(1)
        ' An amount changed on the opened note gives the save something to write: KR100 5 * 25 =
        ' 125, LA01 stays 3 * 40 = 120.
        Ui.Run(Sub() F.DataViewDetail(0)("Quantita") = 5)
        Toolbar(0)
        ' Saving shows no message despite the line without group.
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,5,25,125 | LA01,-,-,3,40,120", Lines())
    End Sub

    ' A transport document takes the next number of the year and books it once saved.
    <Fact>
    Public Sub TransportDocumentIsNumberedAndSaved()
        ' The year's transport counter stands at 41; its key is "Int32ProgPRETRASP" plus the year.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, N'41')", "Int32ProgPRETRASP" & Date.Today.Year)
        Open()
        ' PickCustomer comes before the menu, since the transport menu raises the customer search.
        PickCustomer("Krippenhaus Bayern")
        Ui.Run(Sub() F.MenuTrasporto.PerformClick())
        TypeLine("KR100", "12", "NA", 1)
        TypeLine("LA01", "-", "-", 2)
        Toolbar(0)
        Assert.Equal("", Messages())
        ' The note takes 41 + 1 = 42 and the first transport reason, VENDITA; the counter is
        ' written back as 42. Prices: size 12 at 30, so 1 * 30 = 30, and LA01 2 * 40 = 80.
        Assert.Equal("PRETRASP,2,42,VENDITA", String.Join(",", Db.Query("SELECT CauPartiID, CliID, Numero, CausaleTraspID FROM Bolle").Rows(0).ItemArray))
        Assert.Equal("42", CStr(Db.Query("SELECT VarValue FROM Control WHERE VarName = @p0", "Int32ProgPRETRASP" & Date.Today.Year).Rows(0)(0)))
        Assert.Equal("KR100,12,NA,1,30,30 | LA01,-,-,2,40,80", Lines())
    End Sub

    ' A "distinta" for the fixed customer is priced and printed (on PDFCreator), never saved.
    <Fact>
    Public Sub DistintaIsPrintedNotSaved()
        Open()
        ' The distinta menu raises no customer search; the note is for the customer of
        ' Int32CliDistinta.
        Ui.Run(Sub() F.MenuDistinta.PerformClick())
        ' The prices are confirmed before lines are typed; the lines then carry list prices, 4 *
        ' 25 + 1 * 40 = 100 + 40 = 140.
        Ui.Run(Sub() F.butPrezziOK.PerformClick())
        TypeLine("KR100", "10", "NA", 4)
        TypeLine("LA01", "-", "-", 1)
        Assert.StartsWith("140", Ui.Run(Function() F.labTotaleBolla.Text))
        ' Saving a distinta prints it, so the print dialog is answered with OK; since marks the
        ' start so older PDFs are skipped.
        PrintOk()
        Dim since As Date = Date.Now
        Toolbar(0)
        Assert.Equal("", Messages())
        Dim text As String = PdfText(PdfFolder, since, "Laterne")
        ' The pattern spans lines with (.|\n)*: model, description, amount 4 and line total 100 in
        ' that order.
        Assert.Matches("KR100(.|\n)*Hirte(.|\n)*4(.|\n)*100", text)
        Assert.Equal(0, Db.Query("SELECT ID FROM Bolle").Rows.Count)
    End Sub

    ' A cash sale for the fixed cash customer, saved with its price list in the delivery note.
    <Fact>
    Public Sub CashSaleIsSaved()
        Open()
        Ui.Run(Sub() F.MenuVenditaCash.PerformClick())
        Ui.Run(Sub() F.butPrezziOK.PerformClick())
        TypeLine("LA01", "-", "-", 2)
        TypeLine("KR100", "12", "NA", 1)
        ' ConsegnaNote holds language and list as "Deu;BASE", the form Note writes for PRECASH;
        ' the customer is 3, from Int32CliCash. Lines keep typing order: 2 * 40 = 80, then 1 * 30
        ' = 30.
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("PRECASH,3,Deu;BASE", String.Join(",", Db.Query("SELECT CauPartiID, CliID, ConsegnaNote FROM Bolle").Rows(0).ItemArray))
        Assert.Equal("LA01,-,-,2,40,80 | KR100,12,NA,1,30,30", Lines())
    End Sub

    ' A note from the customer's open order: its lines taken over, the order marked with the note.
    <Fact>
    Public Sub NoteFromAnOrder()
        ' With BolleDaOrdini on, the customer search is followed by the choice of open orders,
        ' which PickCustomer accepts.
        Setting("BolleDaOrdini", "1")
        ' Order number 5 of customer 1, three days old, with two lines: 3 KR100 size 10 at 25 and
        ' 1 LA01 at 40.
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, OperatoreID, PagamentoID, AgenteID, VettoreID, Porto, CausaleTraspID, PoolCliID, ConsegnaNote) VALUES (@p0, 5, 1, N'MAIN', N'MARIA', N'-', N'-', N'-', N'-', N'-', 0, N'Weihnachten')", Date.Today.AddDays(-3))
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'KR100', N'10', N'NA', N'KRIPPE', N'Hirte', 3, 25, 75, 0, 0, 0, 0, @p0)", Art)
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'LA01', N'-', N'-', N'LATERNE', N'Laterne', 1, 40, 40, 0, 0, 0, 0, @p0)", ArtSolo)
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuCommDaOrdine.PerformClick())
        ' Both order lines come over before anything is typed.
        Assert.Equal(2, Ui.Run(Function() F.DataViewDetail.Count))
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,3,25,75 | LA01,-,-,1,40,40", Lines())
        Dim bollaID As Integer = CInt(Db.Query("SELECT ID FROM Bolle").Rows(0)(0))
        ' The order is marked with the new note's ID, and each note line keeps order ID 1.
        Assert.Equal(bollaID, CInt(Db.Query("SELECT BollaID FROM Ordini").Rows(0)(0)))
        Assert.Equal("1,1", String.Join(",", Db.Query("SELECT OrdID FROM BolleDetail").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ' Articles picked from the picture catalogue of a group become lines; an article with sizes
    ' is refused in the "universal" layout.
    <Fact>
    Public Sub PicksArticlesFromTheCatalogue()
        Db.Exec("UPDATE Clienti SET Nazione = N'' WHERE ID = 1")   ' no country: sizes in cm
        Open()
        NewCommissione("Holzwerk Alpin")
        ' Choosing a group and clicking OK loads its catalogue; the button is disabled while
        ' loading, so WaitFor waits until it is enabled again. LATERNE holds the one article LA01.
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "LATERNE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        Assert.Equal(1, Ui.Run(Function() F.ListViewArt.Items.Count))
        ' Selecting an item adds it as a line: amount 1 at 40.
        Ui.Run(Sub() F.ListViewArt.Items(0).Selected = True)
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "KRIPPE")
        Ui.Run(Sub() F.butSelArtOK.PerformClick())
        Assert.True(Ui.WaitFor(Function() F.butSelArtOK.Enabled))
        ' Each KR100 size is an item whose text is model, description, size in cm and colour.
        Assert.Equal("KR100 Hirte 10 cm natur|KR100 Hirte 12 cm natur", Ui.Run(Function() String.Join("|", F.ListViewArt.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))))
        ' Selecting the article with sizes is refused with the layout message and adds no line, so
        ' LA01 stays the one line.
        Ui.Run(Sub() F.ListViewArt.Items(1).Selected = True)
        Assert.Equal("Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", Messages())
        Assert.Equal("LA01,1,40", Ui.Run(Function() String.Join(" | ", F.DataViewDetail.Cast(Of DataRowView)().Select(Function(r) r("ModID") & "," & r("Quantita") & "," & r("Importo")))))
    End Sub

    ' A typed line gets its description and list price; a new amount re-prices it; an unknown
    ' code is refused with a message.
    <Fact>
    Public Sub TypedLinesArePricedFromTheList()
        Open()
        NewCommissione("Holzwerk Alpin")
        ' Typed without amount, the line still gets its model description.
        TypeLine("KR100", "12", "NA")
        Assert.Equal("Hirte", Ui.Run(Function() CStr(F.DataViewDetail(0)("DescMod"))))
        ' Amount 4 re-prices it at the list price of size 12: 4 * 30 = 120.
        Ui.Run(Sub() F.DataViewDetail(0)("Quantita") = 4)
        ' A No is queued for the dialog the unknown code raises.
        Ui.Answers.Enqueue(DialogResult.No)
        Dim refused As Boolean
        Ui.Run(Sub()
                   Dim bm As BindingManagerBase = F.BindingContext(F.DataViewDetail)
                   bm.AddNew()
                   Try
                       ' Setting the unknown model throws; the catch records the refusal and
                       ' CancelCurrentEdit drops the half-made row, leaving one line.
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
        ' Amounts above 100,000 keep their cents.
        Db.Exec("UPDATE Prezzi SET Prezzo = 21428.59 WHERE ModID = N'LA01'")
        Db.Exec("UPDATE Prezzi SET Prezzo = 30000.03 WHERE ModID = N'KR100' AND MisID = N'10'")
        ' The prices changed in the database after the window opened reach these new lines, so a
        ' line is priced when typed: 7 * 21428.59 = 150000.13 and 5 * 30000.03 = 150000.15, each
        ' with its cents.
        TypeLine("LA01", "-", "-", 7)
        TypeLine("KR100", "10", "NA", 5)
        Assert.Equal("KR100,4,30,120 | LA01,7,21428.59,150000.13 | KR100,5,30000.03,150000.15", Shown())
    End Sub

    ' A new header discount re-prices the lines that had the old one; a line discounted by hand keeps its own.
    <Fact>
    Public Sub HeaderDiscountRepricesTheLines()
        ' ScontoActive "2" turns discounts on for this test.
        Setting("ScontoActive", "2")
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 1)
        Ui.Run(Sub() F.DataViewDetail(1)("Sconto") = 5)
        Ui.Run(Sub()
                   F.txbSconto.Text = "10"
                   ' Leaving the field runs its check, which applies the new discount to the lines
                   ' that had the old one, 0 here.
                   Leave(F.txbSconto)
               End Sub)
        ' KR100: 2 * 25 = 50 less 10 % = 45; LA01 keeps its 5 %: 40 less 5 % = 38. Total 45 + 38 =
        ' 83.
        Assert.Equal("KR100,2,25,45 | LA01,1,40,38", Shown())
        Assert.StartsWith("83", Ui.Run(Function() F.labTotaleBolla.Text))
    End Sub

    ' A price carried over from the order that differs from the list is marked; the context
    ' menu applies the list price.
    <Fact>
    Public Sub CarriedOverPriceDifferenceIsResolved()
        Setting("BolleDaOrdini", "1")
        ' Carried-over prices are checked against the list; the order line below has 22 where the
        ' list has 25.
        Setting("BolChkPrezziRiportati", "1")
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, OperatoreID, PagamentoID, AgenteID, VettoreID, Porto, CausaleTraspID, PoolCliID) VALUES (@p0, 5, 1, N'MAIN', N'MARIA', N'-', N'-', N'-', N'-', N'-', 0)", Date.Today.AddDays(-3))
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'KR100', N'10', N'NA', N'KRIPPE', N'Hirte', 3, 22, 66, 0, 0, 0, 0, @p0)", Art)
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuCommDaOrdine.PerformClick())
        ' The difference is set as a column error on Prezzo whose text starts with the list price.
        Assert.StartsWith("Listenpreis = 25", Ui.Run(Function() F.DataViewDetail(0).Row.GetColumnError("Prezzo")))
        ' Applying the list price gives 3 * 25 = 75 and leaves the row without errors.
        Ui.Run(Sub() ContextClick(F.ContextBolleDetail, "Listenpreis anwenden"))
        Assert.Equal("KR100,3,25,75", Shown())
        Assert.False(Ui.Run(Function() F.DataViewDetail(0).Row.HasErrors))
    End Sub

    ' The lines copied and pasted come back as new lines of the note (without order references).
    <Fact>
    Public Sub CopiesAndPastesLines()
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 1)
        ' Button 5 copies the lines and 6 pastes them as new rows after the existing ones: total 2
        ' * (50 + 40) = 180, and all four rows are saved.
        Toolbar(5)
        Toolbar(6)
        Assert.Equal("KR100,2,25,50 | LA01,1,40,40 | KR100,2,25,50 | LA01,1,40,40", Shown())
        Assert.StartsWith("180", Ui.Run(Function() F.labTotaleBolla.Text))
        Toolbar(0)
        Assert.Equal(4, Db.Query("SELECT ID FROM BolleDetail").Rows.Count)
    End Sub

    ' The selected line moves up and down.
    <Fact>
    Public Sub MovesALineUpAndDown()
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 1)
        TypeLine("KR100", "12", "NA", 1)
        Ui.Run(Sub()
                   ' Both the binding position and the grid selection are put on the third line
                   ' before it is moved.
                   F.BindingContext(F.DataViewDetail).Position = 2
                   F.DataGridBolleDetail.Select(2)
               End Sub)
        ' Button 8 moves it up past LA01; button 9 then moves it back down.
        Toolbar(8)
        Assert.Equal("KR100,2,25,50 | KR100,1,30,30 | LA01,1,40,40", Shown())
        Toolbar(9)
        Assert.Equal("KR100,2,25,50 | LA01,1,40,40 | KR100,1,30,30", Shown())
    End Sub

    ' The ticked lines of another delivery note are taken over.
    <Fact>
    Public Sub ImportsLinesFromAnotherDocument()
        ' The source note, five days old, has KR100 size 12 at 28, below the list price of 30.
        Note(1, "PRECOMM", Date.Today.AddDays(-5), "KR100,12,NA,2,28", "LA01,-,-,1,40")
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("LA01", "-", "-", 1)
        ' The import dialog is answered by choosing index 2 in ComboTipo and clicking OK.
        Ui.OnDialog = Sub(d)
                          CType(d.Controls.Find("ComboTipo", True)(0), ComboBox).SelectedIndex = 2
                          CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                      End Sub
        Toolbar(7)
        ' The imported lines follow the typed one and keep the source note's price: 2 * 28 = 56.
        ' Total 40 + 56 + 40 = 136.
        Assert.Equal("LA01,1,40,40 | KR100,2,28,56 | LA01,1,40,40", Shown())
        Assert.StartsWith("136", Ui.Run(Function() F.labTotaleBolla.Text))
    End Sub

    ' The customer's shipping address comes into the note, the button clears it and takes it
    ' again; a pool owner's note names one of the pool's customers.
    <Fact>
    Public Sub ShippingAddressAndPoolCustomer()
        ' A SpedNome of "pool#" makes customer 1 a pool owner; customer 4, inserted below with
        ' "pool# 1", belongs to that pool.
        Db.Exec("UPDATE Clienti SET SpedNome = N'pool#' WHERE ID = 1")
        ' Customer 2 has its own shipping address.
        Db.Exec("UPDATE Clienti SET SpedNome = N'Lager Nord', SpedInd = N'Hafenstr. 3', SpedLoc = N'Rosenheim' WHERE ID = 2")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, SpedNome, Status) VALUES (N'Krippenfreunde Meran', N'Meran', N'Deu', N'BASE', N'pool# 1', 0)")
        Open()
        NewCommissione("Krippenhaus Bayern")
        ' The new note copies that address.
        Assert.Equal("Lager Nord", Ui.Run(Function() F.txbSpedNome.Text))
        ' The first click clears the address; the second takes it from the customer again.
        Ui.Run(Sub() F.butAnaSpedizione.PerformClick())
        Assert.Equal("", Ui.Run(Function() F.DataViewBolle(0)("SpedNome").ToString() & F.DataViewBolle(0)("SpedInd").ToString()))
        Ui.Run(Sub() F.butAnaSpedizione.PerformClick())
        Assert.Equal("Hafenstr. 3", Ui.Run(Function() F.DataViewBolle(0)("SpedInd")))
        TypeLine("LA01", "-", "-", 1)
        Toolbar(0)
        Assert.Equal("Lager Nord,Rosenheim", String.Join(",", Db.Query("SELECT SpedNome, SpedLoc FROM Bolle").Rows(0).ItemArray))

        NewCommissione("Holzwerk Alpin")
        ' For the pool owner the pool customer list is enabled; customer 4 is chosen and the field
        ' left so its check runs.
        Assert.True(Ui.Run(Function() F.ComboPoolCli.Enabled))
        Ui.Run(Sub()
                   F.ComboPoolCli.SelectedValue = 4
                   Leave(F.ComboPoolCli)
               End Sub)
        TypeLine("LA01", "-", "-", 2)
        Toolbar(0)
        ' The second note (ID 2) keeps customer 1, pool customer 4 and the pool customer's name as
        ' shipping name.
        Assert.Equal("1,4,Krippenfreunde Meran", String.Join(",", Db.Query("SELECT CliID, PoolCliID, SpedNome FROM Bolle WHERE ID = 2").Rows(0).ItemArray))
        Assert.Equal("", Messages())
    End Sub

    ' The document text opened with its link, typed, and saved with the note.
    <Fact>
    Public Sub DocumentTextIsSaved()
        Open()
        NewCommissione("Holzwerk Alpin")
        ' The link is enabled by hand before its click is raised through the protected
        ' OnLinkClicked.
        Ui.Run(Sub() F.LinkTestoDoc.Links(0).Enabled = True)
        Ui.Run(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.LinkTestoDoc, {New LinkLabelLinkClickedEventArgs(F.LinkTestoDoc.Links(0))}))
        Assert.True(Ui.Run(Function() F.PanelTestoDoc.Visible))
        Ui.Run(Sub()
                   F.txbTestoDoc.Text = "Lieferung frei Haus"
                   ' EndCurrentEdit pushes the typed text into the header row, so the save writes
                   ' it.
                   F.BindingContext(F.DataViewBolle).EndCurrentEdit()
               End Sub)
        TypeLine("LA01", "-", "-", 1)
        Toolbar(0)
        Assert.Equal("Lieferung frei Haus", CStr(Db.Query("SELECT TestoDoc FROM Bolle").Rows(0)(0)))
    End Sub

    ' The shop sign chosen before the note gives the note its layout.
    <Fact>
    Public Sub ShopSignGivesTheLayout()
        ' The logo folder and the setting key both carry the firm's key number.
        Dim key As String = New Config.Config().GetDittaKeyNbr()
        ' A fresh folder under the temp path, named by the clock's ticks.
        Dim pics As String = Path.Combine(Path.GetTempPath(), "BollePics" & Date.Now.Ticks)
        Setting("PicturePath", pics)
        Setting("EnableInsegnaLayout" & key, "1")
        For Each sign As String In {"WOOD", "UNI"}
            ' One logo per sign, named LogoInsegna plus the sign.
            Dim file As String = pics & "\Logo" & key & "\LogoInsegna" & sign & ".jpg"
            Using b As New Bitmap(60, 20)
                ' The picture is written at the path with forward slashes and at the path as
                ' built, so a file exists under either separator form.
                Directory.CreateDirectory(Path.GetDirectoryName(file.Replace("\", "/")))
                b.Save(file.Replace("\", "/"), Imaging.ImageFormat.Jpeg)
                b.Save(file, Imaging.ImageFormat.Jpeg)
            End Using
        Next
        ' Two signs, each as "sign;layout", joined by "|"; the combo lists both.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrInsegnaLayoutCombinaz', N'WOOD;woodcarvings|UNI;universal')")
        Open()
        Assert.Equal(2, Ui.Run(Function() F.ComboInsegnaLayout.Items.Count))
        Ui.Run(Sub() F.ComboInsegnaLayout.SelectedIndex = 0)
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 1)
        Toolbar(0)
        ' The first entry was chosen, so its pair is saved with the note.
        Assert.Equal("WOOD;woodcarvings", CStr(Db.Query("SELECT LayoutInsegna FROM Bolle").Rows(0)(0)))
        Directory.Delete(pics, True)
    End Sub

    ' A saved note books its lines out of stock and into the archive, and is printed.
    <Fact>
    Public Sub SaveBooksStockAndArchiveAndPrints()
        ' Stock and archive booking on, and printing after save turned back on for this test.
        Setting("MagActive", "1")
        Setting("ArchActive", "1")
        Setting("BolNoPrtAfterSave", "0")
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        PrintOk()
        Dim since As Date = Date.Now
        Toolbar(0)
        Assert.Equal("", Messages())
        ' Stock goes out by the amounts: 2 of KR100 size 10 and 3 of LA01.
        Assert.Equal("KR100,10,NA,2 | LA01,-,-,3", String.Join(" | ", Db.Query("SELECT ModID, MisID, ColID, QOut FROM ArtMagaz ORDER BY ModID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray))))
        ' One archive row per line, with type, customer, amount and total: 2 * 25 = 50 and 3 * 40
        ' = 120.
        Assert.Equal("PRECOMM,1,KR100,2,50 | PRECOMM,1,LA01,3,120", String.Join(" | ", Db.Query("SELECT CauPartiID, CliID, ModID, Quantita, Importo FROM Archivio ORDER BY ModID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse TypeOf v Is Double, CDec(v).ToString("0.##"), CStr(v)))))))
        Dim text As String = PdfText(PdfFolder, since, "Laterne")
        ' 170 is the note total printed after the lines.
        Assert.Matches("Holzwerk Alpin(.|\n)*KR100/10/NA +Hirte(.|\n)*LA01 +Laterne +3 +40[.,]00 +120[.,]00(.|\n)*170[.,]00", text)
    End Sub

    ' A note deleted after the question is gone with its lines, and its stock comes back.
    <Fact>
    Public Sub DeletesANote()
        Setting("MagActive", "1")
        Dim id As Integer = Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        ' Before the delete 4 LA01 are out; the deleted note had 3, so 4 - 3 = 1 stays out.
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QOut) VALUES (N'LA01', N'-', N'-', N'MAIN', 4)")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' The note to delete is made current by its ID.
        Ui.Run(Sub() F.BindingContext(F.DataViewBolle).Position = F.DataViewBolle.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = id))
        ' Yes answers the delete question, which names the customer.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Toolbar(2)
        Assert.Contains("Holzwerk Alpin", Messages())
        Assert.Equal(1, Db.Query("SELECT ID FROM Bolle").Rows.Count)
        ' The other note and its line stay.
        Assert.Equal("LA01,-,-,1,40,40", Lines())
        Assert.Equal(0, Db.Query("SELECT ID FROM PartiCli WHERE DocID = @p0", id).Rows.Count)
        Assert.Equal("1", CStr(Db.Query("SELECT QOut FROM ArtMagaz WHERE ModID = N'LA01'").Rows(0)(0)))
    End Sub

    ' With three notes: the last note of the list deleted, no error; the list shows the other two,
    ' the new last one current.
    <Fact>
    Public Sub DeletesTheLastNoteOfTheList()
        Note(1, "PRECOMM", Date.Today.AddDays(-2), "KR100,10,NA,2,25")
        Note(2, "PRECOMM", Date.Today.AddDays(-1), "LA01,-,-,3,40")
        Note(1, "PRECOMM", Date.Today, "KR100,12,NA,5,30")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' With the list open the current note is the newest, ID 3, and button 2 deletes it after
        ' the Yes.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Toolbar(2)
        Assert.StartsWith("Kommissionsschein: 3 - ", Messages())
        Assert.Equal(2, Db.Query("SELECT ID FROM Bolle").Rows.Count)
        ' The grid keeps notes 1 and 2, column 0 holding the ID and column 5 the customer, and row
        ' 1, the new last row, is current.
        Assert.Equal("1 Holzwerk Alpin,2 Krippenhaus Bayern|1", Ui.Run(Function() String.Join(",", {0, 1}.Select(Function(i) F.DataGridBolle(i, 0) & " " & F.DataGridBolle(i, 5))) & "|" & F.DataGridBolle.CurrentRowIndex))
    End Sub

    ' Cancelling an edit with typed lines asks first: "No" keeps the lines, "Yes" drops them;
    ' closing the form with typed lines asks the same.
    <Fact>
    Public Sub CancelAndCloseAskAboutChanges()
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("LA01", "-", "-", 1)
        ' No keeps the typed line; the Yes after it empties the detail.
        Ui.Answers.Enqueue(DialogResult.No)
        Toolbar(4)
        Assert.Equal("Eingaben gehen verloren, fortfahren?!", Messages())
        Assert.Equal(1, Ui.Run(Function() F.DataViewDetail.Count))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Toolbar(4)
        Assert.Equal("Eingaben gehen verloren, fortfahren?!", Messages())
        Assert.Equal(0, Ui.Run(Function() F.DataViewDetail.Count))
        NewCommissione("Holzwerk Alpin")
        TypeLine("LA01", "-", "-", 1)
        Ui.Answers.Enqueue(DialogResult.No)
        ' Closing with a typed line asks a second, different question; No keeps the window open,
        ' and nothing has been saved.
        Ui.Run(Sub() F.Close())
        Assert.Equal("Änderungen gehen verloren, fortfahren?", Messages())
        Assert.True(Ui.Run(Function() F.Visible))
        Assert.Equal(0, Db.Query("SELECT ID FROM Bolle").Rows.Count)
    End Sub

    ' The orders a note was made from are shown from the opened note.
    <Fact>
    Public Sub ShowsTheSourceOrders()
        Dim id As Integer = Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        ' The order is already closed and points to the note; the update below links the note line
        ' to order 1.
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, BollaID, PoolCliID, Evaso) VALUES (@p0, 5, 1, N'MAIN', @p1, 0, 1)", Date.Today.AddDays(-3), id)
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Quantita, Prezzo, Importo, QEvaso, CodControl) VALUES (1, N'KR100', N'10', N'NA', 2, 25, 50, 2, @p0)", Art)
        Db.Exec("UPDATE BolleDetail SET OrdID = 1, OrdDetailID = 1")
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        Toolbar(1)
        Dim shown As String = Nothing
        ' The handler reads the first grid of the dialog, names the order numbers it lists and
        ' closes it.
        Ui.OnDialog = Sub(d)
                          Dim g As DataGridView = d.Controls.OfType(Of DataGridView)().First()
                          shown = d.GetType().Name & ":" & String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.DataBoundItem, DataRowView)("Numero")))
                          d.Close()
                      End Sub
        Ui.Run(Sub() F.butDisplayOrd.PerformClick())
        ' The dialog is the order choice, listing order 5.
        Assert.Equal("SelOrdini:5", shown)
    End Sub

    ' The customer's notes pad opens from the customer link of the note.
    <Fact>
    Public Sub OpensTheCustomerNotesPad()
        Open()
        NewCommissione("Holzwerk Alpin")
        ' A link click carrying an empty Link is raised through the protected OnLinkClicked.
        Ui.Run(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.LinkLabCliente, {New LinkLabelLinkClickedEventArgs(New LinkLabel.Link())}))
        Dim pad As CliForQuery.CliForNote = Ui.Run(Function() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().FirstOrDefault())
        Assert.NotNull(pad)
        ' The pad is for customer 1, the note's customer.
        Assert.Equal(1, Ui.Run(Function() pad.CliForID))
        Ui.Run(Sub() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().ToList().ForEach(Sub(p) p.Close()))
    End Sub

    ' The label window opens for delivery notes and loads a note's lines, one label per piece.
    <Fact>
    Public Sub LabelsForANote()
        ' A transport document, number 17, with 2 KR100 and 3 LA01.
        Dim id As Integer = Note(1, "PRETRASP", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Db.Exec("UPDATE Bolle SET Numero = 17 WHERE ID = @p0", id)
        Open()
        Ui.Run(Sub() F.MenuStampaEti.PerformClick())
        Dim eti As StampaEtichette.StampaEtiForm = Ui.Run(Function() Application.OpenForms.OfType(Of StampaEtichette.StampaEtiForm)().First())
        Assert.Equal("Bolle", eti.DocumentoTipo)
        Ui.Run(Sub()
                   eti.Controls.Find("txbDocNum", True)(0).Text = "17"
                   ' Loading by number gives one row per note line, its amount as the count of
                   ' labels.
                   CType(eti.Controls.Find("butCarica", True)(0), Button).PerformClick()
               End Sub)
        Assert.Equal("KR100:2,LA01:3", Ui.Run(Function() String.Join(",", CType(eti.Controls.Find("GridEtichette", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("ModID").Value & ":" & r.Cells("Anzahl").Value))))
        Ui.Run(Sub() eti.Close())
    End Sub

    ' "Drucken" opens the print window with the notes and their totals.
    <Fact>
    Public Sub OpensThePrintWindow()
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,1,40")
        Open()
        Ui.Run(Sub() F.MenuStampa.PerformClick())
        Dim p As Bolle.BolleStampa = Ui.Run(Function() Application.OpenForms.OfType(Of Bolle.BolleStampa)().First())
        Assert.Equal(1, Ui.Run(Function() p.DataViewBolle.Count))
        ' Total 2 * 25 + 1 * 40 = 90 in TotBolla.
        Assert.Equal(90D, Ui.Run(Function() CDec(p.DataViewBolle(0)("TotBolla"))))
        Assert.Equal("", Messages())
    End Sub

    ' The sales tables and the settings (on their sales page) open from the menu.
    <Fact>
    Public Sub OpenTheSalesTablesAndTheSettings()
        Dim opened As New List(Of String)
        Ui.OnDialog = Sub(d)
                          ' For the settings form the name of its open tab is recorded too; each
                          ' form is closed at once.
                          opened.Add(d.GetType().FullName & If(TypeOf d Is Impostazioni.ImpostazioniForm, ":" & CType(d, Impostazioni.ImpostazioniForm).TabControlName, ""))
                          d.Close()
                      End Sub
        Open()
        Ui.Run(Sub() F.MenuTabVendite.PerformClick())
        Ui.Run(Sub() F.MenuImpostazioni.PerformClick())
        ' The tables open first, then the settings on their sales tab.
        Assert.Equal("TabVendite.TabVenditeForm,Impostazioni.ImpostazioniForm:TabVendita", String.Join(",", opened))
    End Sub

    ' The chosen open notes up to a date are closed.
    <Fact>
    Public Sub ClosesDeliveryNotes()
        ' Two open notes, two days and one day old.
        Note(1, "PRECOMM", Date.Today.AddDays(-2), "LA01,-,-,1,40")
        Note(2, "PRECOMM", Date.Today.AddDays(-1), "LA01,-,-,1,40")
        Open()
        Ui.Run(Sub() F.MenuCloseBolle.PerformClick())
        Dim c As Bolle.CloseBolle = Ui.Run(Function() Application.OpenForms.OfType(Of Bolle.CloseBolle)().First())
        Ui.Run(Sub()
                   Dim g As DataGridView = c.Controls.OfType(Of DataGridView)().First()
                   ' Selez is ticked on the first grid row, the older note.
                   CType(g.DataSource, DataTable).Rows(0)("Selez") = True
                   c.Controls.OfType(Of Button)().First(Function(b) b.Text = "Abschliessen").PerformClick()
               End Sub)
        Assert.Equal("1 Dokumente abgeschlossen", Messages())
        ' Evaso in ID order: the first note closed, the second still open.
        Assert.Equal("True,False", String.Join(",", Db.Query("SELECT Evaso FROM Bolle ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        Ui.Run(Sub() c.Close())
    End Sub

    ' With "no stock booking" ticked, a saved note books neither stock nor archive rows.
    <Fact>
    Public Sub SkipsStockAndArchiveBooking()
        Setting("MagActive", "1")
        Setting("ArchActive", "1")
        Open()
        ' The box is ticked before the note is made; its line is saved all the same.
        Ui.Run(Sub() F.CheckMagaz.Checked = True)
        NewCommissione("Holzwerk Alpin")
        TypeLine("LA01", "-", "-", 2)
        Toolbar(0)
        Assert.Equal(1, Db.Query("SELECT ID FROM BolleDetail").Rows.Count)
        Assert.Equal(0, Db.Query("SELECT ModID FROM ArtMagaz").Rows.Count)
        Assert.Equal(0, Db.Query("SELECT ID FROM Archivio").Rows.Count)
    End Sub

    ' The print window as the menu of the delivery-note window opens it.
    Private Function OpenPrintWindow() As Bolle.BolleStampa
        ' Opens the delivery-note window and from it the print window, then returns the print
        ' window found among the open forms; F stays set for the test.
        Open()
        Ui.Run(Sub() F.MenuStampa.PerformClick())
        Return Ui.Run(Function() Application.OpenForms.OfType(Of Bolle.BolleStampa)().First())
    End Function

    ' The print window lists the notes of the last days; "erledigt" shows the closed ones, and
    ' a wider date range the older ones.
    <Fact>
    Public Sub ListsNotesForPrinting()
        ' Notes: 1 today, open, 2 * 25 = 50; 2 yesterday, a closed transport document, 40; 3 from
        ' 200 days back, 2 * 40 = 80.
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        Dim closed As Integer = Note(2, "PRETRASP", Date.Today.AddDays(-1), "LA01,-,-,1,40")
        Db.Exec("UPDATE Bolle SET Evaso = 1 WHERE ID = @p0", closed)
        Note(2, "PRECOMM", Date.Today.AddDays(-200), "LA01,-,-,2,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        ' Each listed note as ID and total rounded to a whole number, in list order.
        Dim listed As Func(Of String) = Function() Ui.Run(Function() String.Join(",", p.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("ID") & ":" & CDec(r("TotBolla")).ToString("0"))))
        ' By default the open note of the last days is listed alone.
        Assert.Equal("1:50", listed())
        Ui.Run(Sub() p.RadioEvaso.Checked = True)
        ' "erledigt" lists the closed note alone.
        Assert.Equal("2:40", listed())
        Ui.Run(Sub()
                   ' The date panel opens, its start moves 365 days back and is confirmed; with
                   ' all notes shown, the oldest comes first.
                   p.butSelData.PerformClick()
                   p.DateTimeDa.Value = Date.Today.AddDays(-365)
                   p.butSelDataOk.PerformClick()
                   p.RadioAll.Checked = True
               End Sub)
        Assert.Equal("3:80,2:40,1:50", listed())
        Assert.Equal("", Messages())
    End Sub

    ' Each note names its own pool customer; one whose pool customer is gone names no other.
    <Fact>
    Public Sub EachNoteNamesItsOwnPoolCustomer()
        Dim a As Integer = Note(1, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Dim b As Integer = Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        ' Note a points to customer 2, note b to 9, which no customer has.
        Db.Exec("UPDATE Bolle SET PoolCliID = 2 WHERE ID = @p0", a)
        Db.Exec("UPDATE Bolle SET PoolCliID = 9 WHERE ID = @p0", b)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolQryPoolCliSenzaDistributor', N'True')")
        ' The pool descriptions of a view, ordered by note ID and joined with "|".
        Dim pools As Func(Of DataView, String) = Function(v) Ui.Run(Function() String.Join("|", v.Cast(Of DataRowView)().OrderBy(Function(r) CInt(r("ID"))).Select(Function(r) r("PoolCliDesc").ToString())))
        Open()
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' The edit list shows ID and name, and "9 - " with no name; the print window shows the
        ' name alone and nothing for 9.
        Assert.Equal("2 - Krippenhaus Bayern|9 - ", pools(F.DataViewBolle))
        Ui.Run(Sub() F.MenuStampa.PerformClick())
        Dim p As Bolle.BolleStampa = Ui.Run(Function() Application.OpenForms.OfType(Of Bolle.BolleStampa)().First())
        Assert.Equal("Krippenhaus Bayern|", pools(p.DataViewBolle))
    End Sub

    ' The preview of the chosen note shows its page; a customer without phone, province or
    ' address previews as well.
    <Fact>
    Public Sub PreviewsTheNote()
        ' The note belongs to customer 2, who has no phone.
        Note(2, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,1,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Ui.Run(Sub() p.butPreview.PerformClick())
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().First())
        Dim pages As Integer = -1
        Ui.WaitFor(Function()
                       ' The preview's private page list is read through reflection; it is Nothing
                       ' until the pages are rendered, so WaitFor polls until it is set.
                       Dim infos = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pv.PrintPreviewControl), Array)
                       If infos IsNot Nothing Then pages = infos.Length
                       Return infos IsNot Nothing
                   End Function)
        Ui.Run(Sub() pv.Close())
        Assert.Equal(1, pages)
    End Sub

    ' The chosen note printed on the printer of the print dialog (PDFCreator) holds its lines and total.
    <Fact>
    Public Sub PrintsTheNote()
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        Dim text As String = PdfText(PdfFolder, since, "Laterne")
        ' The pattern needs the customer, the document title, each line in its columns
        ' (code/size/colour, description, size, colour, amount, price, total) and the total 170;
        ' [.,] accepts either decimal separator.
        Assert.Matches("Holzwerk Alpin(.|\n)*Kommissionsschein(.|\n)*KR100/10/NA +Hirte +10 cm +natur +2 +25[.,]00 +50[.,]00(.|\n)*LA01 +Laterne +3 +40[.,]00 +120[.,]00(.|\n)*170[.,]00", text)
    End Sub

    ' For a transport document whose shipping terms are not in their table: it prints with its lines.
    <Fact>
    Public Sub TransportDocumentWithUnknownShippingTermsIsPrinted()
        Dim id As Integer = Note(2, "PRETRASP", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        ' Number 12 and terms FRANCO, which no row of their table has.
        Db.Exec("UPDATE Bolle SET Numero = 12, Porto = N'FRANCO' WHERE ID = @p0", id)
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        ' The lines are printed although the terms are unknown.
        Assert.Matches("KR100/10/NA +Hirte(.|\n)*LA01 +Laterne +3", PdfText(PdfFolder, since, "Laterne"))
    End Sub

    ' A saved transport document opens the print window on that note alone.
    <Fact>
    Public Sub TransportDocumentOpensItsPrintAfterSave()
        Setting("BolNoPrtAfterSave", "0")
        ' The counter stands at 7, so the new transport document gets 8.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, N'7')", "Int32ProgPRETRASP" & Date.Today.Year)
        ' An earlier note, ID 1, shares the date, so the print window has to narrow to the new
        ' note.
        Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuTrasporto.PerformClick())
        TypeLine("LA01", "-", "-", 2)
        Dim shown As String = Nothing
        ' The handler records the print window's BollaID and the numbers it lists, when it lists
        ' any, and closes every dialog.
        Ui.OnDialog = Sub(d)
                          Dim p As Bolle.BolleStampa = TryCast(d, Bolle.BolleStampa)
                          If p IsNot Nothing AndAlso p.DataViewBolle.Count > 0 Then
                              shown = p.BollaID & ":" & String.Join(",", p.DataViewBolle.Cast(Of DataRowView)().Select(Function(r) r("Numero")))
                          End If
                          d.Close()
                      End Sub
        Toolbar(0)
        ' The new note has ID 2 and number 8.
        Assert.Equal("2:8", shown)
    End Sub

    ' The note's PDF is written under the PDF folder of the settings and handed to the e-mail form.
    <Fact>
    Public Sub PdfHandedToTheEmailForm()
        ' A fresh root per run; the PDFs go to its PDF_Aftraege subfolder, which is deleted at the
        ' end.
        Dim root As String = Path.Combine(Path.GetTempPath(), "BollePdf" & Date.Now.Ticks)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", root)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolPdfEmailActive', N'True')")
        ' The customer gets an e-mail address for the mail form.
        Db.Exec("UPDATE Clienti SET EmailDitta = N'alpin@example.com' WHERE ID = 1")
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Dim mail As String = Nothing
        Ui.OnDialog = Sub(d)
                          Dim m As EmailPdfDoc.EmailTextForm = TryCast(d, EmailPdfDoc.EmailTextForm)
                          If m IsNot Nothing Then mail = m.Subject & "|" & m.PdfFilePath
                          d.Close()
                      End Sub
        Ui.Run(Sub()
                   ' The first note is selected before the PDF button is clicked.
                   p.DataGridBolle.Select(0)
                   p.butPDF.PerformClick()
               End Sub)
        ' Year, month and day without leading zeros, as the file name is built; commission notes
        ' carry no number, so the subject ends with "Nr. ".
        Dim name As String = "Kommissionsschein_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#1_KN1.pdf"
        Assert.Equal("Kommissionsschein vom " & Date.Today.ToShortDateString() & " Nr. |" & root & "\PDF_Aftraege\" & name, mail)
        ' With since a minute back, the PDF just written counts.
        Assert.Matches("KR100/10/NA +Hirte(.|\n)*170[.,]00", PdfText(Path.Combine(root, "PDF_Aftraege"), Date.Now.AddMinutes(-1), "Laterne"))
        Directory.Delete(root, True)
    End Sub

    ' With three notes of three customers: the second one clicked is the current note of
    ' the window, and the preview, the print and the PDF are that note with its own customer and lines.
    <Fact>
    Public Sub TheClickedNoteOfSeveralIsPrinted()
        Dim root As String = Path.Combine(Path.GetTempPath(), "BollePdf" & Date.Now.Ticks)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", root)
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, Status) VALUES (N'Figuren Tirol', N'Innsbruck', N'Deu', N'BASE', 0)")
        ' Three notes: customer 1 two days back, customer 2 yesterday with two lines, customer 4
        ' today.
        Note(1, "PRECOMM", Date.Today.AddDays(-2), "KR100,10,NA,2,25")
        Note(2, "PRECOMM", Date.Today.AddDays(-1), "LA01,-,-,3,40", "KR100,12,NA,1,30")
        Note(4, "PRECOMM", Date.Today, "KR100,12,NA,5,30")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Ui.Run(Sub()   ' a click on the row header of the second note
                   ' The click point is the middle of the row header, 3 pixels into the second
                   ' row; mouse down and up are raised through the protected handlers, as a real
                   ' click raises them.
                   Dim a As New MouseEventArgs(MouseButtons.Left, 1, p.DataGridBolle.RowHeaderWidth \ 2, p.DataGridBolle.GetCellBounds(1, 0).Y + 3, 0)
                   For Each m As String In {"OnMouseDown", "OnMouseUp"}
                       GetType(DataGrid).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.DataGridBolle, {a})
                   Next
                   p.butPreview.PerformClick()
               End Sub)
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().First())
        Assert.True(Ui.WaitFor(Function() GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pv.PrintPreviewControl) IsNot Nothing))
        Ui.Run(Sub() pv.Close())
        ' After the preview the grid's current row is note 2, and the detail view lists its lines.
        Assert.Equal("2:LA01,KR100", Ui.Run(Function() p.DataGridBolle.Item(p.DataGridBolle.CurrentRowIndex, 0) & ":" & String.Join(",", p.DataViewBolleDetail.Cast(Of DataRowView)().Select(Function(r) r("ModID")))))
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        ' LA01 3 * 40 = 120 plus KR100 size 12 1 * 30 = 30 gives 150 under "Summe"; the pattern
        ' also needs the second customer and "Nr.: 2".
        Dim second As String = "Krippenhaus Bayern(.|\n)*Nr.: 2\s(.|\n)*LA01 +Laterne +3 +40[.,]00 +120[.,]00\s+KR100/12/NA +Hirte +12 cm +natur +1 +30[.,]00 +30[.,]00\s+Summe +150[.,]00"
        ' The same pattern must hold for the printed PDF and for the one the PDF button writes.
        Assert.Matches(second, PdfText(PdfFolder, since, "Krippenhaus"))
        Ui.Run(Sub() p.butPDF.PerformClick())
        Assert.Matches(second, PdfText(Path.Combine(root, "PDF_Aftraege"), since, "Krippenhaus"))
        Directory.Delete(root, True)
    End Sub

    ' Landscape chosen in the page setup is kept for the preview; the font dialog starts from the
    ' font of the settings (SalesFont "Verdana;8;Regular"; the family is the machine's stand-in font).
    <Fact>
    Public Sub PageAndFontSetup()
        Note(1, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        ' The page setup dialog is walked control by control for the landscape option in English
        ' or German, its "&" removed; the option is ticked and the dialog confirmed.
        Ui.OnDialog = Sub(d)
                          Dim all As New List(Of Control)
                          Dim walk As Action(Of Control) = Sub(c)
                                                               all.Add(c)
                                                               For Each x As Control In c.Controls
                                                                   walk(x)
                                                               Next
                                                           End Sub
                          walk(d)
                          Dim r As RadioButton = all.OfType(Of RadioButton)().FirstOrDefault(Function(x) x.Text.Replace("&", "").ToLower().Contains("landscape") OrElse x.Text.Replace("&", "").Contains("Quer"))
                          If r IsNot Nothing Then r.Checked = True
                          d.AcceptButton.PerformClick()
                      End Sub
        Ui.Run(Sub() p.butPageSetup.PerformClick())
        ' No handler for the preview, which is found among the open forms instead.
        Ui.OnDialog = Nothing
        Ui.Run(Sub() p.butPreview.PerformClick())
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().First())
        Assert.True(Ui.Run(Function() pv.Document.DefaultPageSettings.Landscape))
        Ui.Run(Sub() pv.Close())
        ' Messages so far are dropped, so the last check sees only those of the font setup.
        Messages()
        Dim font As String = Nothing
        Ui.OnDialog = Sub(d)
                          ' The font is read while the dialog is shown, so it is the starting
                          ' font: size 8, style Regular.
                          font = p.FontDialog1.Font.Size & " " & p.FontDialog1.Font.Style.ToString()
                          d.AcceptButton.PerformClick()
                      End Sub
        Ui.Run(Sub() p.butFontSetup.PerformClick())
        Assert.Equal("8 Regular", font)
        Assert.Equal("", Messages())
    End Sub

    ' The shipping addresses of the chosen notes go to the address print, one per customer.
    <Fact>
    Public Sub AddressListOfTheChosenNotes()
        ' Customer 2 has a shipping address, and note b carries it too.
        Db.Exec("UPDATE Clienti SET SpedNome = N'Lager Nord', SpedLoc = N'Rosenheim' WHERE ID = 2")
        Dim a As Integer = Note(1, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Dim b As Integer = Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Db.Exec("UPDATE Bolle SET SpedNome = N'Lager Nord', SpedLoc = N'Rosenheim' WHERE ID = @p0", b)
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Ui.Run(Sub()
                   ' Both rows are selected before the address print.
                   p.DataGridBolle.Select(0)
                   p.DataGridBolle.Select(1)
                   p.butStampaIndirizzi.PerformClick()
               End Sub)
        Dim st As ClientiFornitori.CliForStampa = Ui.Run(Function() Application.OpenForms.OfType(Of ClientiFornitori.CliForStampa)().First())
        ' One address row per customer: customer 1 with no shipping name, customer 2 with it.
        Assert.Equal("1:,2:Lager Nord", Ui.Run(Function() String.Join(",", st.TblIndirizzi.Rows.Cast(Of DataRow)().OrderBy(Function(r) r("CliForID")).Select(Function(r) r("CliForID") & ":" & r("SpedNome").ToString()))))
        Ui.Run(Sub() st.Close())
    End Sub

    ' The labels of the chosen notes (not of cash sales) go to the label print.
    <Fact>
    Public Sub LabelsOfTheChosenNotes()
        Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        ' The second note is a cash sale of customer 3.
        Note(3, "PRECASH", Date.Today, "LA01,-,-,1,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Ui.Run(Sub()
                   p.DataGridBolle.Select(0)
                   p.DataGridBolle.Select(1)
                   p.butStampaEtichette.PerformClick()
               End Sub)
        Dim eti As StampaEtichette.StampaEtiForm = Ui.Run(Function() Application.OpenForms.OfType(Of StampaEtichette.StampaEtiForm)().First())
        ' The commission note alone is passed on; the cash sale is left out.
        Assert.Equal("1", Ui.Run(Function() String.Join(",", eti.TblDocumenti.Rows.Cast(Of DataRow)().Select(Function(r) r("DocID")))))
        ' Its one line gives KR100 with a count of 2.
        Assert.Equal("KR100:2", Ui.Run(Function() String.Join(",", CType(eti.Controls.Find("GridEtichette", True)(0), DataGridView).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("ModID").Value & ":" & r.Cells("Anzahl").Value))))
        Ui.Run(Sub() eti.Close())
    End Sub

    ' The package list opens from the print window.
    <Fact>
    Public Sub OpensThePackageList()
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Ui.Run(Sub() p.butPackageList.PerformClick())
        Dim pl As PackageList.PackageListForm = Ui.Run(Function() Application.OpenForms.OfType(Of PackageList.PackageListForm)().FirstOrDefault())
        Assert.NotNull(pl)
        Ui.Run(Sub() pl.Dispose())
    End Sub

    ' A typed password does not unlock the "Preparato" flags (the settings ship none); behind
    ' the unlock, the notes of the chosen period are marked prepared and saved.
    <Fact>
    Public Sub PreparatoFlagBehindItsPassword()
        Dim old As Integer = Note(1, "PRECOMM", Date.Today.AddDays(-40), "LA01,-,-,1,40")
        Note(2, "PRECOMM", Date.Today, "LA01,-,-,1,40")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Ui.Run(Sub() p.txbPwd.Text = "geheim")
        ' The typed password leaves the save button hidden.
        Assert.False(Ui.Run(Function() p.ButSavePreparato.Visible))
        ' Behind the unlock: what its button does.
        Ui.Run(Sub() GetType(Bolle.BolleStampa).GetMethod("butPwd_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p, {p, EventArgs.Empty}))
        ' With the unlock button's handler called directly, setting all is chosen and saved.
        Ui.Run(Sub() p.RadioPreparatoSetAll.Checked = True)
        Ui.Run(Sub() p.ButSavePreparato.PerformClick())
        Assert.Equal("Auftragseinstellungen wurden gespeichert; das Programm wird nun geschlossen", Messages())
        ' Preparato in ID order: the first note, 40 days old, marked; the second, from today, not.
        Assert.Equal("True,False", String.Join(",", Db.Query("SELECT Preparato FROM Bolle ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    ' The order a line came from opens from the line's context menu.
    <Fact>
    Public Sub OpensTheSourceOrderOfALine()
        Dim id As Integer = Note(1, "PRECOMM", Date.Today, "KR100,10,NA,2,25")
        ' The order points to the note, and the update below links the note line to order 1.
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, BollaID, PoolCliID, Evaso) VALUES (@p0, 5, 1, N'MAIN', @p1, 0, 1)", Date.Today.AddDays(-3), id)
        Db.Exec("UPDATE BolleDetail SET OrdID = 1, OrdDetailID = 1")
        Dim p As Bolle.BolleStampa = OpenPrintWindow()
        Dim shown As Integer = -1
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is Ordini.OrdiniStampa Then shown = CType(d, Ordini.OrdiniStampa).OrdineID
                          d.Close()
                      End Sub
        Ui.Run(Sub()
                   p.BindingContext(p.DataViewBolle).Position = 0
                   ' The detail view is filtered to the note's lines, so the context menu acts on
                   ' a line of it.
                   p.DataViewBolleDetail.RowFilter = "BollaID=" & id
                   ContextClick(p.ContextMenuBolleSta, "Bestellung Abrufen-Drucken")
               End Sub)
        ' The order print window opens for order 1.
        Assert.Equal(1, shown)
    End Sub

#Region " Rules the jobs rest on "

    Private Function Rows(sql As String) As String
        ' Any query's rows as comma-joined fields, rows joined by " | "; numbers as in Lines, so
        ' 125.00 shows as 125.
        Return String.Join(" | ", Db.Query(sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse TypeOf v Is Double, CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture), CStr(v))))))
    End Function

    ' A saved note edited again books only the differences: a changed amount, a deleted line back into
    ' stock; the archive gets the old line negative and the new one.
    <Fact>
    Public Sub StockAndArchiveFollowTheEditsOfASavedNote()
        Setting("MagActive", "1")
        Setting("ArchActive", "1")
        Open()
        NewCommissione("Holzwerk Alpin")
        TypeLine("KR100", "10", "NA", 2)
        TypeLine("LA01", "-", "-", 3)
        ' The first save books 2 KR100 and 3 LA01 out, with archive rows 2 * 25 = 50 and 3 * 40 =
        ' 120.
        Toolbar(0)
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' The saved note is reopened; KR100 goes to 5 and the LA01 line is deleted.
        Toolbar(1)
        Ui.Run(Sub()
                   F.DataViewDetail(0)("Quantita") = 5
                   F.DataViewDetail(1).Delete()
               End Sub)
        Toolbar(0)
        Assert.Equal("", Messages())
        Assert.Equal("KR100,10,NA,5,25,125", Lines())
        ' Stock: KR100 2 + 3 = 5 out; LA01 3 back in, leaving 0.
        Assert.Equal("KR100,5 | LA01,0", Rows("SELECT ModID, QOut FROM ArtMagaz ORDER BY ModID"))
        ' Archive sums: KR100 2 - 2 + 5 = 5 and 50 - 50 + 125 = 125; LA01 3 - 3 = 0.
        Assert.Equal("KR100,5,125 | LA01,0,0", Rows("SELECT ModID, SUM(Quantita), SUM(Importo) FROM Archivio GROUP BY ModID ORDER BY ModID"))
        ' The booking row follows the new total, 125.
        Assert.Equal("125", Rows("SELECT Importo3 FROM PartiCli"))
    End Sub

    ' Transport documents are numbered one after the other; a date after the editing period is refused.
    <Fact>
    Public Sub TransportDocumentsAreNumberedInTurnAndCheckTheirDate()
        ' The year's transport counter starts at 41.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, N'41')", "Int32ProgPRETRASP" & Date.Today.Year)
        Open()
        For Each c As String In {"Holzwerk Alpin", "Krippenhaus Bayern"}
            PickCustomer(c)
            Ui.Run(Sub() F.MenuTrasporto.PerformClick())
            TypeLine("LA01", "-", "-", 1)
            ' The second note gets a date ten days ahead; leaving the field shows the range
            ' message and the date is not taken.
            If c = "Krippenhaus Bayern" Then
                Ui.Run(Sub()
                           F.txbDocData.Text = Date.Today.AddDays(10).ToShortDateString()
                           Leave(F.txbDocData)
                       End Sub)
                Assert.StartsWith("Die Eingabe muss zwischen", Messages())
            End If
            Toolbar(0)
        Next
        ' Numbers 42 and 43 in turn for customers 1 and 2, and the counter is left at 43.
        Assert.Equal("42,1 | 43,2", Rows("SELECT Numero, CliID FROM Bolle ORDER BY ID"))
        ' No note holds the refused date.
        Assert.Equal(Date.Today, CDate(Db.Query("SELECT MAX(Data) FROM Bolle").Rows(0)(0)).Date)
        Assert.Equal("43", Rows("SELECT VarValue FROM Control WHERE VarName = N'Int32ProgPRETRASP" & Date.Today.Year & "'"))
    End Sub

    ' A note from an order books the delivered amounts on the order lines; the next note from the same
    ' order offers only the rest, and the order keeps the first note as its reference.
    <Fact>
    Public Sub OrderLinesCountTheDeliveredAmounts()
        Setting("BolleDaOrdini", "1")
        Db.Exec("INSERT INTO Ordini (Data, Numero, CliID, MagID, OperatoreID, PagamentoID, AgenteID, VettoreID, Porto, CausaleTraspID, PoolCliID) VALUES (@p0, 5, 1, N'MAIN', N'MARIA', N'-', N'-', N'-', N'-', N'-', 0)", Date.Today.AddDays(-3))
        ' An order of 3 KR100 at 25.
        Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl) VALUES (1, N'KR100', N'10', N'NA', N'KRIPPE', N'Hirte', 3, 25, 75, 0, 0, 0, 0, @p0)", Art)
        Open()
        PickCustomer("Holzwerk Alpin")
        Ui.Run(Sub() F.MenuCommDaOrdine.PerformClick())
        ' The first note delivers 2 of the 3.
        Ui.Run(Sub() F.DataViewDetail(0)("Quantita") = 2)
        Toolbar(0)
        ' QEvaso 2, and the order stays open.
        Assert.Equal("2,False", Rows("SELECT OrdiniDetail.QEvaso, Ordini.Evaso FROM OrdiniDetail INNER JOIN Ordini ON Ordini.ID = OrdiniDetail.OrdineID"))
        ' The second note offers the remaining 3 - 2 = 1: 1 * 25 = 25.
        Ui.Run(Sub() F.MenuCommDaOrdine.PerformClick())
        Assert.Equal("KR100,1,25,25", Shown())
        Toolbar(0)
        ' QEvaso reaches 3, and BollaID stays 1, the first note's ID.
        Assert.Equal("3,1", Rows("SELECT OrdiniDetail.QEvaso, Ordini.BollaID FROM OrdiniDetail INNER JOIN Ordini ON Ordini.ID = OrdiniDetail.OrdineID"))
        Assert.Equal("", Messages())
    End Sub

#End Region

End Class
