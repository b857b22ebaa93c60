' Offerte, the offers: each job of the offer window and of its list and print window, run from the
' start on rows made for the try, then the rules the jobs rest on (totals, discounts, surcharge line,
' stock light, the fulfilled offer that is not deleted, the printed total, the PDF that cannot be written).
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Offerte

Public Class OfferteTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(OfferteTests))
    Private ReadOnly SavedCfg As New Dictionary(Of String, String)
    Private ReadOnly TempDirs As New List(Of String)
    ' Customers the customer search picks, in turn; dialogs seen; what a test does with other dialogs.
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
        ' A line of the printout is this many font heights high (the 18 of the settings shipped fits three
        ' lines on a page).
        SetCfg("OrdiniDetailLineH", "1")
        Seed()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Offerte" OrElse TypeOf x Is CliForQuery.CliForNote OrElse TypeOf x Is PrintPreviewDialog).Reverse().ToList().ForEach(Sub(x) x.Close()))
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        For Each kv In SavedCfg
            Config.Config.WriteCfg(kv.Key, kv.Value)
        Next
        For Each d As String In TempDirs
            If Directory.Exists(d) Then Directory.Delete(d, True)
        Next
    End Sub

    Private Function TempDir() As String
        TempDirs.Add(Path.Combine(Path.GetTempPath(), "OfferteTests" & Date.Now.Ticks))
        Return TempDirs.Last()
    End Function

#Region " Helpers "

    Private Sub SetCfg(key As String, value As String)
        If Not SavedCfg.ContainsKey(key) Then SavedCfg(key) = Config.Config.ReadCfg(key)
        Config.Config.WriteCfg(key, value)
    End Sub

    ' Answers a dialog after the timer tick that found it, so that message boxes it shows are answered.
    Private Sub Answer(d As Form)
        If Busy Then Return
        Busy = True
        d.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    If d.IsDisposed OrElse Not d.Visible Then Return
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
                Catch ex As Exception
                    SyncLock Ui.Messages
                        Ui.Messages.Add("ERROR " & ex.ToString())
                    End SyncLock
                    d.DialogResult = DialogResult.Cancel
                Finally
                    Busy = False
                End Try
            End Sub))
    End Sub

    ' Confirms the print dialogs with their OK button (the PDFCreator printer is the default one).
    Private Shared Function ConfirmPrint(d As Form) As Boolean
        If d.GetType().FullName <> "System.Windows.Forms.CommonDialog+DialogForm" OrElse d.AcceptButton Is Nothing Then Return False
        d.AcceptButton.PerformClick()
        Return True
    End Function

    Private Function SeenNames() As String()
        Return Ui.Run(Function() Seen.Select(Function(x) x.GetType().Name).ToArray())
    End Function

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

    Private Shared Sub ClickLink(l As LinkLabel)
        Raise(l, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(l.Links(0)))
    End Sub

    ' Types text into a cell of the grid as a user does (a key press, the text, the move to the next cell).
    Private Shared Sub TypeCell(g As DataGrid, row As Integer, col As Integer, text As String)
        g.CurrentCell = New DataGridCell(row, col)
        Dim tb As TextBox = CType(g.TableStyles(0).GridColumnStyles(col), DataGridTextBoxColumn).TextBox
        Raise(tb, "OnKeyPress", New KeyPressEventArgs(" "c))
        tb.Text = text
        g.CurrentCell = New DataGridCell(row, col + 1)
    End Sub

    Private Shared Function Open() As OfferteForm
        Return CType(Ui.OpenEntryForm("Offerte.OfferteForm"), OfferteForm)
    End Function

    Private Sub NewOffer(f As OfferteForm, ParamArray customers() As String)
        For Each c As String In customers
            Picks.Enqueue(c)
        Next
        Ui.Run(Sub() f.NuovaOffertaMenuItem.PerformClick())
    End Sub

    ' Picks the article of the list of its group whose text starts with text, as a click on it.
    Private Shared Sub PickArticle(f As OfferteForm, gruppo As String, text As String)
        Ui.Run(Sub()
                   If CStr(f.ComboGruppo.SelectedValue) <> gruppo Then f.ComboGruppo.SelectedValue = gruppo
                   f.butSelArtOK.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() f.butSelArtOK.Enabled))
        Ui.Run(Sub()
                   For Each i As ListViewItem In f.ListViewArt.Items
                       i.Selected = i.Text.StartsWith(text)
                   Next
               End Sub)
    End Sub

    Private Shared Sub ClickArticle(f As OfferteForm, button As MouseButtons)
        Ui.Run(Sub() Raise(f.ListViewArt, "OnMouseClick", New MouseEventArgs(button, 1, 5, 5, 0)))
    End Sub

    ' The lines of the form as "ModID MisID ColID Quantita Prezzo Sconto Importo" (not the empty new
    ' line Mono's grid adds to its list when the cursor is on the grid's last line).
    Private Shared Function Lines(f As OfferteForm) As String()
        Return Ui.Run(Function() f.OfferteDetailBindingSource.Cast(Of DataRowView)().Where(Function(r) Not (r.IsNew AndAlso r("ModID") Is DBNull.Value)).Select(
                          Function(r) String.Join(" ", r("ModID"), r("MisID"), r("ColID"), Num(r("Quantita")), Num(r("Prezzo")), Num(r("Sconto")), Num(r("Importo")))).ToArray())
    End Function

    Private Shared Function Num(v As Object) As String
        If v Is DBNull.Value Then Return "-"
        Return CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function Cli(name As String) As Integer
        Return CInt(Db.Query("SELECT ID FROM Clienti WHERE RagioneSoc = @p0", name).Rows(0)(0))
    End Function

    ' A picture file (the parts name it with "\", which Mono's file calls and GDI+ take).
    Private Shared Sub SavePicture(path As String, c As Color)
        Using b As New Bitmap(64, 64)
            Using gr As Graphics = Graphics.FromImage(b)
                gr.Clear(c)
            End Using
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path.Replace("\", "/")))
            b.Save(path.Replace("\", "/"), Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    Private Shared Function Jpeg(c As Color) As Byte()
        Using b As New Bitmap(64, 64), ms As New MemoryStream()
            Using gr As Graphics = Graphics.FromImage(b)
                gr.Clear(c)
            End Using
            b.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function

    ' The text of the PDF file.
    Private Shared Function PdfText(pdf As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim t As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return t
        End Using
    End Function

    ' The text of the PDF the PDFCreator printer wrote since that holds all the markers (other tests,
    ' also of other parts, print to the same printer).
    Private Shared Function PrintedPdf(since As Date, ParamArray markers() As String) As String
        Dim folder As String = PDFCreator.ComWrapper.Installation.OutputFolder
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(folder) Then
                For Each pdf As String In Directory.GetFiles(folder, "*.pdf")
                    If File.GetLastWriteTime(pdf) < since.AddSeconds(-1) Then Continue For
                    Dim t As String = PdfText(pdf)
                    If markers.All(Function(m) t.Contains(m)) Then Return t
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop While Date.Now < until
        Return ""
    End Function

#End Region

#Region " Rows made for the try "

    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, stock, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour
    Private Const Spese3 As String = "0920000700" & "  " & "0003" & "  " & " 1" & "000000000000"     ' 3 % of the total, added
    Private Const Sconto5 As String = "0920000700" & "  " & "0005" & "  " & "-1" & "000000000000"    ' 5 % of the total, deducted
    Private Const Testo As String = "0180000700" & "  " & "    " & "  " & " 0" & "000000000000"      ' text block

    ' ModID, MisID, ColID, group, description, price, control code
    Private Shared ReadOnly Articoli()() As String = {
        New String() {"KR100", "10", "NA", "KRIPPE", "Hirte", "25", Art},
        New String() {"KR100", "12", "NA", "KRIPPE", "Hirte", "30", Art},
        New String() {"KR100", "10", "BU", "KRIPPE", "Hirte", "28", Art},
        New String() {"KR200", "10", "NA", "KRIPPE", "Schaf", "12.5", Art},
        New String() {"LA01", "-", "-", "LATERNE", "Laterne", "40", ArtSolo},
        New String() {"ZU03", "-", "-", "SPESE", "Transport 3 %", "", Spese3},
        New String() {"RA05", "-", "-", "SPESE", "Rabatt 5 %", "", Sconto5},
        New String() {"TX01", "-", "-", "SPESE", "Lieferzeit 4 Wochen", "", Testo},
        New String() {"TX02", "-", "-", "SPESE", "Preise ohne MwSt.", "", Testo}}

    ' A price list; three groups; a shepherd in two sizes and colours, a sheep, a lantern, a shipping
    ' surcharge of 3 % and a discount of 5 % on the total, two text blocks; a customer with list, shipping address, payment and
    ' discount, one without price list, and a pool owner with one pool customer.
    Private Sub Seed()
        SavePicture(Environment.CurrentDirectory & "\No_ImageDeu.jpg", Color.LightGray)
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES (N'BASE', N'EUR', 2, 1)")
        Db.Exec("INSERT INTO TabPagamenti (ID, DescDeu) VALUES (N'30GG', N'30 Tage netto')")
        For Each g As String() In {New String() {"KRIPPE", "Krippenfiguren", "Krippen"}, New String() {"LATERNE", "Laternen", "Licht"}, New String() {"SPESE", "Nebenkosten", "Diverses"}}
            Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES (@p0, @p1, @p2, 1)", g(0), g(1), g(2))
        Next
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'NA', N'natur')")
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES (N'BU', N'bunt')")
        For Each a As String() In Articoli
            Dim tipo As String = If(a(6) = Art, "100 articolo prop", If(a(6) = ArtSolo, "120 articolo prop no mis-col", If(a(6) = Spese3, "720 spese imponib iva", If(a(6) = Sconto5, "750 sconto imponib Iva", "790 blocco testo"))))
            If Db.Query("SELECT ID FROM Modelli WHERE ID = @p0", a(0)).Rows.Count = 0 Then
                Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (@p0, @p1, @p2, @p3)", a(0), tipo, a(3), a(4))
            End If
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), If(a(1) = "-", "", a(1) & " cm"), a(6))
            If a(5) <> "" Then Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), Decimal.Parse(a(5), Globalization.CultureInfo.InvariantCulture))
        Next
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Intestazione, Indirizzo, Cap, Localita, Nazione, Lingua, Listino, Telefono, EmailDitta, Sconto, PagamentoID, SpedNome, SpedInd, SpedCap, SpedLoc, Status) " &
                "VALUES (N'Holzkunst Meier', N'Firma', N'Lauben 5', N'39100', N'Bozen', N'ITALIA', N'Deu', N'BASE', N'0471 123', N'meier@example.com', 10, N'30GG', N'Lager Meier', N'Hafenstr. 3', N'39012', N'Meran', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Status) VALUES (N'Tischlerei Berg', N'Brixen', N'Deu', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, SpedNome, Status) VALUES (N'Alpenkrippen', N'Klausen', N'Deu', N'BASE', N'pool#', 0)")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Lingua, Listino, SpedNome, Status) VALUES (N'Krippenhof Ritten', N'Ritten', N'Deu', N'BASE', @p0, 0)", "pool# " & Cli("Alpenkrippen"))
    End Sub

    ' An offer saved earlier, with lines "ModID/MisID/ColID" and their quantities.
    Private Function AddOffer(customer As String, data As Date, evaso As Boolean, ParamArray lines() As Object) As Integer
        Db.Exec("INSERT INTO Offerte (Data, CliID, MagID, Preparato, Evaso, PoolCliID, PagamentoID, AgenteID, VettoreID, Porto, LayoutInsegna) " &
                "VALUES (@p0, @p1, N'MAIN', 0, @p2, 0, N'30GG', N'-', N'-', N'-', N'woodcarvings')", data, Cli(customer), evaso)
        Dim id As Integer = CInt(Db.Query("SELECT MAX(ID) FROM Offerte").Rows(0)(0))
        For i As Integer = 0 To lines.Length - 1 Step 2
            Dim k() As String = CStr(lines(i)).Split("/"c)
            Dim a() As String = Articoli.First(Function(x) x(0) = k(0) AndAlso x(1) = k(1) AndAlso x(2) = k(2))
            Dim prezzo As Decimal = If(a(5) = "", 0D, Decimal.Parse(a(5), Globalization.CultureInfo.InvariantCulture))
            Db.Exec("INSERT INTO OfferteDetail (OffertaID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, Provvigione, QEvaso, QPreparato, CodControl, RifDetailID, RifID) " &
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 0, 0, 0, 0, @p9, 0, 0)", id, a(0), a(1), a(2), a(3), a(4), CSng(lines(i + 1)), prezzo, prezzo * CDec(lines(i + 1)), a(6))
        Next
        Return id
    End Function

