' Ordini, the order print (Ordini.OrdiniStampa): each of its jobs as the order window's menu and
' its save open it, on orders made for the try; then the VAT rules of the printed totals.
Imports System.Drawing
Imports System.IO

Public Class OrdiniStampaTests
    Implements IDisposable

    ''' <summary>
    ''' The test database every fixture row goes through, from the constructor and from Order; it is
    ''' named after this class.
    ''' </summary>
    Private ReadOnly Db As New TestDb(NameOf(OrdiniStampaTests))
    ''' <summary>
    ''' Undo actions queued by Setting, by the constructor's picture folder and by the tests that
    ''' make a PDF root; Dispose runs them newest first.
    ''' </summary>
    Private ReadOnly Restore As New List(Of Action)
    ''' <summary>
    ''' The order window that OpenPrint and the save tests open; the print window itself is found
    ''' through Application.OpenForms.
    ''' </summary>
    Private F As Ordini.OrdiniForm

    ''' <summary>
    ''' Stored as CodControl of the KR100 article detail, and of every order line that Order builds
    ''' with a size; lines whose MisID is "-" get ArtSolo instead.
    ''' </summary>
    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour
    ''' <summary>
    ''' The folder where PdfText waits for the printed PDFs. The tests that print share it and tell
    ''' their files apart by a customer name unique to each test, while the e-mail and save-PDF
    ''' tests use their own root in the temp folder.
    ''' </summary>
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ' A price list, two articles; an Italian customer with a VAT number and a German one without.
    ' The company logos the confirmation prints come from a picture folder of this class.
    Public Sub New()
        ' A handler or queued answers left over by an earlier test would otherwise answer this
        ' test's dialogs.
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        ' Drains the message log, so that each test's closing Assert.Equal("", Messages()) sees
        ' only what that test raised.
        Messages()
        ' "1" keeps a save from going on to the print dialog; PrintsDirectlyAfterSaving sets "0",
        ' and Dispose's reverse order restores this value and then the original.
        Setting("OrdNoPrtAfterSave", "1")
        ' The ticks make the folder unique, so a run never finds the logo of an earlier run.
        Dim pics As String = Path.Combine(Path.GetTempPath(), "OrdStaPics" & Date.Now.Ticks)
        Setting("PicturePath", pics)
        ' The logo path carries the company key number of the configuration,
        ' "Logo<number>/Logo.jpg" under PicturePath, so the file lands where the confirmation
        ' looks for it.
        Dim logo As String = pics & "/Logo" & New Config.Config().GetDittaKeyNbr() & "/Logo.jpg"
        Directory.CreateDirectory(Path.GetDirectoryName(logo))
        ' A blank 120 by 40 bitmap saved as JPEG is enough to be a loadable image.
        Using b As New Bitmap(120, 40)
            b.Save(logo, Imaging.ImageFormat.Jpeg)
        End Using
        Restore.Add(Sub() Directory.Delete(pics, True))
        ' Both customers point to this list through Listino, so its prices, 25 and 40, are the
        ' ones in every expected total.
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (N'KRIPPE', N'Krippenfiguren', N'Krippen', 1)")
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Hirte')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (N'LA01', N'120 articolo prop no mis-col', N'KRIPPE', N'Laterne')")
        ' Each array holds ModID, MisID, ColID, price and CodControl. "-" marks LA01 as having no
        ' size or colour, so its MisCm stays empty, while KR100 gets "10 cm".
        For Each a As String() In {New String() {"KR100", "10", "NA", "25", Art}, New String() {"LA01", "-", "-", "40", ArtSolo}}
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(4))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), CDec(a(3)))
        Next
        ' The tests address this customer as ID 1 and the next as ID 2, so the order of these two
        ' inserts matters; only this one has a VAT number, which the VAT tests rely on.
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, Piva, Status) VALUES (N'Holzwerk Alpin', N'Via Roma 1', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', N'IT01234567890', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Status) VALUES (N'Krippenhaus Bayern', N'Marktplatz 2', N'83471', N'Berchtesgaden', N'DEUTSCHLAND', N'Deu', N'BASE', 0)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        ' Runs on the UI thread; the forms of the Ordini namespace and any preview still open are
        ' disposed in reverse of the OpenForms order, so the next test starts with no window.
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Ordini" OrElse TypeOf x Is PrintPreviewDialog).Reverse().ToList().ForEach(Sub(x) x.Dispose()))
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
    End Sub

#Region " Helpers "

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        ' The old value is read before the write, so the queued action puts back what was there
        ' before this test.
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    Private Shared Function Messages() As String
        ' The lock covers both the join and the clear, so a message added between the two is not
        ' lost.
        SyncLock Ui.Messages
            ' Gives "" when nothing was recorded, which is what the tests compare against.
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    ' A saved order of the customer (1 or 2) of that date, with its lines "ModID,MisID,ColID,Quantita,Prezzo" each.
    Private Function Order(cliID As Integer, data As Date, ParamArray lines As String()) As Integer
        ' The header is neither prepared nor delivered, has pool customer 0 and fixed codes for
        ' warehouse, operator, layout and transport reason; payment, agent, carrier and Porto are
        ' "-".
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, BollaID, Preparato, Evaso, PoolCliID, LayoutInsegna, OperatoreID, CausaleTraspID, PagamentoID, AgenteID, VettoreID, Porto) " &
                "VALUES (@p0, @p1, N'MAIN', 0, 0, 0, 0, N'universal', N'MARIA', N'VENDITA', N'-', N'-', N'-', N'-')", data, cliID)
        ' The highest ID is taken as the new order's, which holds as long as nothing else inserts
        ' orders in between.
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Ordini").Rows(0)(0))
        For Each l As String In lines
            Dim v As String() = l.Split(","c)
            ' Importo is quantity times price: "KR100,10,NA,2,25" stores 50.
            Dim q As Decimal = CDec(v(3)), pr As Decimal = CDec(v(4))
            ' Descriptions follow the constructor's articles: a "-" size gives an empty size text
            ' and ArtSolo, and a "-" colour gives no colour text. QEvaso and QPreparato start at
            ' 0, so the whole line is outstanding.
            Db.Exec("INSERT INTO OrdiniDetail (OrdineID, ModID, MisID, ColID, Gruppo, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, CodControl, OffDetailID, OffID, OrdiniForID) " &
                    "VALUES (@p0, @p1, @p2, @p3, N'KRIPPE', @p7, @p8, @p9, @p4, @p5, @p6, 0, 0, 0, @p10, 0, 0, 0)", id, v(0), v(1), v(2), q, pr, q * pr,
                    If(v(0) = "LA01", "Laterne", "Hirte"), If(v(1) = "-", "", v(1) & " cm"), If(v(2) = "-", "", "natur"), If(v(1) = "-", ArtSolo, Art))
        Next
        Return id
    End Function

    ' The order window from the start, and its menu "Drucken": the print window it opens.
    Private Function OpenPrint() As Ordini.OrdiniStampa
        ' Opened anew each time, so the print window starts from the order window's defaults.
        F = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        ' The click runs on the UI thread; the print window may appear only afterwards.
        Ui.Run(Sub() F.MenuStampa.PerformClick())
        Dim p As Ordini.OrdiniStampa = Nothing
        ' Polls OpenForms until the print window shows; if it never does, the test fails here.
        Assert.True(Ui.WaitFor(Function()
                                   p = Application.OpenForms.OfType(Of Ordini.OrdiniStampa)().FirstOrDefault()
                                   Return p IsNot Nothing
                               End Function))
        Return p
    End Function

    ' The orders listed: "ID:RagioneSoc:TotOrdine" each.
    Private Shared Function Listed(p As Ordini.OrdiniStampa) As String
        ' TotOrdine is rounded to whole units; an order of 2 × 25 plus 3 × 40 lists as 170.
        Return Ui.Run(Function() String.Join(",", p.DataViewOrdini.Cast(Of DataRowView)().Select(Function(r) r("ID") & ":" & CStr(r("RagioneSoc")) & ":" & CDec(r("TotOrdine")).ToString("0"))))
    End Function

    ' The lines the detail grid shows for the current order: "ModID,Quantita,Importo" each.
    Private Shared Function Shown(p As Ordini.OrdiniStampa) As String
        ' Reads the detail grid's DataSource as a DataView, so it shows what the grid is bound to
        ' for the current order, not the rows on screen.
        Return Ui.Run(Function() String.Join(" | ", CType(p.DataGridOrdiniDetail.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("ModID") & "," & CDec(r("Quantita")).ToString("0") & "," & CDec(r("Importo")).ToString("0"))))
    End Function

    ' Chooses the order in the list, as a click on its row header does.
    Private Shared Sub Choose(p As Ordini.OrdiniStampa, id As Integer)
        Ui.Run(Sub()
                   ' FindIndex gives -1 when the order is not listed.
                   Dim i As Integer = p.DataViewOrdini.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = id)
                   ' The binding position moves the current order, which the detail grid follows
                   ' (see Shown).
                   p.BindingContext(p.DataViewOrdini).Position = i
                   ' Select adds the row to the grid's selection without clearing rows already
                   ' selected, so tests that selected others first unselect them afterwards.
                   p.DataGridOrdini.Select(i)
               End Sub)
    End Sub

    ' The print dialogs answered with OK (the PDFCreator printer), other modal forms cancelled.
    Private Shared Sub PrintOk()
        ' A dialog titled "Print" that has an accept button is confirmed, printing to the default
        ' printer; every other dialog is cancelled.
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing AndAlso d.Text = "Print" Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.Cancel
    End Sub

    ' The text of a PDF of the folder written since the time given that holds the marker.
    Private Shared Function PdfText(folder As String, since As Date, marker As String) As String
        ' Printing writes the PDF some time after the click, so the folder is polled every half
        ' second for up to 40 seconds.
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(folder) Then
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    ' Files written before this test are skipped; the one second of slack allows
                    ' for coarse file times.
                    If File.GetLastWriteTime(pdf) < since.AddSeconds(-1) Then Continue For
                    ' pdftotext with -layout writes the text to standard output ("-") and keeps
                    ' the columns apart with spaces, which the " +" in the tests' patterns rely
                    ' on.
                    Using pr As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim t As String = pr.StandardOutput.ReadToEnd()
                        pr.WaitForExit()
                        ' The marker picks this test's PDF out of a folder shared with other
                        ' tests.
                        If t.Contains(marker) Then Return t
                    End Using
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Date.Now < until
        ' After the timeout an empty text is returned, so the caller's Assert.Matches fails.
        Return ""
    End Function

    ' The number of pages of the open preview.
    Private Shared Function PreviewPages() As Integer
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().First())
        Dim pages As Integer = -1
        Ui.WaitFor(Function()
                       ' The preview control's non-public page_infos field stays null until its
                       ' pages are laid out; its length is then the page count.
                       Dim infos = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pv.PrintPreviewControl), Array)
                       If infos IsNot Nothing Then pages = infos.Length
                       Return infos IsNot Nothing
                   End Function)
        ' The count stays -1 if the pages never appear; the preview is closed either way, so
        ' Dispose finds no preview from here.
        Ui.Run(Sub() pv.Close())
        Return pages
    End Function

#End Region

    ' The orders of the period are listed with their totals and lines; the state radios,
    ' a wider period and a single customer change the list.
    <Fact>
    Public Sub FetchesOrdersByPeriodStateAndCustomer()
        ' 2 × 25 + 3 × 40 gives the 170 listed below.
        Dim a As Integer = Order(1, Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Dim b As Integer = Order(2, Date.Today.AddDays(-1), "LA01,-,-,1,40")
        ' Both the header flag and the delivered quantities are set, so b counts as delivered for
        ' the state radios.
        Db.Exec("UPDATE Ordini SET Evaso = 1 WHERE ID = @p0", b)
        Db.Exec("UPDATE OrdiniDetail SET QEvaso = Quantita WHERE OrdineID = @p0", b)
        ' 200 days back falls outside the default period but inside the 365 days chosen below.
        Dim old As Integer = Order(2, Date.Today.AddDays(-200), "KR100,10,NA,4,25")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        ' b, from yesterday, comes before a, from today; old is missing, so the default period
        ' reaches yesterday but not 200 days back.
        Assert.Equal(b & ":Krippenhaus Bayern:40," & a & ":Holzwerk Alpin:170", Listed(p))
        Choose(p, a)
        Assert.Equal("KR100,2,50 | LA01,3,120", Shown(p))
        Ui.Run(Sub() p.RadioEvaso.Checked = True)
        Assert.Equal(b & ":Krippenhaus Bayern:40", Listed(p))
        Ui.Run(Sub() p.RadioDaEvadere.Checked = True)
        Assert.Equal(a & ":Holzwerk Alpin:170", Listed(p))
        ' The date window opens with butSelData; the start moves a year back and butSelDataOk
        ' applies it.
        Ui.Run(Sub()
                   p.RadioAll.Checked = True
                   p.butSelData.PerformClick()
                   p.DateTimeDa.Value = Date.Today.AddDays(-365)
                   p.butSelDataOk.PerformClick()
               End Sub)
        ' Listed by date, oldest first: old has a higher ID than b but comes first.
        Assert.Equal(old & ":Krippenhaus Bayern:100," & b & ":Krippenhaus Bayern:40," & a & ":Holzwerk Alpin:170", Listed(p))
        ' Checking CheckCliente opens the customer picker, where the handler makes Holzwerk
        ' Alpin's row current and presses OK.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              For Each r As DataGridViewRow In g.Rows
                                  If CStr(r.Cells("RagioneSoc").Value) = "Holzwerk Alpin" Then g.CurrentCell = r.Cells("RagioneSoc")
                              Next
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        Ui.Run(Sub() p.CheckCliente.Checked = True)
        Assert.Equal(a & ":Holzwerk Alpin:170", Listed(p))
        Assert.Equal("", Messages())
    End Sub

    ' The chosen orders are previewed, one page each, and printed on the printer of the print
    ' dialog (PDFCreator) as order confirmations with their lines and totals.
    <Fact>
    Public Sub PreviewsAndPrintsTheChosenOrders()
        ' The new name is the marker that finds this test's PDF in the shared folder.
        Db.Exec("UPDATE Clienti SET RagioneSoc = N'Krippenhaus Druck' WHERE ID = 2")
        Dim a As Integer = Order(2, Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Dim b As Integer = Order(1, Date.Today, "LA01,-,-,1,40")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        Ui.Run(Sub()
                   ' Both listed orders are selected, so the preview holds two orders.
                   p.DataGridOrdini.Select(0)
                   p.DataGridOrdini.Select(1)
                   p.butPreview.PerformClick()
               End Sub)
        ' One page for each of the two orders.
        Assert.Equal(2, PreviewPages())
        Choose(p, a)
        ' Choose only adds a to the selection, so b is unselected and only a is printed.
        Ui.Run(Sub() p.DataGridOrdini.UnSelect(p.DataViewOrdini.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = b)))
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        Dim text As String = PdfText(PdfFolder, since, "Krippenhaus Druck")
        ' 2 × 25 = 50 and 3 × 40 = 120 make the 170 total; "[.,]" accepts either decimal
        ' separator.
        Assert.Matches("Krippenhaus Druck(.|\n)*Auftragsbestätigung(.|\n)*KR100/10/NA +Hirte +10 cm +natur +2 +25[.,]00 +50[.,]00(.|\n)*LA01 +Laterne +3 +40[.,]00 +120[.,]00(.|\n)*170[.,]00", text)
        Assert.Equal("", Messages())
    End Sub

    ' The chosen order's PDF is written under the PDF folder of the settings and handed to the
    ' e-mail form; with more than one order chosen it is refused.
    <Fact>
    Public Sub PdfHandedToTheEmailForm()
        Dim root As String = Path.Combine(Path.GetTempPath(), "OrdiniPdf" & Date.Now.Ticks)
        Restore.Add(Sub() If Directory.Exists(root) Then Directory.Delete(root, True))
        ' The PDF root and the e-mail switch come from rows of the Control table, not from the
        ' settings file.
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", root)
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'BoolPdfEmailActive', N'True')")
        Db.Exec("UPDATE Clienti SET EmailDitta = N'alpin@example.com' WHERE ID = 1")
        Dim a As Integer = Order(1, Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Order(2, Date.Today, "LA01,-,-,1,40")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        ' With two orders selected the PDF button only reports a message and hands nothing on.
        Ui.Run(Sub()
                   p.DataGridOrdini.Select(0)
                   p.DataGridOrdini.Select(1)
                   p.butPDF.PerformClick()
               End Sub)
        ' The message is compared exactly as the code raises it, two spaces included.
        Assert.Equal("es wurde mehr als ein  Dokument gewählt! (wähle nur einen)", Messages())
        Dim mail As String = Nothing
        ' Records the subject and file path of the e-mail form and closes any dialog, so the click
        ' returns.
        Ui.OnDialog = Sub(d)
                          Dim m As EmailPdfDoc.EmailTextForm = TryCast(d, EmailPdfDoc.EmailTextForm)
                          If m IsNot Nothing Then mail = m.Subject & "|" & m.PdfFilePath
                          d.Close()
                      End Sub
        Ui.Run(Sub()
                   ' Clears the two earlier selections, so that Choose leaves a as the only one.
                   For i As Integer = 0 To 1
                       p.DataGridOrdini.UnSelect(i)
                   Next
               End Sub)
        Choose(p, a)
        Ui.Run(Sub() p.butPDF.PerformClick())
        ' The date parts carry no leading zeros; "_KN1" holds the customer ID.
        Dim name As String = "Auftragsbestätigung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#" & a & "_KN1.pdf"
        Assert.Equal("Auftragsbestätigung vom " & Date.Today.ToShortDateString() & "|" & root & "\PDF_Bestellungen\" & name, mail)
        ' The time given is a minute back, so the PDF written just before the e-mail form counts.
        Assert.Matches("Holzwerk Alpin(.|\n)*KR100/10/NA +Hirte(.|\n)*LA01 +Laterne", PdfText(Path.Combine(root, "PDF_Bestellungen"), Date.Now.AddMinutes(-1), "Laterne"))
    End Sub

    ' Landscape chosen in the page setup is kept for the preview; the font dialog starts from
    ' the font of the settings (SalesFont "Verdana;8;Regular").
    <Fact>
    Public Sub PageAndFontSetup()
        Order(1, Date.Today, "LA01,-,-,1,40")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        ' Walks the page-setup dialog's controls recursively for a landscape radio, by its English
        ' or German text, so the test holds under either language; OK is pressed whether it is
        ' found or not.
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
        Ui.OnDialog = Nothing
        Ui.Run(Sub()
                   p.DataGridOrdini.Select(0)
                   p.butPreview.PerformClick()
               End Sub)
        Dim pv As PrintPreviewDialog = Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().First())
        ' The preview's document keeps the orientation chosen in the page setup.
        Assert.True(Ui.Run(Function() pv.Document.DefaultPageSettings.Landscape))
        Ui.Run(Sub() pv.Close())
        ' Drops whatever the preview raised, so the final check covers the font dialog alone.
        Messages()
        Dim font As String = Nothing
        Ui.OnDialog = Sub(d)
                          ' Read while the font dialog is showing, so it is the font the dialog
                          ' starts from.
                          font = p.FontDialog1.Font.Size & " " & p.FontDialog1.Font.Style.ToString()
                          d.AcceptButton.PerformClick()
                      End Sub
        Ui.Run(Sub() p.butFontSetup.PerformClick())
        Assert.Equal("8 Regular", font)
        Assert.Equal("", Messages())
    End Sub

    ' With printing after save on, a saved order goes straight to the print dialog and is
    ' printed (PDFCreator) with its lines.
    <Fact>
    Public Sub PrintsDirectlyAfterSaving()
        ' "0" turns printing after save on; Restore puts back the constructor's "1" and then the
        ' original.
        Setting("OrdNoPrtAfterSave", "0")
        Db.Exec("UPDATE Clienti SET RagioneSoc = N'Krippenhaus Sofortdruck' WHERE ID = 2")
        F = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        ' A new order opens the customer picker, which the handler answers with the renamed
        ' customer 2.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
                              For Each r As DataGridViewRow In g.Rows
                                  If CStr(r.Cells("RagioneSoc").Value) = "Krippenhaus Sofortdruck" Then g.CurrentCell = r.Cells("RagioneSoc")
                              Next
                              CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        Ui.Run(Sub() F.MenuNewOrdine.PerformClick())
        For Each l As String() In {New String() {"KR100", "10", "NA", "2"}, New String() {"LA01", "-", "-", "3"}}
            Ui.Run(Sub()
                       ' Each line is added and committed through the detail view's binding
                       ' manager, as the grid would add it.
                       Dim bm As BindingManagerBase = F.BindingContext(F.DataViewOrdiniDetail, "")
                       bm.AddNew()
                       Dim r As DataRowView = CType(bm.Current, DataRowView)
                       r("MisID") = l(1)
                       r("ColID") = l(2)
                       r("ModID") = l(0)
                       r("Quantita") = CSng(l(3))
                       ' Ends the edit, so the row is in the view when the order is saved.
                       bm.EndCurrentEdit()
                   End Sub)
        Next
        PrintOk()
        Dim since As Date = Date.Now
        ' ToolBar has no public click method, so its protected OnButtonClick is invoked by
        ' reflection with the first button, which saves.
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ToolBar1, {New ToolBarButtonClickEventArgs(F.ToolBar1.Buttons(0))}))
        ' Both lines reached the table before the print is checked.
        Assert.Equal(2, Db.Query("SELECT ID FROM OrdiniDetail").Rows.Count)
        Dim text As String = PdfText(PdfFolder, since, "Krippenhaus Sofortdruck")
        Assert.Matches("Krippenhaus Sofortdruck(.|\n)*KR100/10/NA +Hirte +2 +25[.,]00 +50[.,]00(.|\n)*LA01 +Laterne +3 +40[.,]00 +120[.,]00(.|\n)*170[.,]00", text)
        Assert.Equal("", Messages())
    End Sub

    ' The confirmation of a customer whose VAT number is of the company's country adds the VAT of the
    ' default code (I20, TabIva keeps the rate as 20.00) to the total.
    <Fact>
    Public Sub ConfirmationAddsTheVatOfTheCustomersCode()
        Db.Exec("UPDATE Clienti SET RagioneSoc = N'Holzwerk Mehrwert' WHERE ID = 1")
        Dim a As Integer = Order(1, Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        Choose(p, a)
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        Dim text As String = PdfText(PdfFolder, since, "Holzwerk Mehrwert")
        ' 20% of 170 is 34, which gives the 204 total; the customer's VAT number is printed too.
        Assert.Matches("IT01234567890(.|\n)*Summe +170[.,]00(.|\n)*MwSt. 20% +34[.,]00(.|\n)*Gesamtbetrag +204[.,]00", text)
        Assert.Equal("", Messages())
    End Sub

    ' A customer without a VAT number gets no VAT code: the confirmation prints the total alone.
    <Fact>
    Public Sub CustomerWithoutVatNumberPrintsNoVat()
        Db.Exec("UPDATE Clienti SET RagioneSoc = N'Krippenhaus Ohne' WHERE ID = 2")
        Dim a As Integer = Order(2, Date.Today, "LA01,-,-,3,40")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        Choose(p, a)
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        Dim text As String = PdfText(PdfFolder, since, "Krippenhaus Ohne")
        Assert.Matches("Summe +120[.,]00", text)
        ' The label "MwSt-Nr." is removed first, so only a VAT amount line would fail the check.
        Assert.DoesNotContain("MwSt.", text.Replace("MwSt-Nr.", ""))
        Assert.Equal("", Messages())
    End Sub

    ' With the PDF on save: the saved order's PDF is written under the PDF folder of the
    ' settings, without printing.
    <Fact>
    Public Sub SaveWritesThePdfWhenAsked()
        ' With OrdCreatePDFonSave on, the save writes the PDF instead of printing it.
        Setting("OrdCreatePDFonSave", "1")
        Dim root As String = Path.Combine(Path.GetTempPath(), "OrdiniSavePdf" & Date.Now.Ticks)
        Restore.Add(Sub() If Directory.Exists(root) Then Directory.Delete(root, True))
        Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (N'StrPdfRootDirectory', @p0)", root)
        Dim a As Integer = Order(2, Date.Today, "LA01,-,-,3,40")
        F = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Ui.Run(Sub() F.MenuEdit.PerformClick())
        ' Moves the order window onto order a before its edit starts.
        Ui.Run(Sub() F.BindingContext(F.DataViewOrdini).Position = F.DataViewOrdini.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = a))
        ' Clicks a toolbar button by index through the same reflection call as the direct-print
        ' test.
        Dim tool As Action(Of Integer) = Sub(i) Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.ToolBar1, {New ToolBarButtonClickEventArgs(F.ToolBar1.Buttons(i))}))
        tool(1)
        Ui.Run(Sub()
                   ' The quantity goes from 3 to 4, so the PDF shows 4 × 40 = 160.
                   F.DataViewOrdiniDetail(0)("Quantita") = 4
                   F.BindingContext(F.DataViewOrdiniDetail, "").EndCurrentEdit()
               End Sub)
        tool(0)
        ' "_KN2": the order belongs to customer 2.
        Dim name As String = "Auftragsbestätigung_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#" & a & "_KN2.pdf"
        ' The save reports the file name and folder; the PDF is checked below without any print
        ' dialog.
        Assert.Equal(name & " in " & root & "\PDF_Bestellungen gespeichert!", Messages())
        Assert.Matches("Krippenhaus Bayern(.|\n)*LA01 +Laterne +4 +40[.,]00 +160[.,]00", PdfText(Path.Combine(root, "PDF_Bestellungen"), Date.Now.AddMinutes(-1), "Laterne"))
    End Sub

    ' An order stored without a pool customer (NULL) and one whose payment term is no longer in the
    ' table are printed like the others, each with its lines.
    <Fact>
    Public Sub PrintsOrdersWithoutPoolCustomerOrKnownPaymentTerm()
        Db.Exec("UPDATE Clienti SET RagioneSoc = N'Krippenhof Poolfrei' WHERE ID = 2")
        Db.Exec("UPDATE Clienti SET RagioneSoc = N'Schnitzerei Altzahlung' WHERE ID = 1")
        Dim a As Integer = Order(2, Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        Dim b As Integer = Order(1, Date.Today, "LA01,-,-,1,40", "KR100,10,NA,4,25")
        ' PoolCliID becomes NULL rather than the 0 that Order stores.
        Db.Exec("UPDATE Ordini SET PoolCliID = NULL WHERE ID = @p0", a)
        ' No payment term ALT30 is inserted in this class.
        Db.Exec("UPDATE Ordini SET PagamentoID = N'ALT30' WHERE ID = @p0", b)
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        Ui.Run(Sub()
                   p.DataGridOrdini.Select(0)
                   p.DataGridOrdini.Select(1)
               End Sub)
        PrintOk()
        Dim since As Date = Date.Now
        Ui.Run(Sub() p.butStampa.PerformClick())
        ' Both PDFs are awaited from the same start time, each by its own customer name.
        Assert.Matches("Krippenhof Poolfrei(.|\n)*KR100/10/NA +Hirte +10 cm +natur +2 +25[.,]00 +50[.,]00(.|\n)*LA01 +Laterne +3 +40[.,]00 +120[.,]00", PdfText(PdfFolder, since, "Krippenhof Poolfrei"))
        Assert.Matches("Schnitzerei Altzahlung(.|\n)*LA01 +Laterne +1 +40[.,]00 +40[.,]00(.|\n)*KR100/10/NA +Hirte +10 cm +natur +4 +25[.,]00 +100[.,]00", PdfText(PdfFolder, since, "Schnitzerei Altzahlung"))
        Assert.Equal("", Messages())
    End Sub

    ' The remainder for the customer shows what is not yet delivered of each line, and leaves out the
    ' lines delivered in full.
    <Fact>
    Public Sub RemainderShowsTheUndeliveredQuantities()
        Dim a As Integer = Order(1, Date.Today, "KR100,10,NA,2,25", "LA01,-,-,3,40")
        ' KR100 is delivered in full (2 of 2) and LA01 in part (1 of 3).
        Db.Exec("UPDATE OrdiniDetail SET QEvaso = 2 WHERE ModID = N'KR100'")
        Db.Exec("UPDATE OrdiniDetail SET QEvaso = 1 WHERE ModID = N'LA01'")
        Dim p As Ordini.OrdiniStampa = OpenPrint()
        Choose(p, a)
        Assert.Equal("KR100,2,50 | LA01,3,120", Shown(p))
        Ui.Run(Sub() p.RadioRimanenzaCliente.Checked = True)
        ' LA01's remainder is 3 − 1 = 2, worth 2 × 40 = 80; KR100, fully delivered, is left out.
        Assert.Equal("LA01,2,80", Shown(p))
        Assert.Equal("", Messages())
    End Sub

End Class
