' Prezzi, price sheets and price lists: each job of the price window as the start opens it
' (Prezzi.PrezziForm) and of the layout, composition and personalised-print windows it opens, on
' models, sizes, colours and pictures made for the try.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Prezzi

Public Class PrezziTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(PrezziTests))
    Private ReadOnly Restore As New List(Of Action)
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "PrezziPics" & Date.Now.Ticks)
    Private ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
    Private F As PrezziForm

    ' Two suppliers; the cribs (K100 in sizes 10 and 20, K200 in size 20) of the first, the figure
    ' F300 of the second; the colours natural and coloured; the price list BASE with its own prices
    ' and PLUS calculated from it with 10 % more; a layout STANDARD with the cribs group.
    Public Sub New()
        Setting("PicturePath", Root & "/pics")
        Setting("ListiniOwnerActive", "1")
        Setting("DefQueryGruppo", "")
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Messages()
        Picture(Root & "/pics\Pricelist" & New Config.Config().GetDittaKeyNbr() & "\StandardHeader.jpg", Color.Navy)
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "HWA")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Keramik Sued", "KSU")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Leer GmbH", "LEE")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, Valuta, Decimali) VALUES (@p0, 1, @p1, 2)", "BASE", "EUR")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, ParamCalc, Maggiorazione, Valuta, Decimali) VALUES (@p0, 0, @p1, 10, @p2, 2)", "PLUS", "BASE", "EUR")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng, DescEsp, DescFra) VALUES (@p0, @p1, @p2, @p3, @p3, @p3)", "NAT", "Naturale", "Natur", "Natural")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng, DescEsp, DescFra) VALUES (@p0, @p1, @p2, @p3, @p3, @p3)", "COL", "Colorato", "Coloriert", "Coloured")
        Db.Exec("INSERT INTO TabMisure (ID, DescDeu, MisCm) VALUES (@p0, @p1, @p1)", "10", "10 cm")
        Db.Exec("INSERT INTO TabMisure (ID, DescDeu, MisCm) VALUES (@p0, @p1, @p1)", "20", "20 cm")
        Dim grp As String = "INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdDeu, VisListini, VisInternet) VALUES (@p0, @p1, @p2, @p3, @p3, @p3, @p4, 1, 1)"
        Db.Exec(grp, "KRIPPE", "Presepi", "Krippen", "Cribs", "Holz")
        Db.Exec(grp, "FIGUR", "Figure", "Figuren", "Figures", "Keramik")
        Model("K100", "KRIPPE", "Krippe", 1, {"10", "NAT", 12.5D}, {"10", "COL", 15D}, {"20", "NAT", 22D})
        Model("K200", "KRIPPE", "Stall", 1, {"20", "NAT", 30D}, {"20", "COL", 33D})
        Model("F300", "FIGUR", "Hirte", 2, {"10", "NAT", 7D})
        Db.Exec("INSERT INTO ArtImage (ModID, ColID, FotoIco, FotoLow) VALUES (@p0, @p1, @p2, @p2)", "K100", "COL", Jpeg(Color.SaddleBrown))
        Db.Exec("INSERT INTO Listini (ID, Font, Margini, HeaderFont, FooterFont, HTextDeu, FTextDeu) VALUES (@p0, @p1, @p2, @p1, @p1, @p3, @p4)",
                "STANDARD", "Verdana;8;Regular", "8;8;8;8", "Preisliste Herbst", "Gueltig ab Oktober")
        Db.Exec("INSERT INTO ListiniDetail (ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom) VALUES (@p0, 1, @p1, @p2, @p3, @p4, 100)", "STANDARD", "KRIPPE", "-", "NAT", "FotoLow")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) {"Prezzi", "CloudUpload", "PrezziElab", "TabListePrezzi", "Impostazioni"}.Contains(x.GetType().Namespace) OrElse TypeOf x Is PrintPreviewDialog).Reverse().ToList().ForEach(Sub(x) x.Dispose()))
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
    End Sub