#End Region

#Region " The offer window "

    ' The module opens with its settings read, its lists filled and the shop signs with their logos
    ' (the one of this operator chosen; a sign without logo file shows the placeholder).
    <Fact>
    Public Sub OpensWithListsAndShopSignLogos()
        Dim pictures As String = TempDir()
        SetCfg("PicturePath", pictures)
        SetCfg("EnableInsegnaLayout1", "1")
        SavePicture(pictures & "\Logo1\LogoInsegnaSHOP.jpg", Color.Red)
        Call New Config.Control().CtlUpdate("StrInsegnaLayoutCombinaz", "SHOP;woodcarvings;" & Environment.UserName & "|OUTLET;universal")
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome) VALUES (N'ANNA', N'Rossi')")
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome) VALUES (N'AG1', N'Bianchi')")

        Dim f As OfferteForm = Open()
        Assert.Equal({"-", "30GG"}, Ui.Run(Function() f.ComboPagamID.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).OrderBy(Function(x) x).ToArray()))
        Assert.Equal({"-", "AG1"}, Ui.Run(Function() f.ComboAgente.Items.Cast(Of String)().OrderBy(Function(x) x).ToArray()))
        Assert.Contains("ANNA", Ui.Run(Function() f.ComboOperatore.Items.Cast(Of String)().ToArray()))
        Assert.Contains("DEUTSCHLAND", Ui.Run(Function() f.ComboSpedNaz.Items.Cast(Of String)().ToArray()))
        Assert.Equal({"SHOP", "OUTLET"}, Ui.Run(Function() f.ComboInsegnaLayout.Items.Cast(Of String)().ToArray()))
        Assert.Equal(2, Ui.Run(Function() f.ImageListInsegna.Images.Count))
        Assert.Equal("SHOP", Ui.Run(Function() f.ComboInsegnaLayout.Text))
        Assert.True(Ui.Run(Function() CType(f.pibLogoInsegna.Image, Bitmap).GetPixel(30, 30).R > 200))
        Assert.Equal("", Messages())
    End Sub

    ' A new offer for a customer: one without price list is refused, the next one taken, with the
    ' header filled from it; then one for the pool customer of a pool owner.
    <Fact>
    Public Sub NewOfferForCustomerAndPoolCustomer()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Tischlerei Berg", "Holzkunst Meier")
        Assert.Contains("Keine Preisliste", Messages())
        Dim h As DataRow = Ui.Run(Function() f.DsOfferte1.Offerte.Rows(0))
        Assert.Equal({CObj(Cli("Holzkunst Meier")), "MAIN", "30GG", "-", "Lager Meier", "Meran", "universal", Date.Today},
                     {h("CliID"), h("MagID"), h("PagamentoID"), h("AgenteID"), h("SpedNome"), h("SpedLoc"), h("LayoutInsegna"), CDate(h("Data")).Date})
        Assert.Equal("Holzkunst Meier - Bozen - 0471 123", Ui.Run(Function() f.LinkLabCliente.Text))
        Assert.Equal("Angebot", Ui.Run(Function() f.labDocTipo.Text))
        Assert.True(Ui.Run(Function() f.DataGridOfferteDetail.Enabled AndAlso Not f.NuovaOffertaMenuItem.Enabled))

        Ui.Run(Sub() f.ToolStripButEndEdit.PerformClick())
        NewOffer(f, "Alpenkrippen")
        Assert.True(Ui.Run(Function() f.ComboPoolCli.Enabled))
        Assert.Equal({"-", "Krippenhof Ritten"}, Ui.Run(Function() f.ComboPoolCli.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("RagioneSoc"))).ToArray()))
        Ui.Run(Sub()
                   f.ComboPoolCli.SelectedValue = Cli("Krippenhof Ritten")
                   Raise(f.ComboPoolCli, "OnValidating", New ComponentModel.CancelEventArgs())
               End Sub)
        Assert.Equal(Cli("Krippenhof Ritten"), Ui.Run(Function() CInt(f.DsOfferte1.Offerte.Rows(0)("PoolCliID"))))
    End Sub

    ' Articles by category, group, size and colour, with their thumbnails.
    <Fact>
    Public Sub BrowsesArticlesWithThumbnails()
        SetCfg("SimoartLayout1", "woodcarvings")
        Db.Exec("INSERT INTO ArtImage (ModID, ColID, FotoIco) VALUES (N'KR100', N'NA', @p0)", Jpeg(Color.Red))
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Ui.Run(Sub() f.ComboProdCat.SelectedValue = "Krippen")
        Assert.Equal({"Krippenfiguren"}, Ui.Run(Function() f.ComboGruppo.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("GrupDeu"))).ToArray()))
        Assert.Equal({" alle Masse", "10 cm (10)", "12 cm (12)"}, Ui.Run(Function() f.ComboMisura.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("Desc"))).ToArray()))
        Assert.Equal({" alle Ausführungen", "bunt (BU)", "natur (NA)"}, Ui.Run(Function() f.ComboColore.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("Desc"))).ToArray()))
        Ui.Run(Sub()
                   f.ComboMisura.SelectedValue = "10"
                   f.ComboColore.SelectedValue = "NA"
                   f.butSelArtOK.PerformClick()
               End Sub)
        Assert.True(Ui.WaitFor(Function() f.butSelArtOK.Enabled))
        Assert.Equal({"KR100 Hirte 10 cm natur", "KR200 Schaf 10 cm natur"}, Ui.Run(Function() f.ListViewArt.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Assert.True(Ui.Run(Function() f.ListViewArt.LargeImageList Is f.ImageLarge AndAlso f.ImageLarge.Images.Count = 2))
        Assert.True(Ui.Run(Function() CType(f.ImageLarge.Images(0), Bitmap).GetPixel(32, 32).R > 200 AndAlso CType(f.ImageLarge.Images(1), Bitmap).GetPixel(32, 32).R < 230))
        Ui.Run(Sub() f.butLVImageLarge.PerformClick())
        Assert.Equal(View.LargeIcon, Ui.Run(Function() f.ListViewArt.View))
    End Sub

    ' A code typed that does not exist offers the articles whose code starts with it.
    <Fact>
    Public Sub SearchesArticlesByCodePrefix()
        SetCfg("SimoartLayout1", "woodcarvings")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() TypeCell(f.DataGridOfferteDetail, 0, 0, "KR1"))
        Assert.Contains("Kodex KR1 nicht vorhanden!", Messages())
        Assert.Equal({"KR100 Hirte 10 cm bunt", "KR100 Hirte 10 cm natur", "KR100 Hirte 12 cm natur"}, Ui.Run(Function() f.ListViewArt.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
        Assert.Empty(Lines(f))
    End Sub

    ' A line added by picking an article; clicks on it count its quantity up (left) and down (right).
    <Fact>
    Public Sub AddsLineByPickingAndCountsByClicks()
        SetCfg("SimoartLayout1", "woodcarvings")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "KRIPPE", "KR100 Hirte 10 cm natur")
        Assert.Equal({"KR100 10 NA 1 25 0 25"}, Lines(f))
        ClickArticle(f, MouseButtons.Left)
        ClickArticle(f, MouseButtons.Left)
        ClickArticle(f, MouseButtons.Left)
        ClickArticle(f, MouseButtons.Right)
        Assert.Equal({"KR100 10 NA 2 25 0 50"}, Lines(f))
        Assert.Equal("50.00 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
    End Sub

    ' Lines typed in the grid: code (in small letters), size and colour give description and
    ' price; a quantity typed gives the amount.
    <Fact>
    Public Sub TypesLinesInTheGrid()
        SetCfg("SimoartLayout1", "woodcarvings")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Dim g As DataGrid = f.DataGridOfferteDetail
        Ui.Run(Sub()
                   TypeCell(g, 0, 0, "kr100")
                   TypeCell(g, 0, 1, "12")
                   TypeCell(g, 0, 2, "NA")
                   TypeCell(g, 0, 6, "3")
                   TypeCell(g, 1, 0, "LA01")
                   g.CurrentCell = New DataGridCell(2, 0)
               End Sub)
        Assert.Equal({"KR100 12 NA 3 30 0 90", "LA01 - - 1 40 0 40"}, Lines(f))
        Assert.Equal({"Hirte", "12 cm", "natur"}, Ui.Run(Function() New String() {CStr(g(0, 3)), CStr(g(0, 4)), CStr(g(0, 5))}))
        Assert.Equal("130.00 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
    End Sub

    ' The offer's free text: the default text of the settings, a text block picked from the
    ' articles added to it, the link showing and hiding it; saved with the offer.
    <Fact>
    Public Sub WritesTheFreeText()
        SetCfg("TestoDocDefaultOfferta", "TX02")
        SetCfg("OrdNoPrtAfterSave", "1")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Assert.Equal("Preise ohne MwSt.", Ui.Run(Function() f.txbTestoDoc.Text))
        Assert.True(Ui.Run(Function() f.PanelTestoDoc.Visible))
        PickArticle(f, "SPESE", "TX01")
        Assert.Equal("Preise ohne MwSt.Lieferzeit 4 Wochen" & vbCrLf, Ui.Run(Function() f.txbTestoDoc.Text))
        Ui.Run(Sub() ClickLink(f.LinkTestoDoc))
        Assert.False(Ui.Run(Function() f.PanelTestoDoc.Visible))
        PickArticle(f, "LATERNE", "LA01")
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Assert.Equal("Preise ohne MwSt.Lieferzeit 4 Wochen" & vbCrLf, CStr(Db.Query("SELECT TestoDoc FROM Offerte").Rows(0)(0)))
    End Sub

    ' A surcharge line adds 3 % of the total, a discount line then deducts 5 % of the new total.
    <Fact>
    Public Sub AddsSurchargeAndDiscountLines()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        Ui.Run(Sub() f.OfferteDetailBindingSource.Current("Quantita") = 2)
        PickArticle(f, "SPESE", "ZU03")
        PickArticle(f, "SPESE", "RA05")
        Assert.Equal({"LA01 - - 2 40 0 80", "ZU03 - - 0 0 0 2.4", "RA05 - - 0 0 0 -4.12"}, Lines(f))
        Assert.Equal("78.28 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
    End Sub

    ' A surcharge and a discount of a fixed amount (their price in the list; picked, and typed in
    ' the grid) are lines of that amount, in the total of the offer saved.
    <Fact>
    Public Sub AddsFixedSurchargeAndDiscountLines()
        SetCfg("OrdNoPrtAfterSave", "1")
        For Each a As String() In {New String() {"VP15", "Verpackung", "15", "720 spese imponib iva", " 1"}, New String() {"GU10", "Gutschein", "-10", "750 sconto imponib Iva", "-1"}}
            Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES (@p0, @p1, N'SPESE', @p2)", a(0), a(3), a(1))
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, N'-', N'-', N'', @p1)", a(0), "0920000700" & "  " & "    " & "  " & a(4) & "000000000000")
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', @p0, N'-', N'-', @p1)", a(0), CDec(a(2)))
        Next
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        Ui.Run(Sub() f.OfferteDetailBindingSource.Current("Quantita") = 2)
        PickArticle(f, "SPESE", "VP15")
        Ui.Run(Sub()
                   TypeCell(f.DataGridOfferteDetail, 2, 0, "GU10")
                   f.DataGridOfferteDetail.CurrentCell = New DataGridCell(3, 0)
               End Sub)
        Assert.Equal({"LA01 - - 2 40 0 80", "VP15 - - 0 0 0 15", "GU10 - - 0 0 0 -10"}, Lines(f))
        ' An amount typed on the discount line stays a deduction, with or without its minus sign.
        Ui.Run(Sub() TypeCell(f.DataGridOfferteDetail, 2, 9, "-12"))
        Assert.Equal("GU10 - - 0 0 0 -12", Lines(f)(2))
        Ui.Run(Sub() TypeCell(f.DataGridOfferteDetail, 2, 9, "10"))
        Assert.Equal("GU10 - - 0 0 0 -10", Lines(f)(2))
        Assert.Equal("85.00 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
        Assert.DoesNotContain("Preis", Messages())
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Assert.Equal(85D, CDec(Db.Query("SELECT SUM(Importo) FROM OfferteDetail").Rows(0)(0)))
    End Sub

    ' The customer's discount is the global discount of the lines; a new one typed applies to the
    ' lines that carry the old one, not to one given its own; a discount that is no number is refused.
    <Fact>
    Public Sub GlobalDiscountOnAllLines()
        SetCfg("ScontoActive", "2")
        SetCfg("SimoartLayout1", "woodcarvings")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Assert.Equal("10", Ui.Run(Function() f.txbSconto.Text))
        PickArticle(f, "KRIPPE", "KR100 Hirte 10 cm natur")
        PickArticle(f, "KRIPPE", "KR200")
        Ui.Run(Sub() TypeCell(f.DataGridOfferteDetail, 1, 10, "50"))
        Assert.Equal({"KR100 10 NA 1 25 0.1 22.5", "KR200 10 NA 1 12.5 0.5 6.25"}, Lines(f))
        Dim refused As New ComponentModel.CancelEventArgs()
        Ui.Run(Sub()
                   f.txbSconto.Text = "zehn"
                   Raise(f.txbSconto, "OnValidating", refused)
               End Sub)
        Assert.True(refused.Cancel)
        Ui.Run(Sub()
                   f.txbSconto.Text = "20"
                   Raise(f.txbSconto, "OnValidating", New ComponentModel.CancelEventArgs())
               End Sub)
        Assert.Equal({"KR100 10 NA 1 25 0.2 20", "KR200 10 NA 1 12.5 0.5 6.25"}, Lines(f))
        Assert.Equal("26.25 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
    End Sub

    ' With stock management the line shows the stock and its light: covered, partly covered, no
    ' stock record; the link reads the stock anew.
    <Fact>
    Public Sub ShowsAndRefreshesStockLight()
        SetCfg("MagActive", "1")
        SetCfg("SimoartLayout1", "woodcarvings")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'KR100', N'10', N'NA', N'MAIN', 5, 0)")
        Db.Exec("INSERT INTO ArtMagaz (ModID, MisID, ColID, MagID, QIn, QOut) VALUES (N'KR200', N'10', N'NA', N'MAIN', 3, 2)")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "KRIPPE", "KR100 Hirte 10 cm natur")
        PickArticle(f, "KRIPPE", "KR200")
        ClickArticle(f, MouseButtons.Left)
        ClickArticle(f, MouseButtons.Left)
        PickArticle(f, "KRIPPE", "KR100 Hirte 12 cm")
        Dim light = Function() Ui.Run(Function() f.OfferteDetailBindingSource.Cast(Of DataRowView)().Select(Function(r) r("QtaMagaz").ToString() & ":" & r("ImaIdx").ToString()).ToArray())
        Assert.Equal({"5:1", "1:2", "-999:4"}, light())
        Db.Exec("UPDATE ArtMagaz SET QIn = 10 WHERE ModID = N'KR200'")
        Ui.Run(Sub() ClickLink(f.LinkSemaforoMagaz))
        Assert.Equal({"5:1", "8:1", "-999:4"}, light())
    End Sub

    ' Lines copied and pasted come in again as new lines of the offer.
    <Fact>
    Public Sub CopiesAndPastesLines()
        SetCfg("OrdNoPrtAfterSave", "1")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        PickArticle(f, "SPESE", "ZU03")
        Ui.Run(Sub()
                   f.ToolStripButCopia.PerformClick()
                   f.ToolStripButIncolla.PerformClick()
               End Sub)
        Assert.Equal({"LA01 - - 1 40 0 40", "ZU03 - - 0 0 0 1.2", "LA01 - - 1 40 0 40", "ZU03 - - 0 0 0 1.2"}, Lines(f))
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Assert.Equal(4, Db.Query("SELECT ID FROM OfferteDetail").Rows.Count)
    End Sub

    ' A line selected moves up and down; with none selected the user is told to select one.
    <Fact>
    Public Sub MovesLinesUpAndDown()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        PickArticle(f, "SPESE", "ZU03")
        Ui.Run(Sub() f.ToolStripButSpostaSu.PerformClick())
        Assert.Contains("Zum verschieben von Zeilen", Messages())
        Ui.Run(Sub()
                   f.OfferteDetailBindingSource.Position = 1
                   f.DataGridOfferteDetail.Select(1)
                   f.ToolStripButSpostaSu.PerformClick()
               End Sub)
        Assert.Equal({"ZU03 - - 0 0 0 1.2", "LA01 - - 1 40 0 40"}, Lines(f))
        Ui.Run(Sub() f.ToolStripButSpostaGiu.PerformClick())
        Assert.Equal({"LA01 - - 1 40 0 40", "ZU03 - - 0 0 0 1.2"}, Lines(f))
    End Sub

    ' Lines imported from another document of the customer.
    <Fact>
    Public Sub ImportsLinesFromOtherDocuments()
        SetCfg("ScontoActive", "2")
        AddOffer("Holzkunst Meier", Date.Today.AddDays(-3), False, "KR200/10/NA", 4, "LA01/-/-", 1)
        OnOther = Function(d)
                      If Not TypeOf d Is SelGenericDoc.SelGenericForm Then Return False
                      Find(Of Button)(d, "butOk").PerformClick()
                      Return True
                  End Function
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Ui.Run(Sub() f.ToolStripButImporta.PerformClick())
        Assert.Contains("SelGenericForm", SeenNames())
        Assert.Equal({"KR200 10 NA 4 12.5 0.1 45", "LA01 - - 1 40 0.1 36"}, Lines(f))
    End Sub

    ' The customer's shipping address, copied into a new offer, is cleared and copied again.
    <Fact>
    Public Sub CopiesOrClearsTheShippingAddress()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Dim sped = Function() Ui.Run(Function() String.Join("/", {"SpedNome", "SpedInd", "SpedCap", "SpedLoc"}.Select(Function(c) f.DsOfferte1.Offerte.Rows(0)(c).ToString())))
        Assert.Equal("Lager Meier/Hafenstr. 3/39012/Meran", sped())
        Ui.Run(Sub() f.butAnaSpedizione.PerformClick())
        Assert.Equal("///", sped())
        Ui.Run(Sub() f.butAnaSpedizione.PerformClick())
        Assert.Equal("Lager Meier/Hafenstr. 3/39012/Meran", sped())
        Assert.Equal("Lager Meier", Ui.Run(Function() f.txbSpedNome.Text))
    End Sub

    ' The shop sign chosen sets the layout of the window and of a new offer, and changes that of
    ' an offer edited.
    <Fact>
    Public Sub ChoosesShopSignAndLayout()
        SetCfg("EnableInsegnaLayout1", "1")
        SetCfg("OrdNoPrtAfterSave", "1")
        Call New Config.Control().CtlUpdate("StrInsegnaLayoutCombinaz", "SHOP;woodcarvings|OUTLET;universal")
        Dim id As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1)
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.ComboInsegnaLayout.SelectedIndex = 1)
        Assert.Equal(0, Ui.Run(Function() f.DataGridTextBoxColumn8.Width))
        NewOffer(f, "Holzkunst Meier")
        Assert.Equal("OUTLET;universal", Ui.Run(Function() CStr(f.DsOfferte1.Offerte.Rows(0)("LayoutInsegna"))))

        Ui.Run(Sub() f.ToolStripButEndEdit.PerformClick())
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        Ui.Run(Sub() f.ToolStripButEdita.PerformClick())
        Ui.Run(Sub() f.ComboInsegnaLayout.SelectedIndex = 0)
        Assert.True(Ui.Run(Function() f.DataGridTextBoxColumn8.Width > 0))
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Assert.Equal("SHOP;woodcarvings", CStr(Db.Query("SELECT LayoutInsegna FROM Offerte WHERE ID = @p0", id).Rows(0)(0)))
    End Sub

    ' The offer saved (header and lines together) and printed on the printer chosen.
    <Fact>
    Public Sub SavesAndPrintsTheOffer()
        SetCfg("SimoartLayout1", "woodcarvings")
        OnOther = AddressOf ConfirmPrint
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "KRIPPE", "KR100 Hirte 12 cm")
        PickArticle(f, "KRIPPE", "KR200")
        ClickArticle(f, MouseButtons.Left)
        ClickArticle(f, MouseButtons.Left)
        Dim since As Date = Date.Now
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Dim h As DataRow = Db.Query("SELECT ID, CliID FROM Offerte").Rows(0)
        Assert.Equal(CObj(Cli("Holzkunst Meier")), h("CliID"))
        Assert.Equal({"KR100 30 1", "KR200 25 2"}, Db.Query("SELECT ModID, Importo, Quantita FROM OfferteDetail WHERE OffertaID = @p0 ORDER BY ID", h("ID")).Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString() & " " & Num(r(1)) & " " & Num(r(2))).ToArray())
        Dim pdf As String = PrintedPdf(since, "Holzkunst Meier", "Hirte")
        Assert.Contains("Schaf", pdf)
        Assert.Matches("Summe \(ohne MwSt\)\s+3\s+55\.00 EUR", pdf)
        Assert.True(Ui.Run(Function() f.NuovaOffertaMenuItem.Enabled AndAlso f.DsOfferte1.Offerte.Rows.Count = 0))
    End Sub

    ' The offers of the last days listed, and searched by state and customer.
    <Fact>
    Public Sub ListsAndSearchesOffers()
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-10), True, "LA01/-/-", 2)
        Dim o3 As Integer = AddOffer("Alpenkrippen", Date.Today.AddDays(-200), False, "LA01/-/-", 3)
        Dim o4 As Integer = AddOffer("Alpenkrippen", Date.Today.AddDays(-5), False, "LA01/-/-", 4)
        Dim f As OfferteForm = Open()
        Dim shown = Function() Ui.Run(Function() f.OfferteBindingSource.Cast(Of DataRowView)().Select(Function(r) CInt(r("ID"))).ToArray())
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        Assert.Equal({o2, o4, o1}, shown())
        Ui.Run(Sub() f.RadioDaEvadere.Checked = True)
        Assert.Equal({o4, o1}, shown())
        Ui.Run(Sub() f.RadioEvaso.Checked = True)
        Assert.Equal({o2}, shown())
        Ui.Run(Sub() f.RadioAll.Checked = True)
        Picks.Enqueue("Alpenkrippen")
        Ui.Run(Sub() f.CheckCliente.Checked = True)
        Assert.Equal({o3, o4}, shown())
        Ui.Run(Sub() f.CheckCliente.Checked = False)
        Assert.Equal({o2, o4, o1}, shown())
    End Sub

    ' Moves the list of offers to the offer id.
    Private Shared Sub MoveTo(bs As BindingSource, id As Integer)
        Ui.Run(Sub() bs.Position = bs.Cast(Of DataRowView)().ToList().FindIndex(Function(r) CInt(r("ID")) = id))
    End Sub

    ' An offer opened for editing shows its lines and total and saves the change; a fulfilled
    ' one only shows its lines.
    <Fact>
    Public Sub OpensOfferForEditing()
        SetCfg("OrdNoPrtAfterSave", "1")
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-1), True, "LA01/-/-", 5)
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        MoveTo(f.OfferteBindingSource, o1)
        Ui.Run(Sub() f.ToolStripButEdita.PerformClick())
        Assert.Equal({"LA01 - - 1 40 0 40", "KR200 10 NA 2 12.5 0 25"}, Lines(f))
        Assert.Equal("65.00 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
        Assert.Equal("Angebot " & o1 & " - " & Date.Today.ToShortDateString() & " - Holzkunst Meier", Ui.Run(Function() f.DataGridOfferteDetail.CaptionText))
        Ui.Run(Sub()
                   TypeCell(f.DataGridOfferteDetail, 0, 6, "3")
                   f.ToolStripButSalva.PerformClick()
               End Sub)
        Assert.Equal({"120", "25"}, Db.Query("SELECT Importo FROM OfferteDetail WHERE OffertaID = @p0 ORDER BY ID", o1).Rows.Cast(Of DataRow)().Select(Function(r) Num(r(0))).ToArray())

        MoveTo(f.OfferteBindingSource, o2)
        Ui.Run(Sub() f.ToolStripButEdita.PerformClick())
        Assert.Equal({"LA01 - - 5 40 0 200"}, Lines(f))
        Assert.False(Ui.Run(Function() f.DataGridOfferteDetail.Enabled))
        Assert.Equal("", Messages())
    End Sub

    ' A save whose changed line was changed meanwhile at another desk fails as a whole: the header
    ' edit saved with it stays pending in the window, not taken as saved.
    <Fact>
    Public Sub FailedSaveKeepsTheHeaderEditPending()
        SetCfg("OrdNoPrtAfterSave", "1")
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2)
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        MoveTo(f.OfferteBindingSource, o1)
        Ui.Run(Sub() f.ToolStripButEdita.PerformClick())
        Db.Exec("UPDATE OfferteDetail SET Quantita = 4 WHERE OffertaID = @p0 AND ModID = N'LA01'", o1)
        Ui.Run(Sub()
                   f.txbConsNote.Text = "Abholung"
                   TypeCell(f.DataGridOfferteDetail, 0, 6, "3")
                   f.ToolStripButSalva.PerformClick()
               End Sub)
        Assert.Contains("Save Offerte:", Messages())
        Assert.Equal(DBNull.Value, Db.Query("SELECT ConsegnaNote FROM Offerte WHERE ID = @p0", o1).Rows(0)(0))
        Assert.Equal({"Abholung", "Modified"}, Ui.Run(Function() {CStr(f.DsOfferte1.Offerte.FindByID(o1)("ConsegnaNote")), f.DsOfferte1.Offerte.FindByID(o1).RowState.ToString()}))
    End Sub

    ' The offer shown first (the newest) deleted with its lines after the question, not on No;
    ' the fulfilled offer shown then cannot be deleted.
    <Fact>
    Public Sub DeletesOfferButNotFulfilledOne()
        Dim o0 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-2), False, "LA01/-/-", 1)
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-1), True, "LA01/-/-", 5)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 3, "KR200/10/NA", 2)
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() f.ToolStripButCancella.PerformClick())
        Assert.Contains("Angebot: " & o2 & " - " & Date.Today.ToShortDateString() & " - Holzkunst Meier" & vbCrLf & vbCrLf & "Wird der Löschvorgang bestätigt ?", Messages())
        Assert.Equal(3, Db.Query("SELECT ID FROM Offerte").Rows.Count)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() f.ToolStripButCancella.PerformClick())
        Assert.Equal({o0, o1}, Db.Query("SELECT ID FROM Offerte ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray())
        Assert.Equal(0, Db.Query("SELECT ID FROM OfferteDetail WHERE OffertaID = @p0", o2).Rows.Count)

        Assert.Equal(o1, Ui.Run(Function() CInt(f.OfferteBindingSource.Current("ID"))))
        Assert.False(Ui.Run(Function() f.ToolStripButCancella.Enabled OrElse f.ToolStripMenuCancella.Visible))
        MoveTo(f.OfferteBindingSource, o0)
        Assert.True(Ui.Run(Function() f.ToolStripButCancella.Enabled))
    End Sub

    ' Editing cancelled: after the question the lines typed are dropped, on No they stay.
    <Fact>
    Public Sub CancelsEditing()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() f.ToolStripButEndEdit.PerformClick())
        Assert.Contains("Eingaben gehen verloren", Messages())
        Assert.Single(Lines(f))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() f.ToolStripButEndEdit.PerformClick())
        Assert.Empty(Lines(f))
        Assert.True(Ui.Run(Function() f.NuovaOffertaMenuItem.Enabled AndAlso Not f.DataGridOfferteDetail.Enabled))
        Assert.Equal(0, Db.Query("SELECT ID FROM Offerte").Rows.Count)
    End Sub

    ' The customer's notes pad: opened with the new offer when the customer has notes, and from
    ' the customer's name.
    <Fact>
    Public Sub OpensCustomerNotesPad()
        Db.Exec("INSERT INTO CliForNote (CliForTyp, CliForID, Note) VALUES (N'Clienti', @p0, N'Zahlt pünktlich')", Cli("Holzkunst Meier"))
        Dim others As CliForQuery.CliForNote() = Ui.Run(Function() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().ToArray())
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Ui.Run(Sub() ClickLink(f.LinkLabCliente))
        Dim pads As CliForQuery.CliForNote() = Ui.Run(Function() Application.OpenForms.OfType(Of CliForQuery.CliForNote)().Except(others).ToArray())
        Assert.Equal(2, pads.Length)
        Assert.All(pads, Sub(p) Assert.Equal("Zahlt pünktlich", Ui.Run(Function() Find(Of TextBox)(p, "txbNote").Text)))
        Assert.All(pads, Sub(p) Assert.Equal(Cli("Holzkunst Meier"), p.CliForID))
    End Sub

    ' The settings open on the page of orders and offers.
    <Fact>
    Public Sub OpensTheSettings()
        Dim page As String = ""
        OnOther = Function(d)
                      If Not TypeOf d Is Impostazioni.ImpostazioniForm Then Return False
                      page = Find(Of TabControl)(d, "TabControl1").SelectedTab.Name
                      d.Close()
                      Return True
                  End Function
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.ImpostazioniMenuItem.PerformClick())
        Assert.Equal("TabOrdini", page)
    End Sub

    ' A payment term added in the sales tables is in the list of the offer at once.
    <Fact>
    Public Sub MaintainsSalesTables()
        OnOther = Function(d)
                      If Not TypeOf d Is TabVendite.TabVenditeForm Then Return False
                      Dim t As DataTable = Find(Of VendorCommon.TableEditPanel)(d, "GridTabPagamenti").Table
                      Dim r As DataRow = t.NewRow()
                      r("ID") = "60GG"
                      r("DescDeu") = "60 Tage netto"
                      t.Rows.Add(r)
                      Find(Of Button)(d, "butSalva").PerformClick()
                      d.Close()
                      Return True
                  End Function
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.TabVenditeMenuItem.PerformClick())
        Assert.Contains("60GG", Ui.Run(Function() f.ComboPagamID.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
        Assert.Equal("", Messages())
    End Sub

#End Region

#Region " The offer list and print window "

    ' Opens the list and print window from the offer window's menu.
    Private Shared Function OpenStampa() As OfferteStampa
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.StampaMenuItem.PerformClick())
        Dim s As OfferteStampa = Nothing
        Assert.True(Ui.WaitFor(Function()
                                   s = Application.OpenForms.OfType(Of OfferteStampa)().FirstOrDefault()
                                   Return s IsNot Nothing AndAlso s.Visible
                               End Function))
        Return s
    End Function

    Private Shared Function Shown(s As OfferteStampa) As Integer()
        Return Ui.Run(Function() s.OfferteBindingSource.Cast(Of DataRowView)().Select(Function(r) CInt(r("ID"))).ToArray())
    End Function

    ' Selects the offer id in the list, as a click on its row header.
    Private Shared Sub SelectOffer(s As OfferteStampa, id As Integer)
        Ui.Run(Sub()
                   For Each r As DataGridViewRow In s.DataGridOfferte.Rows
                       r.Selected = CInt(CType(r.DataBoundItem, DataRowView)("ID")) = id
                   Next
               End Sub)
    End Sub

    ' The list and print window lists the offers of its period, the newest with its lines shown.
    <Fact>
    Public Sub OpensOfferListAndPrintWindow()
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2)
        Dim o2 As Integer = AddOffer("Alpenkrippen", Date.Today.AddDays(-10), True, "LA01/-/-", 2)
        Dim s As OfferteStampa = OpenStampa()
        Assert.Equal({o2, o1}, Shown(s))
        Assert.Equal("Angebot Nr. " & o1 & " " & Date.Today.ToShortDateString() & " Holzkunst Meier", Ui.Run(Function() s.LabCaptionOfferteDetail.Text))
        Assert.Equal({"LA01", "KR200"}, Ui.Run(Function() s.DataGridOfferteDetail.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(s.ModIDDataGridViewTextBoxColumn.Index).Value)).ToArray()))
        Assert.Equal("", Messages())
    End Sub

    ' The window loads the offers of the period chosen, or only the offer OffertaID names.
    <Fact>
    Public Sub LoadsPeriodOrOneOffer()
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-200), False, "LA01/-/-", 2)
        Dim s As OfferteStampa = OpenStampa()
        Assert.Equal({o1}, Shown(s))
        Ui.Run(Sub()
                   s.butSelData.PerformClick()
                   s.DateTimeDa.Value = Date.Today.AddDays(-300)
                   s.butSelDataOk.PerformClick()
               End Sub)
        Assert.Equal({o2, o1}, Shown(s))

        Dim one As OfferteStampa = Ui.Run(Function()
                                              Dim x As New OfferteStampa With {.OffertaID = o2}
                                              x.Show()
                                              Return x
                                          End Function)
        Assert.Equal({o2}, Shown(one))
        Assert.Equal(1, Ui.Run(Function() one.FKOfferteDetailOfferteBindingSource.Count))
        Assert.False(Ui.Run(Function() one.butSelData.Enabled))
    End Sub

    ' The list filtered by state and by a customer (over all dates).
    <Fact>
    Public Sub FiltersListByStateAndCustomer()
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-10), True, "LA01/-/-", 2)
        Dim o3 As Integer = AddOffer("Alpenkrippen", Date.Today.AddDays(-5), False, "LA01/-/-", 3)
        Dim o4 As Integer = AddOffer("Alpenkrippen", Date.Today.AddDays(-400), False, "LA01/-/-", 4)
        Dim s As OfferteStampa = OpenStampa()
        Ui.Run(Sub() s.RadioDaEvadere.Checked = True)
        Assert.Equal({o3, o1}, Shown(s))
        Ui.Run(Sub() s.RadioEvaso.Checked = True)
        Assert.Equal({o2}, Shown(s))
        Ui.Run(Sub() s.RadioAll.Checked = True)
        Picks.Enqueue("Alpenkrippen")
        Ui.Run(Sub() s.CheckCliente.Checked = True)
        Assert.Equal({o4, o3}, Shown(s))
        Ui.Run(Sub() s.CheckCliente.Checked = False)
        Assert.Equal({o4, o2, o3, o1}, Shown(s))
    End Sub

    ' The order of the lines of the printout.
    <Fact>
    Public Sub ChoosesLineOrderOfPrintout()
        AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2, "KR100/12/NA", 1)
        Dim s As OfferteStampa = OpenStampa()
        Dim order = Function() Ui.Run(Function() s.FKOfferteDetailOfferteBindingSource.Cast(Of DataRowView)().Select(Function(r) CStr(r("ModID"))).ToArray())
        Ui.Run(Sub() s.RadioSortGruppoMod.Checked = True)
        Assert.Equal({"KR100", "KR200", "LA01"}, order())
        Ui.Run(Sub() s.RadioNoSortRighe.Checked = True)
        Assert.Equal({"LA01", "KR200", "KR100"}, order())
    End Sub

    ' The print preview of an offer long enough for two pages; without an offer selected the
    ' user is asked to select one.
    <Fact>
    Public Sub PreviewsTheOffer()
        Dim lines As New List(Of Object)
        For i As Integer = 1 To 80
            lines.Add("LA01/-/-")
            lines.Add(i)
        Next
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, lines.ToArray())
        Dim s As OfferteStampa = OpenStampa()
        Ui.Run(Sub() s.DataGridOfferte.ClearSelection())
        Ui.Run(Sub() s.butPreview.PerformClick())
        Assert.Contains("bitte ein oder mehere Dokumente wählen", Messages())
        Dim pages As Integer = 0
        Dim printed As Boolean = False
        Dim doc As Printing.PrintDocument = CType(GetType(OfferteStampa).GetField("_PrintDoc", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(s), Printing.PrintDocument)
        AddHandler doc.PrintPage, Sub(o, e) pages += 1
        AddHandler doc.EndPrint, Sub(o, e) printed = True
        SelectOffer(s, o1)
        Ui.Run(Sub() s.butPreview.PerformClick())
        Assert.True(Ui.WaitFor(Function() printed))
        Assert.Equal(2, pages)
        Assert.True(Ui.Run(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().Any(Function(p) p.Visible)))
    End Sub

    ' The offer printed on the printer chosen, with its lines and its own total, also when the
    ' window has loaded other offers.
    <Fact>
    Public Sub PrintsTheOfferWithItsOwnTotal()
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2)
        AddOffer("Alpenkrippen", Date.Today.AddDays(-1), False, "LA01/-/-", 7)
        OnOther = AddressOf ConfirmPrint
        Dim s As OfferteStampa = OpenStampa()
        SelectOffer(s, o1)
        Dim since As Date = Date.Now
        Ui.Run(Sub() s.butStampa.PerformClick())
        Dim pdf As String = PrintedPdf(since, "Holzkunst Meier", "Laterne", "Schaf")
        Assert.Matches("Summe \(ohne MwSt\)\s+3\s+65\.00 EUR", pdf)
        Assert.DoesNotContain("Alpenkrippen", pdf)
    End Sub

    ' With the discount column only for customers with discount: an offer of a customer without
    ' discount printed without it, then one of a customer with discount printed with it.
    <Fact>
    Public Sub PrintsDiscountColumnOnlyForCustomersWithDiscount()
        SetCfg("ScontoActive", "4")
        Dim o1 As Integer = AddOffer("Alpenkrippen", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 3, "KR200/10/NA", 4)
        OnOther = AddressOf ConfirmPrint
        Dim s As OfferteStampa = OpenStampa()
        SelectOffer(s, o1)
        Dim since As Date = Date.Now
        Ui.Run(Sub() s.butStampa.PerformClick())
        Dim pdf As String = PrintedPdf(since, "Alpenkrippen", "Laterne")
        Assert.NotEqual("", pdf)
        Assert.DoesNotContain("Sko.", pdf)
        SelectOffer(s, o2)
        since = Date.Now
        Ui.Run(Sub() s.butStampa.PerformClick())
        Assert.Contains("Sko.", PrintedPdf(since, "Holzkunst Meier", "Laterne"))
        Assert.DoesNotContain("Skontospalte", Messages())
    End Sub

    ' The offer's PDF made with the PDFCreator printer and handed to the e-mail form; a customer
    ' without e-mail address is told; a PDF that cannot be written is reported and not mailed.
    <Fact>
    Public Sub CreatesPdfAndMailsIt()
        Dim root As String = TempDir()
        Dim ctl As New Config.Control()
        ctl.CtlUpdate("BoolPdfEmailActive", True)
        ctl.CtlUpdate("StrPdfRootDirectory", root)
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1, "KR200/10/NA", 2)
        Dim o2 As Integer = AddOffer("Alpenkrippen", Date.Today.AddDays(-1), False, "LA01/-/-", 7)
        Dim mailed As String = ""
        OnOther = Function(d)
                      If Not TypeOf d Is EmailPdfDoc.EmailTextForm Then Return False
                      mailed = CType(d, EmailPdfDoc.EmailTextForm).PdfFilePath
                      d.Close()
                      Return True
                  End Function
        Dim s As OfferteStampa = OpenStampa()
        SelectOffer(s, o1)
        Ui.Run(Sub() s.butPDF.PerformClick())
        Dim expected As String = root & "\PDF_Angebote\Angebot_" & Date.Today.Year & "-" & Date.Today.Month & "-" & Date.Today.Day & "_#" & o1 & "_KN" & Cli("Holzkunst Meier") & ".pdf"
        Assert.Equal(expected, mailed)
        Assert.Contains("Schaf", PdfText(expected.Replace("\", "/")))

        SelectOffer(s, o2)
        Ui.Run(Sub() s.butPDF.PerformClick())
        Assert.Contains("Alpenkrippen: ungültige oder fehlende Emailadresse!", Messages())

        ' A folder where the PDF goes: the PDF cannot be written.
        File.Delete(expected.Replace("\", "/"))
        Directory.CreateDirectory(expected.Replace("\", "/"))
        mailed = ""
        SelectOffer(s, o1)
        Ui.Run(Sub() s.butPDF.PerformClick())
        Assert.Contains("Fehler in der Erstellung der PDF Datei", Messages())
        Assert.Equal("", mailed)
    End Sub

    ' Page setup, font and layout options: the page and font dialogs are taken, and with
    ' "name only" the printout shows the customer's name and number without the address.
    <Fact>
    Public Sub SetsPageFontAndLayoutOptions()
        Dim o1 As Integer = AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1)
        OnOther = Function(d)
                      If d.GetType().FullName <> "System.Windows.Forms.CommonDialog+DialogForm" OrElse d.AcceptButton Is Nothing Then Return False
                      d.AcceptButton.PerformClick()
                      Return True
                  End Function
        Dim s As OfferteStampa = OpenStampa()
        Ui.Run(Sub() s.butPageSetup.PerformClick())
        Ui.Run(Sub() s.butFontSetup.PerformClick())
        Assert.Equal(2, Seen.Count)
        Ui.Run(Sub() s.CheckCliOnlyName.Checked = True)
        SelectOffer(s, o1)
        Dim since As Date = Date.Now
        Ui.Run(Sub() s.butStampa.PerformClick())
        Dim pdf As String = PrintedPdf(since, "Holzkunst Meier", "(#" & Cli("Holzkunst Meier") & ")")
        Assert.NotEqual("", pdf)
        Assert.DoesNotContain("Lauben 5", pdf)
    End Sub

#End Region

#Region " Shipping address shown, printed line order kept "

    ' The shipping address of the offer edited (the second of two), copied from the customer and
    ' cleared again, shown in its eight boxes.
    <Fact>
    Public Sub ShowsShippingAddressCopiedAndCleared()
        Db.Exec("UPDATE Clienti SET SpedProv = N'BZ', SpedNaz = N'ITALIA', SpedTel = N'0473 9', SpedEmail = N'lager@example.com' WHERE RagioneSoc = N'Holzkunst Meier'")
        AddOffer("Holzkunst Meier", Date.Today, False, "LA01/-/-", 1)
        Dim o2 As Integer = AddOffer("Holzkunst Meier", Date.Today.AddDays(-1), False, "LA01/-/-", 2)
        Dim f As OfferteForm = Open()
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        MoveTo(f.OfferteBindingSource, o2)
        Ui.Run(Sub() f.ToolStripButEdita.PerformClick())
        Dim boxes = Function() Ui.Run(Function() String.Join("/", New Control() {f.txbSpedNome, f.txbSpedInd, f.txbSpedCap, f.txbSpedLoc, f.txbSpedProv, f.ComboSpedNaz, f.txbSpedTel, f.txbSpedEmail}.Select(Function(c) c.Text)))
        Assert.Equal("///////", boxes())
        Ui.Run(Sub() f.butAnaSpedizione.PerformClick())
        Assert.Equal("Lager Meier/Hafenstr. 3/39012/Meran/BZ/ITALIA/0473 9/lager@example.com", boxes())
        Ui.Run(Sub() f.butAnaSpedizione.PerformClick())
        Assert.Equal("///////", boxes())
    End Sub

    ' Two offers, their lines entered out of colour order, printed together after choosing the order
    ' by colour, model and size: each comes out in that order.
    <Fact>
    Public Sub PrintsEachOfferInTheLineOrderChosen()
        AddOffer("Holzkunst Meier", Date.Today, False, "KR200/10/NA", 1, "KR100/12/NA", 2, "LA01/-/-", 3, "KR100/10/BU", 4, "KR100/10/NA", 5)
        AddOffer("Alpenkrippen", Date.Today.AddDays(-1), False, "KR100/10/NA", 6, "KR100/10/BU", 7, "KR200/10/NA", 8, "LA01/-/-", 9)
        OnOther = AddressOf ConfirmPrint
        Dim s As OfferteStampa = OpenStampa()
        Ui.Run(Sub() s.RadioSortColModMis.Checked = True)
        Ui.Run(Sub()
                   For Each r As DataGridViewRow In s.DataGridOfferte.Rows
                       r.Selected = True
                   Next
               End Sub)
        Dim since As Date = Date.Now
        Ui.Run(Sub() s.butStampa.PerformClick())
        Dim pdf As String = PrintedPdf(since, "Holzkunst Meier", "Alpenkrippen")
        ' The article codes of the lines on the page of the customer, in their order.
        Dim codes = Function(who As String) String.Join(" ", pdf.Split({"Seite"}, StringSplitOptions.None).First(Function(p) p.Contains(who)).Split(ControlChars.Lf).
                        Where(Function(l) {"Hirte", "Schaf", "Laterne"}.Any(Function(d) l.Contains(" " & d & " "))).Select(Function(l) l.Split(" "c)(0)))
        Assert.Equal("LA01 KR100/10/BU KR100/10/NA KR100/12/NA KR200/10/NA", codes("Holzkunst Meier"))
        Assert.Equal("LA01 KR100/10/BU KR100/10/NA KR200/10/NA", codes("Alpenkrippen"))
    End Sub

#End Region

#Region " The cursor rules of the line grid "

    ' The text typed into the grid, then Tab, as the message loop hands them to the focused control (the
    ' cell's editor): the characters, the Tab key and its character, which goes to the editor the key left.
    Private Shared Sub TypeTab(g As DataGrid, text As String)
        Dim wndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim c As Control = If(g.Controls.OfType(Of DataGridTextBox)().FirstOrDefault(Function(x) x.Visible), g)
        Dim keys As List(Of Message) = text.Select(Function(ch) Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)).ToList()
        keys.Add(Message.Create(c.Handle, &H100, New IntPtr(Windows.Forms.Keys.Tab), IntPtr.Zero))
        keys.Add(Message.Create(c.Handle, &H102, New IntPtr(9), IntPtr.Zero))
        For Each m As Message In keys
            If Not c.PreProcessMessage(m) Then wndProc.Invoke(c, {m})
        Next
    End Sub

    ' Two lines typed, one with size and colour, one without: Tab from the quantity (column 6) of each
    ' passes over the stock light (7) to the price (8); the new line, which has no code yet, sends the
    ' cursor put on its description back to the code (0).
    <Fact>
    Public Sub CursorPassesStockLightAndGoesBackToTheCode()
        SetCfg("SimoartLayout1", "woodcarvings")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        Dim g As DataGrid = f.DataGridOfferteDetail
        Dim cells As String = Ui.Run(Function()
                                         g.Focus()
                                         Dim s As String = ""
                                         Dim lines() As String = {"KR100 10 NA", "LA01"}
                                         For row As Integer = 0 To 1
                                             g.CurrentCell = New DataGridCell(row, 0)
                                             For Each cell As String In lines(row).Split(" "c).Concat({"", "", "", "3"})
                                                 TypeTab(g, cell)
                                             Next
                                             s &= g.CurrentCell.RowNumber & "," & g.CurrentCell.ColumnNumber & " "
                                         Next
                                         g.CurrentCell = New DataGridCell(2, 3)
                                         Return s & g.CurrentCell.RowNumber & "," & g.CurrentCell.ColumnNumber
                                     End Function)
        Assert.Equal("0,8 1,8 2,0", cells)
        ' The two lines typed, and no code in the new line (Mono's Tab character in the editor it left).
        Assert.Equal({"KR100 10 NA 3 25 0 75", "LA01 - - 3 40 0 120"}, Lines(f))
    End Sub

#End Region

End Class
