' 005_Offerte, the offers: each job of the offer window and of its list and print window, run from the
' start on rows made for the try, then the rules the jobs rest on (totals, discounts, surcharge line,
' stock light, the fulfilled offer that is not deleted, the printed total, the failed PDF).
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Offerte

Public Class OfferteTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(OfferteTests))
    Private ReadOnly SavedCfg As New Dictionary(Of String, String)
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
        Seed()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Offerte" OrElse TypeOf x Is CliForQuery.CliForNote OrElse TypeOf x Is PrintPreviewDialog).Reverse().ToList().ForEach(Sub(x) x.Close()))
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

    ' The lines of the form as "ModID MisID ColID Quantita Prezzo Sconto Importo".
    Private Shared Function Lines(f As OfferteForm) As String()
        Return Ui.Run(Function() f.OfferteDetailBindingSource.Cast(Of DataRowView)().Select(
                          Function(r) String.Join(" ", r("ModID"), r("MisID"), r("ColID"), Num(r("Quantita")), Num(r("Prezzo")), Num(r("Sconto")), Num(r("Importo")))).ToArray())
    End Function

    Private Shared Function Num(v As Object) As String
        If v Is DBNull.Value Then Return "-"
        Return CDec(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Function Cli(name As String) As Integer
        Return CInt(Db.Query("SELECT ID FROM Clienti WHERE RagioneSoc = @p0", name).Rows(0)(0))
    End Function

    ' A picture file, also under the name with the "\" the parts write (Mono's GDI+ opens such a path
    ' as it is, while the file checks find the file the "/" path names).
    Private Shared Sub SavePicture(path As String, c As Color)
        Using b As New Bitmap(64, 64)
            Using gr As Graphics = Graphics.FromImage(b)
                gr.Clear(c)
            End Using
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path.Replace("\", "/")))
            b.Save(path.Replace("\", "/"), Imaging.ImageFormat.Jpeg)
            If path.Contains("\") Then b.Save(path, Imaging.ImageFormat.Jpeg)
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

    ' The text of the PDF the PDFCreator printer wrote since that holds marker.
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

#End Region

#Region " Rows made for the try "

    Private Const Art As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"        ' size, colour, stock, 1 piece
    Private Const ArtSolo As String = "0901010700" & "01" & "    " & "  " & " 0" & "000000000000"    ' no size or colour
    Private Const Spese As String = "0920000700" & "  " & "    " & "  " & " 1" & "000000000000"      ' surcharge, no quantity and price
    Private Const Sconto5 As String = "0920000700" & "  " & "0005" & "  " & "-1" & "000000000000"    ' 5 % of the total, deducted
    Private Const Testo As String = "0180000700" & "  " & "    " & "  " & " 0" & "000000000000"      ' text block

    ' ModID, MisID, ColID, group, description, price, control code
    Private Shared ReadOnly Articoli()() As String = {
        New String() {"KR100", "10", "NA", "KRIPPE", "Hirte", "25", Art},
        New String() {"KR100", "12", "NA", "KRIPPE", "Hirte", "30", Art},
        New String() {"KR100", "10", "BU", "KRIPPE", "Hirte", "28", Art},
        New String() {"KR200", "10", "NA", "KRIPPE", "Schaf", "12.5", Art},
        New String() {"LA01", "-", "-", "LATERNE", "Laterne", "40", ArtSolo},
        New String() {"VS01", "-", "-", "SPESE", "Versand", "8", Spese},
        New String() {"RA05", "-", "-", "SPESE", "Rabatt 5 %", "", Sconto5},
        New String() {"TX01", "-", "-", "SPESE", "Lieferzeit 4 Wochen", "", Testo},
        New String() {"TX02", "-", "-", "SPESE", "Preise ohne MwSt.", "", Testo}}

    ' A price list; three groups; a shepherd in two sizes and colours, a sheep, a lantern, a shipping
    ' charge, a 5 % discount and two text blocks; a customer with list, shipping address, payment and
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
            Dim tipo As String = If(a(6) = Art, "100 articolo prop", If(a(6) = ArtSolo, "120 articolo prop no mis-col", If(a(6) = Spese, "720 spese imponib iva", If(a(6) = Sconto5, "750 sconto imponib Iva", "790 blocco testo"))))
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

    ' 1. The module opens with its settings read, its lists filled and the shop signs with their logos
    ' (the one of this operator chosen; a sign without logo file shows the placeholder).
    <Fact>
    Public Sub OpensWithListsAndShopSignLogos()
        Dim pictures As String = Path.Combine(Path.GetTempPath(), "h7pics" & Date.Now.Ticks)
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

    ' 2. A new offer for a customer: one without price list is refused, the next one taken, with the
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
        Ui.Run(Sub() f.ComboPoolCli.SelectedValue = Cli("Krippenhof Ritten"))
        Ui.Run(Sub() f.OfferteBindingSource.EndEdit())
        Assert.Equal(Cli("Krippenhof Ritten"), Ui.Run(Function() CInt(f.DsOfferte1.Offerte.Rows(0)("PoolCliID"))))
    End Sub

    ' 3. Articles by category, group, size and colour, with their thumbnails.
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

    ' 4. A code typed that does not exist offers the articles whose code starts with it.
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

    ' 5. A line added by picking an article; clicks on it count its quantity up (left) and down (right).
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

    ' 6. Lines typed in the grid: code (in small letters), size and colour give description and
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
               End Sub)
        Assert.Equal({"KR100 12 NA 3 30 0 90", "LA01 - - 1 40 0 40"}, Lines(f))
        Assert.Equal({"Hirte", "12 cm", "natur"}, Ui.Run(Function() New String() {CStr(g(0, 3)), CStr(g(0, 4)), CStr(g(0, 5))}))
        Assert.Equal("130.00 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
    End Sub

    ' 7. The offer's free text: the default text of the settings, a text block picked from the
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

    ' 8. A surcharge line takes its price as amount; a discount line of 5 % of the total deducts it.
    <Fact>
    Public Sub AddsSurchargeAndDiscountLines()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        Ui.Run(Sub() f.OfferteDetailBindingSource.Current("Quantita") = 2)
        PickArticle(f, "SPESE", "VS01")
        PickArticle(f, "SPESE", "RA05")
        Assert.Equal({"LA01 - - 2 40 0 80", "VS01 - - 0 0 0 8", "RA05 - - 0 0 0 -4.4"}, Lines(f))
        Assert.Equal("83.60 EUR", Ui.Run(Function() f.labTotaleDoc.Text))
    End Sub

    ' 9. The customer's discount is the global discount of the lines; a new one typed applies to the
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

    ' 10. With stock management the line shows the stock and its light: covered, partly covered, no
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

    ' 11. Lines copied and pasted come in again as new lines of the offer.
    <Fact>
    Public Sub CopiesAndPastesLines()
        SetCfg("OrdNoPrtAfterSave", "1")
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        PickArticle(f, "SPESE", "VS01")
        Ui.Run(Sub()
                   f.ToolStripButCopia.PerformClick()
                   f.ToolStripButIncolla.PerformClick()
               End Sub)
        Assert.Equal({"LA01 - - 1 40 0 40", "VS01 - - 0 0 0 8", "LA01 - - 1 40 0 40", "VS01 - - 0 0 0 8"}, Lines(f))
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Assert.Equal(4, Db.Query("SELECT ID FROM OfferteDetail").Rows.Count)
    End Sub

    ' 12. A line selected moves up and down; with none selected the user is told to select one.
    <Fact>
    Public Sub MovesLinesUpAndDown()
        Dim f As OfferteForm = Open()
        NewOffer(f, "Holzkunst Meier")
        PickArticle(f, "LATERNE", "LA01")
        PickArticle(f, "SPESE", "VS01")
        Ui.Run(Sub() f.ToolStripButSpostaSu.PerformClick())
        Assert.Contains("Zum verschieben von Zeilen", Messages())
        Ui.Run(Sub()
                   f.OfferteDetailBindingSource.Position = 1
                   f.DataGridOfferteDetail.Select(1)
                   f.ToolStripButSpostaSu.PerformClick()
               End Sub)
        Assert.Equal({"VS01 - - 0 0 0 8", "LA01 - - 1 40 0 40"}, Lines(f))
        Ui.Run(Sub() f.ToolStripButSpostaGiu.PerformClick())
        Assert.Equal({"LA01 - - 1 40 0 40", "VS01 - - 0 0 0 8"}, Lines(f))
    End Sub

    ' 13. Lines imported from another document of the customer.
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

    ' 14. The customer's shipping address, copied into a new offer, is cleared and copied again.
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

    ' 15. The shop sign chosen sets the layout of the window and of a new offer, and changes that of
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

    ' 16. The offer saved (header and lines together) and printed on the printer chosen.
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
        Dim pdf As String = PrintedPdf(since, "Holzkunst Meier")
        Assert.Contains("Hirte", pdf)
        Assert.Contains("Schaf", pdf)
        Assert.Contains("55.00", pdf)
        Assert.True(Ui.Run(Function() f.NuovaOffertaMenuItem.Enabled AndAlso f.DsOfferte1.Offerte.Rows.Count = 0))
    End Sub

#End Region

End Class