#Region " Helpers "

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    Private Sub Model(id As String, gruppo As String, desc As String, forID As Integer, ParamArray variants As Object()())
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng, DescEsp, DescFra, ForID, FotoIco, FotoLow) VALUES (@p0, @p1, @p2, @p2, @p2, @p2, @p2, @p3, @p4, @p4)", id, gruppo, desc, forID, Jpeg(Color.Peru))
        For Each a As Object() In variants
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", id, a(0), a(1), a(0) & " cm", "0F01030F")
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo, PrezzoA1, PrezzoA2, PrezzoElab) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p4, @p4)", "BASE", id, a(0), a(1), a(2))
        Next
    End Sub

    Private Shared Function Jpeg(c As Color, Optional height As Integer = 30) As Byte()
        Using bmp As New Bitmap(40, height), ms As New MemoryStream()
            Graphics.FromImage(bmp).Clear(c)
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function

    ' A picture saved under its path as Windows reads it and, for the native loader under Mono, under the literal name.
    Private Shared Sub Picture(file As String, c As Color)
        Directory.CreateDirectory(Path.GetDirectoryName(file.Replace("\", "/")))
        IO.File.WriteAllBytes(file.Replace("\", "/"), Jpeg(c))
        IO.File.WriteAllBytes(file, Jpeg(c))
    End Sub

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    Private Sub Open()
        F = CType(Ui.OpenEntryForm("Prezzi.PrezziForm"), PrezziForm)
    End Sub

    ' The models the list shows, after the group, size and model code chosen are confirmed.
    Private Function Models() As String
        Ui.Run(Sub() F.butSelGrupOK.PerformClick())
        Return Ui.Run(Function() String.Join(",", F.ListViewMod.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text)))
    End Function

    ' Shows the prices of one model (a click on it in the list).
    Private Sub ShowModel(gruppo As String, modID As String)
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = gruppo)
        Models()
        Ui.Run(Sub() F.ListViewMod.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(1).Text = modID).Selected = True)
    End Sub

    ' The price table shown: "ModID/MisID:price,price" per row, the prices in the colour columns.
    Private Function Table() As String
        Return Ui.Run(Function()
                          Dim t As DataTable = CType(F.DataGridViewPrez.DataSource, DataTable)
                          Return String.Join(" | ", t.Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & "/" & r("MisID") & ":" &
                              String.Join(",", t.Columns.Cast(Of DataColumn)().Skip(5).Select(Function(c) If(IsDBNull(r(c)), "", CDec(r(c)).ToString("0.##", Globalization.CultureInfo.InvariantCulture))))))
                      End Function)
    End Function

    Private Function Captions() As String
        Return Ui.Run(Function() String.Join(",", CType(F.DataGridViewPrez.DataSource, DataTable).Columns.Cast(Of DataColumn)().Skip(5).Select(Function(c) c.Caption)))
    End Function

    ' The text of the newest PDF written since the time given that holds the marker.
    Private Function PdfText(since As Date, marker As String) As String
        Dim until As Date = Date.Now.AddSeconds(40)
        Do
            If Directory.Exists(PdfFolder) Then
                For Each pdf As String In Directory.GetFiles(PdfFolder, "*.pdf")
                    If IO.File.GetLastWriteTime(pdf) < since Then Continue For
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

    ' The pages of the preview window that opens (modeless) for the action.
    Private Function PreviewPages(action As Action) As Integer
        Ui.Run(action)
        Dim pv As PrintPreviewDialog = Nothing
        Dim infos As FieldInfo = GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim n As Integer = -1
        Ui.WaitFor(Function()
                       pv = Application.OpenForms.OfType(Of PrintPreviewDialog)().FirstOrDefault()
                       If pv Is Nothing Then Return False
                       Dim a As Array = CType(infos.GetValue(pv.PrintPreviewControl), Array)
                       If a IsNot Nothing Then n = a.Length
                       Return a IsNot Nothing
                   End Function, 30)
        If pv IsNot Nothing Then Ui.Run(Sub() pv.Close())
        Return n
    End Function

    ' Answers the next file dialog with the file typed in and "Open" clicked.
    Private Shared Sub AnswerFileDialog(file As String)
        Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim answered As Boolean = False
        Dim listed As Boolean = False
        Ui.OnDialog = Sub(d)
                          If d.GetType().Name <> "DialogForm" Then Return
                          If answered Then
                              d.DialogResult = DialogResult.Cancel
                              Return
                          End If
                          Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                          ' The file's own folder first: the dialog may start in a folder that no longer exists.
                          ' The file is typed at the next look (see Ui.ThumbnailsStopped).
                          If Not listed Then
                              GetType(FileDialog).GetMethod("SetFileAndDirectory", Flags).Invoke(dlg, {file})
                              listed = True
                              Return
                          End If
                          answered = True
                          CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = file
                          GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                      End Sub
    End Sub

    ' Calls a protected event raiser (OnClick, OnMouseDown, ...), as the user's mouse would.
    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ' A private field (or WithEvents property) of the price window.
    Private Function Member(Of T)(name As String) As T
        Dim p As PropertyInfo = GetType(PrezziForm).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        If p IsNot Nothing Then Return CType(p.GetValue(F), T)
        Return CType(GetType(PrezziForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F), T)
    End Function


    ' Works in the modal window of type T once it is open, after the timer tick, so that the message
    ' boxes it shows are answered too; file dialogs get NextFile, other modal windows are confirmed.
    ' An error of the work closes the window and is thrown again by Rethrow.
    Private NextFile As String
    Private DialogError As Exception

    Private Sub InDialog(Of T As Form)(work As Action(Of T))
        Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim started As Boolean = False
        Dim listed As Object = Nothing
        DialogError = Nothing
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is T Then
                              If started Then Return
                              started = True
                              d.BeginInvoke(New MethodInvoker(Sub()
                                                                  Try
                                                                      work(CType(d, T))
                                                                  Catch ex As Exception
                                                                      DialogError = ex
                                                                      d.Close()
                                                                  End Try
                                                              End Sub))
                          ElseIf TypeOf d.GetType().GetField("owner", Flags)?.GetValue(d) Is FileDialog AndAlso NextFile IsNot Nothing Then
                              Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                              ' The file's folder at one look, the file at the next (see Ui.ThumbnailsStopped).
                              If listed IsNot dlg Then
                                  GetType(FileDialog).GetMethod("SetFileAndDirectory", Flags).Invoke(dlg, {NextFile})
                                  listed = dlg
                                  Return
                              End If
                              listed = Nothing
                              CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = NextFile
                              NextFile = Nothing
                              GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                          ElseIf d.AcceptButton IsNot Nothing Then
                              d.AcceptButton.PerformClick()
                          Else
                              d.DialogResult = DialogResult.OK
                          End If
                      End Sub
    End Sub

    Private Sub Rethrow()
        If DialogError IsNot Nothing Then Throw New Exception(DialogError.Message, DialogError)
    End Sub

    ' A picture file of the colour given (for the picture dialogs).
    Private Function PictureFile(name As String, c As Color) As String
        Dim file As String = Path.Combine(Root, "mine", name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllBytes(file, Jpeg(c))
        Return file
    End Function

    Private Function PricelistFolder() As String
        Return Path.Combine(Root, "pics\Pricelist" & New Config.Config().GetDittaKeyNbr())
    End Function

    Private Function Layout(id As String) As DataRow
        Return Db.Query("SELECT * FROM Listini WHERE ID = @p0", id).Rows.Cast(Of DataRow)().SingleOrDefault()
    End Function

    ' Opens the layout editor from the price window's menu, works in it and waits for it to close.
    Private Sub InLayouts(work As Action(Of Listini))
        Open()
        InDialog(work)
        Ui.Run(Sub() F.MenuListini.PerformClick())
        Rethrow()
    End Sub

    ' The context menu opened by a right click on the control (its Popup event, as it opens).
    Private Shared Sub RightClick(menu As ContextMenu, c As Control)
        GetType(ContextMenu).GetField("src_control", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(menu, c)
        GetType(ContextMenu).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
    End Sub

    Private Shared Sub MouseDown(c As Control, Optional button As MouseButtons = MouseButtons.Left)
        Raise(c, "OnMouseDown", New MouseEventArgs(button, 1, 2, 2, 0))
    End Sub


    ' Opens the composition editor from the price window's menu, works in it and waits for it to close.
    Private Sub InComposition(work As Action(Of ListiniDetail))
        Open()
        InDialog(work)
        Ui.Run(Sub() F.MenuListiniDetail.PerformClick())
        Rethrow()
    End Sub

    ' The composition of layout KATALOG appended to STANDARD in the editor, and saved.
    Private Sub CopyKatalogIntoStandard()
        InComposition(Sub(l)
                          l.ComboListini.SelectedValue = "STANDARD"
                          l.ComboCopiaListini.SelectedValue = "KATALOG"
                          l.butCopiaComposizione.PerformClick()
                          l.butSave.PerformClick()
                      End Sub)
    End Sub

    ' The rows of a layout's composition: "Ordine:Gruppo:MisID:FotoColID:FotoGruppoPath" each.
    Private Function Composition(id As String) As String
        Return String.Join(" | ", Db.Query("SELECT * FROM ListiniDetail WHERE ListinoID = @p0 ORDER BY Ordine", id).Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(":", r("Ordine"), r("Gruppo"), r("MisID"), r("FotoColID"), r("FotoGruppoPath"))))
    End Function

    ' A new row of the composition grid for the group, as the user adds it (defaults on leaving the cell).
    Private Shared Sub NewRow(l As ListiniDetail, gruppo As String)
        Dim bm As BindingManagerBase = l.BindingContext(l.DataGridLDetail.DataSource, l.DataGridLDetail.DataMember)
        bm.AddNew()
        l.DataGridLDetail.CurrentCell = New DataGridCell(bm.Position, 1)
        CType(bm.Current, DataRowView)("Gruppo") = gruppo
        bm.EndCurrentEdit()
    End Sub


    ' Opens the personalised price-list print from the price window's menu.
    Private Function OpenStampa() As StampaListini
        Open()
        Ui.Run(Sub() F.MenuStampaListini.PerformClick())
        Dim st As StampaListini = Nothing
        Assert.True(Ui.WaitFor(Function()
                                   st = Application.OpenForms.OfType(Of StampaListini)().FirstOrDefault()
                                   Return st IsNot Nothing AndAlso st.Visible
                               End Function))
        Return st
    End Function

    Private Shared Sub ConfirmDialogs()
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.OK
    End Sub

#End Region

#Region " Jobs "

    ' The models filtered by supplier (its groups only), by category, by group with its
    ' sizes, and by the start of a model code; a supplier without articles is reported.
    <Fact>
    Public Sub FiltersArticlesBySupplierCategoryGroupCodeAndSize()
        Open()
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "KRIPPE")
        Assert.Equal({"-", "10", "20"}, Ui.Run(Function() F.ComboMisura.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()))
        Assert.Equal("K100,K200", Models())
        Ui.Run(Sub() F.txbModID.Text = "K2")
        Assert.Equal("K200", Models())
        Ui.Run(Sub() F.ComboProdCat.SelectedItem = "Keramik")
        Assert.Equal({"FIGUR"}, Ui.Run(Function() F.DataViewGruppi.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).Where(Function(s) s <> "!").ToArray()))
        Ui.Run(Sub() F.ComboFornitore.SelectedValue = 2)
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "FIGUR")
        Assert.Equal("F300", Models())
        Assert.Equal({"FIGUR"}, Ui.Run(Function() F.DataViewGruppi.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
        Ui.Run(Sub() F.ComboFornitore.SelectedValue = 3)
        Assert.Equal("Kein Eintrag gefunden!", Messages())
    End Sub

    ' The prices of a model by size and colour as the price list computes them (PLUS is BASE
    ' + 10 %), with the colour names of the language chosen; a size shows all its models.
    <Fact>
    Public Sub ShowsThePriceTableOfAModelOrASize()
        Open()
        ShowModel("KRIPPE", "K100")
        Assert.Equal("K100/10:15,12.5 | K100/20:,22", Table())
        Ui.Run(Sub() F.ChkListListePrezzi.SelectedItem = "PLUS")
        Assert.Equal("K100/10:16.5,13.75 | K100/20:,24.2", Table())
        Ui.Run(Sub() F.ChkListLingua.SelectedItem = "English")
        Assert.Equal("Coloured,Natural", Captions())
        Ui.Run(Sub() F.ComboMisura.SelectedItem = "20")
        Assert.Equal("K100,K200", Models())
        Assert.Equal("K100/20:,24.2 | K200/20:36.3,33", Table())
        Assert.Equal("", Messages())
    End Sub

    ' A picture of the user's replaces the photo of the model shown.
    <Fact>
    Public Sub ReplacesThePhotoWithAUserImage()
        Dim own As String = Path.Combine(Root, "eigen.png")
        Directory.CreateDirectory(Root)
        Using b As New Bitmap(200, 100)
            b.Save(own, Imaging.ImageFormat.Png)
        End Using
        Open()
        ShowModel("KRIPPE", "K100")
        AnswerFileDialog(own)
        Ui.Run(Sub() Raise(F.pibFoto, "OnClick", EventArgs.Empty))
        Assert.Equal("", Messages())
        Assert.Equal(New Size(200, 100), Ui.Run(Function() F.pibFoto.Image.Size))
    End Sub

    ' The font dialog sets the font of the sheet as "name;size;style".
    <Fact>
    Public Sub ChoosesTheFont()
        Open()
        ConfirmDialogs()
        Ui.Run(Sub() F.txbFont.Text = "Arial;12;Bold")
        Ui.Run(Sub() Raise(F.txbFont, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)))
        Assert.Matches("^[^;]+;12;Bold$", Ui.Run(Function() F.txbFont.Text))
    End Sub

    ' The price sheet of a model printed on the printer of the print dialog (PDFCreator).
    <Fact>
    Public Sub PrintsThePriceSheet()
        Open()
        ShowModel("KRIPPE", "K100")
        ConfirmDialogs()
        Dim since As Date = Date.Now
        Ui.Run(Sub() F.butPrtPriceSheet.PerformClick())
        Dim text As String = PdfText(since, "Coloriert")
        Assert.Matches("10 cm +15,00 EUR +12,50 EUR", text)
        Assert.Matches("20 cm +22,00 EUR", text)
        Assert.Equal("", Messages())
    End Sub

    ' The price sheet of all models of a size in the preview window.
    <Fact>
    Public Sub PreviewsThePriceSheet()
        Open()
        Ui.Run(Sub() F.ComboGruppo.SelectedValue = "KRIPPE")
        Ui.Run(Sub() F.ComboMisura.SelectedItem = "20")
        Models()
        Assert.Equal(1, PreviewPages(Sub() F.butPreviewPriceSheet.PerformClick()))
        Assert.Equal("", Messages())
    End Sub

    ' The page setup dialog's margins and orientation go to the sheet and the price list.
    <Fact>
    Public Sub SetsUpThePages()
        Open()
        Ui.OnDialog = Sub(d)
                          Dim dlg As PageSetupDialog = TryCast(d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(d), PageSetupDialog)
                          If dlg Is Nothing Then Return
                          Dim fld = Function(n As String) GetType(PageSetupDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
                          CType(fld("radio_landscape"), RadioButton).Checked = True
                          CType(fld("textbox_top"), TextBox).Text = "20"
                          CType(fld("button_ok"), Button).PerformClick()
                      End Sub
        Ui.Run(Sub() F.butPageSetupPriceSheet.PerformClick())
        Ui.Run(Sub() F.TabControl1.SelectedIndex = 1)
        Ui.Run(Sub() F.butPageSetupPriceList.PerformClick())
        Dim sheet As Printing.PrintDocument = Member(Of Printing.PrintDocument)("PrintPriceSheet")
        Assert.True(Ui.Run(Function() sheet.DefaultPageSettings.Landscape AndAlso Member(Of Printing.PrintDocument)("PrintPriceList").DefaultPageSettings.Landscape))
        Assert.InRange(Ui.Run(Function() sheet.DefaultPageSettings.Margins.Top), 75, 80)
    End Sub

    ' Offers in Word (the stand-in), three in one document: the logo and the title, then per model its
    ' photo (K200 has none: the no-image picture) and its prices, by default (K100, K200) as a picture of the
    ' price table, with "Preise in einer Wordtabelle" (K100 again) as a table by size and colour.
    <Fact>
    Public Sub CreatesAnOfferInWord()
        Open()
        ShowModel("KRIPPE", "K100")
        Ui.Run(Sub()
                   F.CheckWordMoreOfferte.Checked = True
                   F.butWord.PerformClick()
               End Sub)
        ShowModel("KRIPPE", "K200")
        Ui.Run(Sub() F.butWord.PerformClick())
        ShowModel("KRIPPE", "K100")
        Ui.Run(Sub()
                   F.CheckWordTable.Checked = True
                   F.butWord.PerformClick()
               End Sub)
        Dim doc As String = Ui.Run(Function() Member(Of Microsoft.Office.Interop.Word.Document)("WordDoc").ToText())
        Dim m = System.Text.RegularExpressions.Regex.Match(doc, "^\[Bild 40 x 30\]\s+Angebot\s+\[Bild 40 x 30\]\s+\[Bild \d{3} x (\d+)\]\s+\[Bild 64 x 64\]\s+\[Bild \d{3} x (\d+)\]\s+\[Bild 40 x 30\]\s+K100 - Krippe\s")
        Assert.True(m.Success, doc)
        Assert.True(CInt(m.Groups(1).Value) > CInt(m.Groups(2).Value), doc)  ' K100's table has a size more than K200's
        Assert.Matches("10 cm\t15,00 EUR\t12,50 EUR", doc)
        Assert.Matches("20 cm\t\t22,00 EUR", doc)
        Assert.Equal("", Messages())
    End Sub

    ' A second layout KATALOG: the figures in size 10, then the cribs in all sizes.
    Private Sub Katalog()
        Db.Exec("INSERT INTO Listini (ID, Font, Margini, HeaderFont, FooterFont, HTextDeu, FTextDeu) VALUES (@p0, @p1, @p2, @p1, @p1, @p3, @p4)",
                "KATALOG", "Arial;9;Regular", "10;10;10;10", "Katalog Figuren", "Ende Katalog")
        Dim det As String = "INSERT INTO ListiniDetail (ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 100)"
        Db.Exec(det, "KATALOG", 1, "FIGUR", "10", "NAT", "FotoLow")
        Db.Exec(det, "KATALOG", 2, "KRIPPE", "-", "NAT", "FotoLow")
    End Sub

    ' Chooses a layout, price list and language on the price-list tab.
    Private Sub ChooseLayout(layout As String, liste As String)
        Ui.Run(Sub()
                   F.TabControl1.SelectedIndex = 1
                   F.ComboListino.SelectedValue = layout
                   F.ComboListePrezzi.SelectedValue = liste
                   F.ComboLingua.SelectedItem = "Deutsch"
               End Sub)
    End Sub

    ' The composition of the layout chosen is shown and its print buttons enabled.
    <Fact>
    Public Sub SelectsAPriceListLayout()
        Katalog()
        Open()
        ChooseLayout("KATALOG", "BASE")
        Assert.Equal("1:FIGUR:10 | 2:KRIPPE:-", Ui.Run(Function() String.Join(" | ", F.DsPrezzi1.ListiniDetail.Rows.Cast(Of DataRow)().Select(Function(r) r("Ordine") & ":" & r("Gruppo") & ":" & r("MisID")))))
        Assert.True(Ui.Run(Function() F.butPrtPriceList.Enabled AndAlso F.butPreviewPriceList.Enabled))
        Assert.InRange(Ui.Run(Function() Member(Of Printing.PrintDocument)("PrintPriceList").DefaultPageSettings.Margins.Left), 38, 40)
        Assert.Equal("", Messages())
    End Sub

    ' The whole price list printed (PDFCreator) with its header text, groups and the prices of
    ' the list chosen; then only the composition row selected in the grid.
    <Fact>
    Public Sub PrintsThePriceList()
        Katalog()
        Open()
        ChooseLayout("KATALOG", "PLUS")
        ConfirmDialogs()
        Dim since As Date = Date.Now
        Ui.Run(Sub() F.butPrtPriceList.PerformClick())
        Dim text As String = PdfText(since, "Katalog Figuren - PLUS")
        Assert.Contains("Figuren", text)
        Assert.Contains("Krippen", text)
        Assert.Matches("7,70 EUR", text)
        Assert.Matches("24,20 EUR", text)
        Assert.Contains("Ende Katalog", text)
        Ui.Run(Sub() F.DataGridListiniDetail.Select(1))
        since = Date.Now
        Ui.Run(Sub() F.butPrtPriceList.PerformClick())
        text = PdfText(since, "Katalog Figuren - PLUS")
        Assert.Contains("Krippen", text)
        Assert.DoesNotContain("Figuren -", text.Replace("Katalog Figuren - PLUS", ""))
        Assert.Equal("", Messages())
    End Sub

    ' The price list in the preview window, a page per group.
    <Fact>
    Public Sub PreviewsThePriceList()
        Katalog()
        Open()
        ChooseLayout("KATALOG", "BASE")
        Assert.Equal(2, PreviewPages(Sub() F.butPreviewPriceList.PerformClick()))
        Assert.Equal("", Messages())
    End Sub

    ' The layout, price list and language, the layout options and the colours of the price
    ' list saved as defaults, and read by the next window.
    <Fact>
    Public Sub SavesPrintLayoutAndColourDefaults()
        For Each k As String In {"DefPrtLayout", "DefPrtListino", "DefPrtLingua", "LayoutFotoTabOnly", "LayoutNoPageNbr", "Layout3LangDesc", "Layout3LangCol", "PLGruppiHeader", "PLTabPrezziHeader", "PLTabPrezziDesc"}
            Setting(k, New Config.Config().ReadCfg(k))
        Next
        Katalog()
        Open()
        ChooseLayout("KATALOG", "PLUS")
        Ui.Run(Sub()
                   F.ComboLingua.SelectedItem = "English"
                   F.butStandardListino.PerformClick()
                   F.CheckNoPageNbr.Checked = True
                   F.butStandardLayoutOptions.PerformClick()
                   F.txbColorGruppiHeader.BackColor = Color.DarkGreen
                   F.butStandardColori.PerformClick()
                   F.Close()
               End Sub)
        Assert.Equal("Einstellungen wurden erfolgreich gespeichert! | Einstellungen wurden erfolgreich gespeichert! | Einstellungen wurden erfolgreich gespeichert!", Messages())
        Open()
        Assert.Equal("KATALOG PLUS English True", Ui.Run(Function() F.ComboListino.Text & " " & F.ComboListePrezzi.Text & " " & F.ComboLingua.Text & " " & F.CheckNoPageNbr.Checked))
        Assert.Equal(Color.DarkGreen.ToArgb(), Ui.Run(Function() F.txbColorGruppiHeader.BackColor.ToArgb()))
    End Sub

    ' Chooses on the export tab the supplier sigla, the price list and the folder the dialog confirms.
    Private Function ExportTab(liste As String, format As RadioButton) As String
        Dim folder As String = Path.Combine(Root, "export")
        Directory.CreateDirectory(folder)
        Ui.OnDialog = Sub(d) If d.GetType().Name = "DialogForm" Then d.DialogResult = DialogResult.OK
        Ui.Run(Sub()
                   F.TabControl1.SelectedIndex = 2
                   F.ComboForSigla.SelectedItem = "HWA"
                   F.ComboExpListePrezzi.SelectedValue = liste
                   F.ComboExpLingua.SelectedItem = "Deutsch"
                   F.txbExportPath.Text = folder
                   format.Checked = True
               End Sub)
        Return folder
    End Function

    ' The rows of an export file as IxriLin's import reads them: "Model/Size/Colour=Price" each.
    Private Shared Function Imported(file As String) As String
        Dim ds As New IxriLin.PExchange()
        ds.ReadXml(file)
        Return String.Join(",", ds.ImportData.Rows.Cast(Of DataRow)().Select(Function(r) r("SupplierID") & ":" & r("ModelID") & "/" & r("SizeID") & "/" & r("ColorID") & "=" & r("Price")))
    End Function

    ' The prices of a supplier exported to XML in the list chosen (PLUS), read back by the
    ' import; then all groups visible in price lists; then Excel and JPG files.
    <Fact>
    Public Sub ExportsPricesToXmlExcelAndJpg()
        Open()
        Dim folder As String = ExportTab("PLUS", F.RadioFormatXml)
        Ui.Run(Sub()
                   F.RadioSelFornitore.Checked = True
                   F.ComboExpFornitore.SelectedValue = 1
                   F.butExport.PerformClick()
               End Sub)
        Assert.Contains("HWA_Prices", Messages())
        Assert.Equal("HWA:K100/10/Coloriert=16.50,HWA:K100/10/Natur=13.75,HWA:K100/20/Natur=24.20,HWA:K200/20/Coloriert=36.30,HWA:K200/20/Natur=33.00",
                     Imported(Path.Combine(folder, "HWA_Prices.xml")).Replace(",50", ".50").Replace(",75", ".75").Replace(",20", ".20").Replace(",30", ".30").Replace(",00", ".00"))

        Ui.Run(Sub()
                   F.RadioSelVisibilita.Checked = True
                   F.ComboExpVisibilita.SelectedIndex = 0
                   F.butExport.PerformClick()
               End Sub)
        Messages()
        Assert.StartsWith("HWA:F300/10/Natur=7", Imported(Path.Combine(folder, "HWA_Prices.xml")))
        Assert.Equal(6, Imported(Path.Combine(folder, "HWA_Prices.xml")).Split("="c).Length - 1)

        Ui.Run(Sub()
                   F.RadioFormatExcel.Checked = True
                   F.butExport.PerformClick()
               End Sub)
        Messages()
        Dim xls As String = Directory.GetFiles(folder, "HWA_Prices.xls*").Single()
        Assert.Matches("HWA\t""K100""\t""10""\tNatur\t13[.,]75\tEUR\tKrippe", IO.File.ReadAllText(xls))

        Ui.Run(Sub()
                   F.RadioFormatJpg.Checked = True
                   F.butExport.PerformClick()
               End Sub)
        Assert.Contains("Jpeg", Messages())
        Assert.Equal({"F300.jpg", "F300_PriceTab.jpg", "K100.jpg", "K100_PriceTab.jpg", "K200.jpg", "K200_PriceTab.jpg"},
                     Directory.GetFiles(Path.Combine(folder, "HWA_Pictures")).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray())
    End Sub

    ' By layout: on a fresh window the saved default layout (the first of two, already shown)
    ' is exported as JPEG files, the photos and price tables of its models.
    <Fact>
    Public Sub ExportsTheDefaultLayoutAsJpgOnAFreshWindow()
        Setting("DefPrtLayout", "STANDARD")
        Katalog()
        Open()
        Dim folder As String = ExportTab("BASE", F.RadioFormatJpg)
        Ui.Run(Sub()
                   F.RadioSelListino.Checked = True
                   F.butExport.PerformClick()
               End Sub)
        Assert.Contains("Jpeg", Messages())
        Assert.Equal({"K100.jpg", "K100_PriceTab.jpg", "K200.jpg", "K200_PriceTab.jpg"},
                     Directory.GetFiles(Path.Combine(folder, "HWA_Pictures")).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray())
    End Sub

    ' Choosing a customer presets the export price list and language with his.
    <Fact>
    Public Sub PresetsExportListAndLanguageFromACustomer()
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Status) VALUES (@p0, @p1, @p2, 0)", "Rossi Srl", "Ita", "PLUS")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Status) VALUES (@p0, @p1, @p2, 0)", "Smith Ltd", "Eng", "BASE")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Status) VALUES (@p0, @p1, @p2, 2)", "Alt AG", "Deu", "BASE")
        Open()
        Ui.Run(Sub() F.TabControl1.SelectedIndex = 2)
        Assert.Equal({" wähle Kunde", "Rossi Srl", "Smith Ltd"}, Ui.Run(Function() F.ComboExpCliente.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("RagioneSoc"))).OrderBy(Function(x) x).ToArray()))
        Ui.Run(Sub() F.ComboExpCliente.Text = "Rossi Srl")
        Assert.Equal("PLUS Italiano", Ui.Run(Function() F.ComboExpListePrezzi.Text & " " & F.ComboExpLingua.Text))
        Ui.Run(Sub() F.ComboExpCliente.Text = "Smith Ltd")
        Assert.Equal("BASE English", Ui.Run(Function() F.ComboExpListePrezzi.Text & " " & F.ComboExpLingua.Text))
    End Sub

    ' The rows of the last export shown in the grid, then the rows of an export file opened.
    <Fact>
    Public Sub ShowsExportedRowsOrOpensAnExportFile()
        Open()
        Dim folder As String = ExportTab("BASE", F.RadioFormatXml)
        Ui.Run(Sub()
                   F.RadioSelFornitore.Checked = True
                   F.ComboExpFornitore.SelectedValue = 1
                   F.butExport.PerformClick()
                   F.butShowImportData.PerformClick()
               End Sub)
        Assert.True(Ui.Run(Function() F.DataGridPrezziExport.Visible))
        Assert.Equal(5, Ui.Run(Function() F.DsPExchange1.ImportData.Count))
        Dim other As String = Path.Combine(folder, "HWA_only.xml")
        IO.File.Copy(Path.Combine(folder, "HWA_Prices.xml"), other)
        Ui.Run(Sub()
                   F.RadioSelVisibilita.Checked = True
                   F.ComboExpVisibilita.SelectedIndex = 0
                   F.butExport.PerformClick()
               End Sub)
        Assert.Equal(6, Ui.Run(Function() F.DsPExchange1.ImportData.Count))
        AnswerFileDialog(other)
        Ui.Run(Sub() F.butOpenImportData.PerformClick())
        Assert.Equal("K100/10/Coloriert=15.00,K100/10/Natur=12.50,K100/20/Natur=22.00,K200/20/Coloriert=33.00,K200/20/Natur=30.00",
                     Ui.Run(Function() String.Join(",", F.DsPExchange1.ImportData.Rows.Cast(Of DataRow)().Select(Function(r) r("ModelID") & "/" & r("SizeID") & "/" & r("ColorID") & "=" & r("Price")))).Replace(",", "|").Replace("|00", ".00").Replace("|50", ".50").Replace("|", ","))
        Assert.Contains("HWA_only.xml", Ui.Run(Function() F.DataGridPrezziExport.CaptionText))
        ' A workbook picked through the offered Excel filter is no export file: said so, the grid stays bound.
        Dim workbook As String = Path.Combine(folder, "HWA_Prices.xlsx")
        IO.File.WriteAllBytes(workbook, {&H50, &H4B, 3, 4, 20, 0, 6, 0, 8, 0})
        Messages()
        AnswerFileDialog(workbook)
        Ui.Run(Sub() F.butOpenImportData.PerformClick())
        Assert.NotEqual("", Messages())
        Assert.Equal("ImportData 0", Ui.Run(Function() F.DataGridPrezziExport.DataMember & " " & F.DsPExchange1.ImportData.Count))
    End Sub

    ' The export folder chosen in the folder dialog, and the export options saved as defaults.
    <Fact>
    Public Sub ChoosesTheExportFolderAndSavesExportOptions()
        For Each k As String In {"ExpSelListino", "ExpSelFornitore", "ExpSelVisibilita", "ExpIndexVisibilita", "ExportFilePath", "ExpFormatXml", "ExpFormatExcel", "ExpFormatJpg", "ExpExcel1SheetOnly", "ExpExcel1SheetXGruppo", "ExpNoPicture", "ExpPictureXml", "ExpSplitExport"}
            Setting(k, New Config.Config().ReadCfg(k))
        Next
        Open()
        Dim folder As String = ExportTab("BASE", F.RadioFormatExcel)
        Ui.Run(Sub()
                   F.RadioSelFornitore.Checked = True
                   F.butExportPath.PerformClick()
                   F.NumericSplitExport.Value = 2000
                   F.butStandardExportOptions.PerformClick()
                   F.Close()
               End Sub)
        Assert.Equal("Einstellungen wurden erfolgreich gespeichert!", Messages())
        Open()
        Assert.Equal(folder & " True True 2000", Ui.Run(Function() F.txbExportPath.Text & " " & F.RadioFormatExcel.Checked & " " & F.RadioSelFornitore.Checked & " " & F.NumericSplitExport.Value))
    End Sub

    ' The cloud upload opens its window (the stand-in); the portal link hands its address to
    ' the shell, which on this machine has no browser to start (Mono says so).
    <Fact>
    Public Sub OpensCloudUploadAndThePortalLink()
        Open()
        Ui.Run(Sub()
                   F.TabControl1.SelectedIndex = 2
                   F.butExportCloud.PerformClick()
               End Sub)
        Assert.True(Ui.Run(Function() Application.OpenForms.OfType(Of CloudUpload.CloudUploadForm)().Single().Visible))
        Dim err As Exception = Record.Exception(Sub() Ui.Run(Sub() Raise(F.LinkBelvevikCloud, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(F.LinkBelvevikCloud.Links(0)))))
        Assert.IsType(Of ComponentModel.Win32Exception)(err?.InnerException?.InnerException)
    End Sub

    ' With no price list the window asks for one in the price-list table and closes; the
    ' list entered there (and one more from the menu) is then offered and priced.
    <Fact>
    Public Sub MaintainsThePriceListTable()
        Db.Exec("DELETE FROM TabListePrezzi")
        Dim add = Sub(id As String, realeCalcolo As Boolean, paramCalc As String, magg As Decimal)
                      Ui.OnDialog = Sub(d)
                                        If TypeOf d IsNot TabListePrezzi.TabListeForm Then Return
                                        Dim t As DataTable = CType(d.Controls.Find("GridTabListePrezzi", True)(0).Controls.OfType(Of DataGridView)().Single().DataSource, DataTable)
                                        Dim r As DataRow = t.NewRow()
                                        r("ID") = id
                                        r("RealeCalcolo") = realeCalcolo
                                        r("ParamCalc") = paramCalc
                                        r("Maggiorazione") = magg
                                        r("Valuta") = "EUR"
                                        r("Decimali") = 2
                                        t.Rows.Add(r)
                                        CType(d.Controls.Find("butSalva", True)(0), Button).PerformClick()
                                        d.Close()
                                    End Sub
                  End Sub
        add("BASE", True, "", 0D)
        Dim first As Form = Ui.OpenEntryForm("Prezzi.PrezziForm")
        Assert.True(Ui.WaitFor(Function() first.IsDisposed OrElse Not first.Visible))
        Assert.Contains("benötige wenigstens einen Eintrag in der Preislistentabelle!", Messages())
        add("SALE", False, "BASE", -20D)
        Open()
        Ui.Run(Sub() F.MenuListePrezzi.PerformClick())
        Assert.Equal("BASE,SALE", String.Join(",", Db.Query("SELECT ID FROM TabListePrezzi ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        Ui.Run(Sub() F.Close())
        Open()
        ShowModel("KRIPPE", "K100")
        Ui.Run(Sub() F.ChkListListePrezzi.SelectedItem = "SALE")
        Assert.Equal("K100/10:12,10 | K100/20:,17.6", Table())
    End Sub

    ' The price processing opens its window (the stand-in) from the menu.
    <Fact>
    Public Sub OpensPriceProcessing()
        Open()
        Ui.Run(Sub() F.MenuPrezziElab.PerformClick())
        Assert.True(Ui.Run(Function() Application.OpenForms.OfType(Of PrezziElab.PrezziElabForm)().Single().Visible))
    End Sub

    ' The settings window opens on its general page; a default price list changed there is
    ' checked and priced at once.
    <Fact>
    Public Sub ChangesSettings()
        Setting("DefQueryListino", "BASE")
        Open()
        ShowModel("KRIPPE", "K100")
        Dim page As String = Nothing
        Ui.OnDialog = Sub(d)
                          If TypeOf d IsNot Impostazioni.ImpostazioniForm Then Return
                          page = CType(d.Controls.Find("TabControl1", True)(0), TabControl).SelectedTab.Name
                          Dim t As DataTable = CType(CType(d.Controls.Find("GridTabAnagrafe", True)(0), DataGridView).DataSource, DataTable)
                          t.Select("Name = 'DefQueryListino'").Single()("Wert") = "PLUS"
                          CType(d.Controls.Find("butSalva", True)(0), Button).PerformClick()
                          d.Close()
                      End Sub
        Ui.Run(Sub() F.MenuImpostazioni.PerformClick())
        Assert.Equal("TabAnagrafe", page)
        Assert.Equal({"PLUS"}, Ui.Run(Function() F.ChkListListePrezzi.CheckedItems.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()))
        Assert.Equal("K100/10:16.5,13.75 | K100/20:,24.2", Table())
    End Sub

    ' The group shown last is stored on closing and chosen again on the next opening.
    <Fact>
    Public Sub RemembersTheLastGroup()
        Open()
        Ui.Run(Sub()
                   F.ComboGruppo.SelectedValue = "FIGUR"
                   F.Close()
               End Sub)
        Assert.Equal("FIGUR", New Config.Config().ReadCfg("DefQueryGruppo"))
        Open()
        Assert.Equal("FIGUR", Ui.Run(Function() CStr(F.ComboGruppo.SelectedValue)))
        Assert.Equal({"-", "10"}, Ui.Run(Function() F.ComboMisura.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()))
    End Sub

    ' A new layout named in the editor gets the saved defaults and the first coloured picture
    ' colour; a name with a character not allowed in file names is refused.
    <Fact>
    Public Sub CreatesALayout()
        Setting("ListiniDefFont", "Tahoma;10;Bold")
        Setting("ListiniDefHTextDeu", "Neue Preise")
        InLayouts(Sub(l)
                      l.txbNewListino.Text = "WIN/TER"
                      l.butNewListino.PerformClick()
                      l.txbNewListino.Text = "WINTER"
                      l.butNewListino.PerformClick()
                      l.butSave.PerformClick()
                  End Sub)
        Assert.Equal("Text contains invalid characters! (""*%?\/:)", Messages())
        Dim r As DataRow = Layout("WINTER")
        Assert.Equal("COL FotoLow Tahoma;10;Bold Neue Preise", String.Join(" ", r("FotoColID"), r("FotoResolution"), r("Font"), r("HTextDeu")))
        Assert.Null(Layout("WIN/TER"))
    End Sub

    ' The properties of a layout edited (picture colour and resolution, fonts from the font
    ' dialog, margins from the page setup, header and footer texts in five languages) and saved.
    <Fact>
    Public Sub EditsLayoutProperties()
        InLayouts(Sub(l)
                      l.ComboFotoColID.SelectedValue = "NAT"
                      l.ComboFotoResolution.SelectedValue = "FotoMid"
                      MouseDown(l.txbHeaderFont)
                      MouseDown(l.txbMargini)
                      For Each lang As String In {"Deu", "Ita", "Eng", "Esp", "Fra"}
                          CType(l.Controls.Find("txbHText" & lang, True)(0), TextBox).Text = "Kopf " & lang
                          CType(l.Controls.Find("txbFText" & lang, True)(0), TextBox).Text = "Fuss " & lang
                      Next
                      l.ValidateChildren()
                      l.butSave.PerformClick()
                  End Sub)
        Dim r As DataRow = Layout("STANDARD")
        Assert.Equal("NAT FotoMid", r("FotoColID") & " " & r("FotoResolution"))
        Assert.Matches("^[^;]+;[0-9,.]+;Regular$", CStr(r("HeaderFont")))
        Assert.Matches("^\d+;\d+;\d+;\d+$", CStr(r("Margini")))
        Assert.Equal("Kopf Deu|Fuss Deu|Kopf Ita|Fuss Ita|Kopf Eng|Fuss Eng|Kopf Esp|Fuss Esp|Kopf Fra|Fuss Fra",
                     String.Join("|", {"Deu", "Ita", "Eng", "Esp", "Fra"}.SelectMany(Function(x) {r("HText" & x), r("FText" & x)})))
        Assert.Equal("", Messages())
    End Sub

    ' Full-page pictures chosen per language (a cover by default, a back page in Italian)
    ' become JPEG files of the layout on saving; a removed picture's file is deleted on the next save.
    <Fact>
    Public Sub AssignsAndRemovesFullPageImages()
        Dim cover As String = PictureFile("cover.png", Color.Red)
        Dim back As String = PictureFile("back.jpg", Color.Blue)
        InLayouts(Sub(l)
                      NextFile = cover
                      MouseDown(l.pibCopertina)
                      l.ComboLinguaFoto.SelectedItem = "Italiano"
                      NextFile = back
                      MouseDown(l.pibRetro)
                      l.butSave.PerformClick()
                  End Sub)
        Dim folder As String = PricelistFolder()
        Assert.True(IO.File.Exists(folder & "\STANDARDCopertinaPath.jpg"))
        Assert.True(IO.File.Exists(folder & "\STANDARDRetroPathIta.jpg"))
        Assert.False(IO.File.Exists(folder & "\STANDARDRetroPath.jpg"))
        Ui.Answers.Enqueue(DialogResult.Yes)
        InLayouts(Sub(l)
                      l.ComboLinguaFoto.SelectedItem = "Italiano"
                      RightClick(l.CntxMenuPib, l.pibRetro)
                      l.butSave.PerformClick()
                  End Sub)
        Assert.Equal("Bild löschen?", Messages())
        Assert.False(IO.File.Exists(folder & "\STANDARDRetroPathIta.jpg"))
        Assert.True(IO.File.Exists(folder & "\STANDARDCopertinaPath.jpg"))
    End Sub

    ' Of two pictures chosen, one that cannot be written to the storage folder (a folder there has
    ' its name) is reported on saving; the other is stored.
    <Fact>
    Public Sub ReportsAFullPageImageThatCannotBeStored()
        Dim cover As String = PictureFile("cover.jpg", Color.Red)
        Dim back As String = PictureFile("back.jpg", Color.Blue)
        Directory.CreateDirectory((PricelistFolder() & "\STANDARDRetroPath.jpg").Replace("\", "/"))
        InLayouts(Sub(l)
                      NextFile = cover
                      MouseDown(l.pibCopertina)
                      NextFile = back
                      MouseDown(l.pibRetro)
                      l.butSave.PerformClick()
                  End Sub)
        Dim msg As String = Messages()
        Assert.Contains("STANDARDRetroPath.jpg", msg)
        Assert.DoesNotContain("STANDARDCopertinaPath.jpg", msg)
        Assert.True(IO.File.Exists(PricelistFolder() & "\STANDARDCopertinaPath.jpg"))
    End Sub

    ' On a new install (the pictures as the start puts them), a new layout made beside two
    ' others is current at once; saving it with a header picture stores the row, the picture under
    ' the layout's name and, as asked, as the standard header of the price sheets; a second layout
    ' keeps its own; both show when the layouts are opened again; the price window offers them at once.
    <Fact>
    Public Sub SavesLayoutsAndTheirImages()
        Directory.Delete(Path.Combine(Root, "pics"), True)
        FileIO.FileSystem.CopyDirectory(Path.Combine(RepoRoot(), "Start", "Pictures"), Path.Combine(Root, "pics"))
        Katalog()
        For Each layout As String In {"SOMMER", "WINTER"}
            Dim header As String = PictureFile(layout & ".png", If(layout = "SOMMER", Color.Red, Color.Green))
            InLayouts(Sub(l)
                          l.txbNewListino.Text = layout
                          l.butNewListino.PerformClick()
                          Assert.Equal(layout, CStr(CType(l.ListBoxListini.SelectedItem, DataRowView)("ID")))
                          NextFile = header
                          MouseDown(l.pibHeader)
                          l.CheckStandardHeader.Checked = True
                          l.butSave.PerformClick()
                      End Sub)
            Assert.NotNull(Me.Layout(layout))
        Next
        Dim folder As String = PricelistFolder()
        Using b As New Bitmap(folder & "\StandardHeader.jpg")
            Assert.InRange(CInt(b.GetPixel(20, 15).G), 100, 255)
            Assert.InRange(CInt(b.GetPixel(20, 15).R), 0, 60)
        End Using
        Dim shown As New List(Of Color)
        InLayouts(Sub(l)
                      For Each layout As String In {"SOMMER", "WINTER"}
                          l.ListBoxListini.SelectedIndex = l.ListBoxListini.FindStringExact(layout)
                          shown.Add(CType(l.pibHeader.Image, Bitmap).GetPixel(l.pibHeader.Image.Width \ 2, l.pibHeader.Image.Height \ 2))
                      Next
                      l.Close()
                  End Sub)
        Assert.True(shown(0).R > 150 AndAlso shown(0).G < 60 AndAlso shown(1).G > 100 AndAlso shown(1).R < 60, String.Join(",", shown))
        Assert.Contains("WINTER", Ui.Run(Function() F.ComboListino.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
    End Sub

    ' Deleting a layout (confirmed) deletes its composition too.
    <Fact>
    Public Sub DeletesALayoutWithItsComposition()
        Katalog()
        Ui.Answers.Enqueue(DialogResult.Yes)
        InLayouts(Sub(l)
                      l.ListBoxListini.SelectedIndex = l.ListBoxListini.FindStringExact("KATALOG")
                      l.butDelete.PerformClick()
                  End Sub)
        Assert.StartsWith("wenn Sie fortfahren, wird auch der Preislisteninhalt von 'KATALOG' gelöscht!", Messages())
        Assert.Null(Layout("KATALOG"))
        Assert.Equal(0, Db.Query("SELECT * FROM ListiniDetail WHERE ListinoID = @p0", "KATALOG").Rows.Count)
        Assert.Equal(1, Db.Query("SELECT * FROM ListiniDetail WHERE ListinoID = @p0", "STANDARD").Rows.Count)
    End Sub

    ' The only layout left, deleted (confirmed), goes with both rows of its composition.
    <Fact>
    Public Sub DeletesTheLastLayout()
        Db.Exec("INSERT INTO ListiniDetail (ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom) VALUES (@p0, 2, @p1, @p2, @p3, @p4, 100)", "STANDARD", "FIGUR", "10", "NAT", "FotoLow")
        Ui.Answers.Enqueue(DialogResult.Yes)
        InLayouts(Sub(l) l.butDelete.PerformClick())
        Assert.Null(Layout("STANDARD"))
        Assert.Equal(0, Db.Query("SELECT * FROM ListiniDetail WHERE ListinoID = @p0", "STANDARD").Rows.Count)
    End Sub

    ' The fonts, margins and texts of a layout saved (confirmed) as the defaults of new ones.
    <Fact>
    Public Sub SavesLayoutSettingsAsDefaults()
        For Each k As String In {"ListiniDefFont", "ListiniDefMargini", "ListiniDefHeaderFont", "ListiniDefFooterFont", "ListiniDefHTextDeu", "ListiniDefHTextIta", "ListiniDefFTextDeu", "ListiniDefFTextIta"}
            Setting(k, New Config.Config().ReadCfg(k))
        Next
        Ui.Answers.Enqueue(DialogResult.Yes)
        InLayouts(Sub(l)
                      l.txbHTextIta.Text = "Listino autunno"
                      l.ValidateChildren()
                      l.ButSaveConfig.PerformClick()
                      l.Close()
                  End Sub)
        Assert.Equal("Sollen die vorhandenen Einstellungen und Text als Standard gespeichert werden? | Einstellungen als Standard erfolgreich gespeichert!", Messages())
        Dim cfg As New Config.Config()
        Assert.Equal("Verdana;8;Regular 8;8;8;8 Preisliste Herbst Listino autunno Gueltig ab Oktober", String.Join(" ", {"ListiniDefFont", "ListiniDefMargini", "ListiniDefHTextDeu", "ListiniDefHTextIta", "ListiniDefFTextDeu"}.Select(Function(k) cfg.ReadCfg(k))))
    End Sub

    ' A group added to the composition of the first layout, with one of the group's sizes
    ' chosen from its list (which sets picture colour and resolution to "-"), is saved.
    <Fact>
    Public Sub EditsALayoutsComposition()
        Dim sizes As String = Nothing
        InComposition(Sub(l)
                          NewRow(l, "FIGUR")
                          sizes = String.Join(",", l.ListBoxMisure.Items.Cast(Of Object)())
                          l.ListBoxMisure.SelectedItem = "10"
                          l.butSave.PerformClick()
                      End Sub)
        Assert.Equal("-,10", sizes)
        Assert.Equal("1:KRIPPE:-:NAT: | 2:FIGUR:10:-:", Composition("STANDARD"))
        Assert.Equal("", Messages())
    End Sub

    ' Fonts: a right click on a row clears its font once confirmed; one on the column
    ' headers asks nothing and clears nothing.
    <Fact>
    Public Sub ClearsTheFontOfTheRowClicked()
        Katalog()
        Db.Exec("UPDATE ListiniDetail SET Font = @p0 WHERE ListinoID = @p1", "Arial;9;Bold", "KATALOG")
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Answers.Enqueue(DialogResult.Yes)
        InComposition(Sub(l)
                          l.ComboListini.SelectedValue = "KATALOG"
                          l.BindingContext(l.DataGridLDetail.DataSource, l.DataGridLDetail.DataMember).Position = 1
                          Dim cell As Rectangle = l.DataGridLDetail.GetCellBounds(1, 1)
                          Raise(l.DataGridLDetail, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, cell.X + 4, cell.Y + 4, 0))
                          Raise(l.DataGridLDetail, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, cell.X + 4, l.DataGridLDetail.GetCellBounds(0, 1).Y - 4, 0))
                          l.BindingContext(l.DataGridLDetail.DataSource, l.DataGridLDetail.DataMember).EndCurrentEdit()
                          l.butSave.PerformClick()
                      End Sub)
        Ui.Answers.Clear()
        Assert.Equal("1:Arial;9;Bold | 2:", String.Join(" | ", Db.Query("SELECT Ordine, Font FROM ListiniDetail WHERE ListinoID = @p0 ORDER BY Ordine", "KATALOG").Rows.Cast(Of DataRow)().Select(Function(r) r("Ordine") & ":" & r("Font").ToString())))
        Assert.Equal(1, Messages().Split("|"c).Length)
    End Sub

    ' A group picture chosen for a row of one size is copied on saving as
    ' "<layout>_<Ordine>" into the price-list pictures; removed (confirmed), the row loses it.
    <Fact>
    Public Sub AttachesAndRemovesAGroupPicture()
        Db.Exec("UPDATE ListiniDetail SET MisID = @p0 WHERE ListinoID = @p1", "20", "STANDARD")
        Dim pic As String = PictureFile("gruppe.jpg", Color.Orange)
        InComposition(Sub(l)
                          NextFile = pic
                          MouseDown(l.pibFoto)
                          l.butSave.PerformClick()
                      End Sub)
        Assert.Equal("1:KRIPPE:20:NAT:STANDARD_1.jpg", Composition("STANDARD"))
        Assert.True(IO.File.Exists(PricelistFolder() & "\STANDARD_1.jpg"))
        Ui.Answers.Enqueue(DialogResult.Yes)
        InComposition(Sub(l)
                          RightClick(l.CntxMenuPib, l.pibFoto)
                          l.butSave.PerformClick()
                      End Sub)
        Assert.Equal("1:KRIPPE:20:NAT:", Composition("STANDARD"))
    End Sub

    ' The second row of a layout, selected by its row header, moved up: the rows swap their
    ' contents and keep their numbers.
    <Fact>
    Public Sub ReordersCompositionRows()
        Katalog()
        InComposition(Sub(l)
                          l.ComboListini.SelectedValue = "KATALOG"
                          l.BindingContext(l.DataGridLDetail.DataSource, l.DataGridLDetail.DataMember).Position = 1
                          l.DataGridLDetail.Select(1)
                          l.butUp.PerformClick()
                          l.butSave.PerformClick()
                      End Sub)
        Assert.Equal("1:KRIPPE:-:NAT: | 2:FIGUR:10:NAT:", Composition("KATALOG"))
    End Sub

    ' The composition of another layout appended to the one chosen, numbered on, and saved.
    <Fact>
    Public Sub CopiesTheCompositionFromAnotherLayout()
        Katalog()
        CopyKatalogIntoStandard()
        Assert.Equal("1:KRIPPE:-:NAT: | 2:FIGUR:10:NAT: | 3:KRIPPE:-:NAT:", Composition("STANDARD"))
        Assert.Equal("1:FIGUR:10:NAT: | 2:KRIPPE:-:NAT:", Composition("KATALOG"))
    End Sub

    ' With group pictures: the copied rows get pictures of their own, copied from the other
    ' layout's, which keeps its pictures.
    <Fact>
    Public Sub CopiesTheCompositionWithItsGroupPictures()
        Katalog()
        Db.Exec("UPDATE ListiniDetail SET FotoGruppoPath = @p0 WHERE ListinoID = @p1 AND Ordine = 1", "KATALOG_1.jpg", "KATALOG")
        Db.Exec("UPDATE ListiniDetail SET FotoGruppoPath = @p0 WHERE ListinoID = @p1 AND Ordine = 2", "KATALOG_2.jpg", "KATALOG")
        Picture(PricelistFolder() & "\KATALOG_1.jpg", Color.Red)
        Picture(PricelistFolder() & "\KATALOG_2.jpg", Color.Blue)
        CopyKatalogIntoStandard()
        Assert.Equal("1:KRIPPE:-:NAT: | 2:FIGUR:10:NAT:STANDARD_2.jpg | 3:KRIPPE:-:NAT:STANDARD_3.jpg", Composition("STANDARD"))
        Assert.Equal("1:FIGUR:10:NAT:KATALOG_1.jpg | 2:KRIPPE:-:NAT:KATALOG_2.jpg", Composition("KATALOG"))
        For Each p As String In {"KATALOG_1:R", "STANDARD_2:R", "KATALOG_2:B", "STANDARD_3:B"}
            Using b As New Bitmap(New MemoryStream(IO.File.ReadAllBytes(PricelistFolder() & "\" & p.Split(":"c)(0) & ".jpg")))
                Dim c As Color = b.GetPixel(5, 5)
                Assert.True(If(p.EndsWith("R"), c.R > 150 AndAlso c.B < 100, c.B > 150 AndAlso c.R < 100), p)
            End Using
        Next
        Assert.Equal("", Messages())
    End Sub

    ' On saving, the pictures of moved rows are renamed after their new numbers, and the
    ' picture of a deleted row is deleted.
    <Fact>
    Public Sub SavesTheCompositionAndItsPictures()
        Katalog()
        Db.Exec("UPDATE ListiniDetail SET MisID = @p0, FotoGruppoPath = @p1 WHERE ListinoID = @p2 AND Ordine = 1", "10", "KATALOG_1.jpg", "KATALOG")
        Db.Exec("UPDATE ListiniDetail SET MisID = @p0, FotoGruppoPath = @p1 WHERE ListinoID = @p2 AND Ordine = 2", "20", "KATALOG_2.jpg", "KATALOG")
        Picture(PricelistFolder() & "\KATALOG_1.jpg", Color.Red)
        Picture(PricelistFolder() & "\KATALOG_2.jpg", Color.Blue)
        InComposition(Sub(l)
                          l.ComboListini.SelectedValue = "KATALOG"
                          l.BindingContext(l.DataGridLDetail.DataSource, l.DataGridLDetail.DataMember).Position = 0
                          l.DataGridLDetail.Select(0)
                          l.butDown.PerformClick()
                          l.butSave.PerformClick()
                      End Sub)
        Assert.Equal("1:KRIPPE:20:NAT:KATALOG_1.jpg | 2:FIGUR:10:NAT:KATALOG_2.jpg", Composition("KATALOG"))
        Using b As New Bitmap(PricelistFolder() & "\KATALOG_1.jpg")
            Assert.True(b.GetPixel(5, 5).B > 150, "the blue picture of the crib row is now number 1")
        End Using
        InComposition(Sub(l)
                          l.ComboListini.SelectedValue = "KATALOG"
                          l.DsPrezzi1.ListiniDetail.Rows(1).Delete()
                          l.butSave.PerformClick()
                      End Sub)
        Assert.Equal("1:KRIPPE:20:NAT:KATALOG_1.jpg", Composition("KATALOG"))
        Assert.False(IO.File.Exists(PricelistFolder() & "\KATALOG_2.jpg"))
        Assert.Equal("", Messages())
    End Sub

    ' The personalised price list of a layout printed (PDFCreator) in German, Italian (the saved
    ' choice) and English at once, with the prices of the list chosen; then previewed.
    <Fact>
    Public Sub PrintsAPersonalisedMultiLanguagePriceList()
        Katalog()
        Dim st As StampaListini = OpenStampa()
        Ui.Run(Sub()
                   st.ComboListino.SelectedValue = "KATALOG"
                   st.ComboListePrezzi.SelectedValue = "PLUS"
                   st.CheckedListLingue.SetItemChecked(st.CheckedListLingue.Items.Cast(Of Object)().ToList().FindIndex(Function(o) CStr(o).StartsWith("Eng")), True)
               End Sub)
        ConfirmDialogs()
        Dim since As Date = Date.Now
        Ui.Run(Sub() st.butPrtPriceList.PerformClick())
        Dim text As String = PdfText(since, "Ende Katalog")
        Assert.Contains("Figuren", text)
        Assert.Contains("Figures", text)
        Assert.Matches("10 cm +7[.,]70", text)
        Assert.Matches("20 cm +24[.,]20", text)
        Assert.Contains("Seite/pagina/page 2", text)
        Assert.Equal("", Messages())
        ' The preview in a window of its own (under Mono a print leaves the preview of the same window empty).
        Ui.Run(Sub()
                   st.Close()
                   F.Close()
               End Sub)
        st = OpenStampa()
        Ui.Run(Sub() st.ComboListino.SelectedValue = "KATALOG")
        Assert.Equal(2, PreviewPages(Sub() st.butPreviewPriceList.PerformClick()))
        Assert.Equal("", Messages())
    End Sub

    ' Closing pictures: the two closing pages of the layout follow the page of the last
    ' group, each on a page of its own.
    <Fact>
    Public Sub PrintsTheClosingPicturesOnPagesOfTheirOwn()
        Katalog()
        Picture(PricelistFolder() & "\KATALOGPaginaPath.jpg", Color.Green)
        Picture(PricelistFolder() & "\KATALOGPagina1Path.jpg", Color.Red)
        Dim st As StampaListini = OpenStampa()
        Ui.Run(Sub() st.ComboListino.SelectedValue = "KATALOG")
        Assert.Equal(4, PreviewPages(Sub() st.butPreviewPriceList.PerformClick()))
        Assert.Equal("", Messages())
    End Sub

    ' A model too tall for a page under its group's header (its photo is 2940 units high: the
    ' page leaves 3012 under the page header, 2868 under the group header and the blank line): it is
    ' left out with a warning, and the list ends (the pages are counted and cut off at 20).
    <Fact>
    Public Sub LeavesOutAModelTooTallForAPage()
        Katalog()
        Model("F400", "FIGUR", "Engel", 2, {"10", "NAT", 9D})
        Db.Exec("INSERT INTO ArtImage (ModID, ColID, FotoLow) VALUES (@p0, @p1, @p2)", "F400", "NAT", Jpeg(Color.Gold, 2940))
        Dim st As StampaListini = OpenStampa()
        Dim pages As Integer = 0
        Ui.Run(Sub()
                   st.ComboListino.SelectedValue = "KATALOG"
                   Dim doc As Printing.PrintDocument = CType(GetType(StampaListini).GetProperty("PrintPriceList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(st), Printing.PrintDocument)
                   AddHandler doc.PrintPage, Sub(s, e)
                                                 pages += 1
                                                 If pages >= 20 Then e.HasMorePages = False
                                             End Sub
               End Sub)
        Assert.Equal(2, PreviewPages(Sub() st.butPreviewPriceList.PerformClick()))
        Assert.Contains("Artikel F400: Bild zu groß: ausgelassen!", Messages())
    End Sub

    ' Fonts: a right click on a filled cell of the composition asks to clear it only in the
    ' font column; the group and the zoom of the row clicked stay.
    <Fact>
    Public Sub ClearsOnlyTheFontOfTheCompositionRowClicked()
        Katalog()
        Dim st As StampaListini = OpenStampa()
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub()
                   st.ComboListino.SelectedValue = "KATALOG"
                   Dim g As DataGridView = st.DataGridVListiniDetail
                   For Each col As String In {"GruppoDGVComboBoxColumn", "FotoZoomDataGridViewTextBoxColumn"}
                       g.CurrentCell = g(col, 1)
                       Dim r As Rectangle = g.GetCellDisplayRectangle(g.CurrentCell.ColumnIndex, 1, False)
                       Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, r.X + 4, r.Y + 4, 0))
                   Next
               End Sub)
        Ui.Answers.Clear()
        Assert.Equal("KRIPPE 100", Ui.Run(Function() st.DsPrezzi1.ListiniDetail.Rows(1)("Gruppo") & " " & st.DsPrezzi1.ListiniDetail.Rows(1)("FotoZoom")))
        Assert.Equal("", Messages())
    End Sub

    ' The personalised price list exported as JPEG files into "<layout>_Bilder" of the folder
    ' chosen: the model photos and the price tables.
    <Fact>
    Public Sub ExportsThePersonalisedPriceListAsJpg()
        Katalog()
        Db.Exec("UPDATE ListiniDetail SET FotoColID = @p0 WHERE ListinoID = @p1 AND Ordine = 2", "COL", "KATALOG")
        Dim folder As String = Path.Combine(Root, "bilder")
        Directory.CreateDirectory(folder)
        Dim st As StampaListini = OpenStampa()
        Ui.Run(Sub() st.ComboListino.SelectedValue = "KATALOG")
        Ui.OnDialog = Sub(d)
                          Dim fb As FolderBrowserDialog = TryCast(d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(d), FolderBrowserDialog)
                          If fb IsNot Nothing Then fb.SelectedPath = folder
                          d.DialogResult = DialogResult.OK
                      End Sub
        Assert.Equal(2, PreviewPages(Sub() st.butExport.PerformClick()))
        Assert.Equal({"F300_NAT.jpg", "F300_PriceTab0.jpg", "K100_COL.jpg", "K100_PriceTab0.jpg", "K200_COL.jpg", "K200_PriceTab0.jpg"},
                     Directory.GetFiles(Path.Combine(folder, "KATALOG_Bilder")).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray())
        Assert.Equal("", Messages())
        ' A print after the export puts the price tables on the pages again, not into files.
        ConfirmDialogs()
        Dim since As Date = Date.Now
        Ui.Run(Sub() st.butPrtPriceList.PerformClick())
        Dim text As String = PdfText(since, "Ende Katalog")
        Assert.Matches("10 cm +7[.,]00", text)
        Assert.Matches("20 cm +22[.,]00", text)
    End Sub

    ' The layout, price list, price period, languages and column width of the personalised
    ' print, and its table colours, saved as defaults and read by the next window.
    <Fact>
    Public Sub SavesPersonalisedPrintDefaultsAndColours()
        For Each k As String In {"DefPrtLayout", "DefPrtListino", "DefPrtSelectedPrezzoIdx", "DefPrtListLingue", "LayoutNoPageNbr", "DefPrtColW", "DefPrtCellH", "PLForeColorTPCaption", "PLBackColorTPCaption", "PLForeColorTPColHeader", "PLBackColorTPColHeader", "PLForeColorTPRowHeader", "PLBackColorTPRowHeader"}
            Setting(k, New Config.Config().ReadCfg(k))
        Next
        Katalog()
        Dim st As StampaListini = OpenStampa()
        Ui.Run(Sub()
                   st.ComboListino.SelectedValue = "KATALOG"
                   st.ComboListePrezzi.SelectedValue = "PLUS"
                   st.ComboAnno.SelectedIndex = 2
                   For i As Integer = 0 To st.CheckedListLingue.Items.Count - 1
                       st.CheckedListLingue.SetItemChecked(i, i = 2)
                   Next
                   st.NumericPrezziW.Value = 6.5D
                   st.butSalvaStandard.PerformClick()
                   st.txbColorTPCaption.BackColor = Color.Gold
                   st.butSalvaColori.PerformClick()
                   st.Close()
               End Sub)
        Assert.Equal("Einstellungen wurden erfolgreich gespeichert! | Farbeneinstellung wurden erfolgreich gespeichert!", Messages())
        Ui.Run(Sub() F.Close())
        st = OpenStampa()
        Assert.Equal("KATALOG PLUS 2 6.5 " & Color.Gold.ToArgb(), Ui.Run(Function() String.Join(" ", st.ComboListino.SelectedValue, st.ComboListePrezzi.SelectedValue, st.ComboAnno.SelectedIndex, st.NumericPrezziW.Value.ToString(Globalization.CultureInfo.InvariantCulture), st.txbColorTPCaption.BackColor.ToArgb())))
        Assert.Equal({0, 2}, Ui.Run(Function() st.CheckedListLingue.CheckedIndices.Cast(Of Integer)().ToArray()))
    End Sub

    ' The layout and composition editors open from the personalised print on its layout,
    ' and a saved change there reloads the print window's composition.
    <Fact>
    Public Sub OpensTheEditorsFromThePrintWindows()
        Katalog()
        Dim st As StampaListini = OpenStampa()
        Ui.Run(Sub() st.ComboListino.SelectedValue = "KATALOG")
        Dim shown As New List(Of String)
        InDialog(Sub(l As Listini)
                     shown.Add(CStr(CType(l.ListBoxListini.SelectedItem, DataRowView)("ID")))
                     l.Close()
                 End Sub)
        Ui.Run(Sub() st.butListini.PerformClick())
        InDialog(Sub(d As ListiniDetail)
                     shown.Add(CStr(d.ComboListini.SelectedValue))
                     d.DsPrezzi1.ListiniDetail.Rows(0).Delete()
                     d.butSave.PerformClick()
                 End Sub)
        Ui.Run(Sub() st.butListiniDetail.PerformClick())
        Rethrow()
        Assert.Equal({"KATALOG", "KATALOG"}, shown.ToArray())
        Assert.Equal({"KRIPPE"}, Ui.Run(Function() st.DsPrezzi1.ListiniDetail.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Gruppo"))).ToArray()))
        ' From the price window: its layout button opens the editor on the layout of the price-list tab.
        Ui.Run(Sub() F.TabControl1.SelectedIndex = 1)
        Ui.Run(Sub() F.ComboListino.SelectedValue = "KATALOG")
        InDialog(Sub(l As Listini)
                     shown.Add(CStr(CType(l.ListBoxListini.SelectedItem, DataRowView)("ID")))
                     l.Close()
                 End Sub)
        Ui.Run(Sub() F.butListini.PerformClick())
        Rethrow()
        Assert.Equal("KATALOG", shown.Last())
    End Sub

    ' Deleting: the layout shown, deleted in the editor opened from the print window, leaves
    ' no layout chosen and the output buttons off.
    <Fact>
    Public Sub DeletesTheLayoutShownFromThePrintWindow()
        Katalog()
        Dim st As StampaListini = OpenStampa()
        Ui.Run(Sub() st.ComboListino.SelectedValue = "KATALOG")
        Ui.Answers.Enqueue(DialogResult.Yes)
        InDialog(Sub(l As Listini) l.butDelete.PerformClick())
        Ui.Run(Sub() st.butListini.PerformClick())
        Rethrow()
        Assert.Null(Layout("KATALOG"))
        Assert.Equal("-1 False False False", Ui.Run(Function() String.Join(" ", st.ComboListino.SelectedIndex, st.butPrtPriceList.Enabled, st.butPreviewPriceList.Enabled, st.butExport.Enabled)))
    End Sub

#End Region

End Class
