' IxriLin, the supplier article and price import: each import job from the start, on the files of
' tests/data/IxriLin, with the dialogs answered as a user would.
Imports System.IO
Imports System.Reflection
Imports IxriLin

''' <summary>
''' Runs the supplier import window from start to finish in xUnit facts and checks both the window's
''' bound tables and the rows that end up saved. Each fact seeds the master data, opens BvImportForm
''' under a German culture, clicks toolbar buttons by index and answers the modal windows those
''' clicks open. Answer must be called before the click that opens a dialog, because it installs the
''' handler that types the file name or runs the per-dialog action. DialogResult values are enqueued
''' into Ui.Answers ahead of any click that asks a question. Close, in each Finally, clears the
''' handler and the answers and restores the culture, so nothing carries over into the next fact.
''' </summary>
Public Class IxriLinTests

    ''' <summary>
    ''' xUnit creates a new IxriLinTests for each fact, so every test gets its own TestDb instance,
    ''' built with the class name.
    ''' </summary>
    Private ReadOnly Db As New TestDb(NameOf(IxriLinTests))
    ''' <summary>
    ''' Resolved once, when the class is first used. Every input file is read from here, or copied
    ''' from here into a folder under the temp path before it is altered.
    ''' </summary>
    Private Shared ReadOnly Data As String = DataDir()
    ''' <summary>
    ''' Lets reflection reach the non-public instance members the tests drive:
    ''' ToolBar.OnButtonClick, the "owner" field of the file dialog's window, and FileDialog's
    ''' fileNameComboBox and OnClickOpenSaveButton.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function DataDir() As String
        Return Path.Combine(RepoRoot(), "tests", "data", "IxriLin")
    End Function

    ''' <summary>Suppliers, price lists, a colour, a group and a size, as the master data holds them.</summary>
    Private Sub Seed()
        ' The first supplier inserted is the one later steps pick as value 1 and the one the ForID
        ' = 1 queries read back. Its abbreviation HWA is the prefix checked in
        ' RulesPrefixTheAbbreviationAndRewriteCodesAndSizes.
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "HWA")
        ' This supplier has no abbreviation, and ImportWindowOpensWithItsLists expects it to be
        ' missing from the supplier combo.
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, NULL, 0)", "Ohne Kürzel")
        ' BASE and VEND have RealeCalcolo 1 and an IxsatraID. CALC, with RealeCalcolo 0, is the
        ' one the price-list combo is expected to leave out.
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, IxsatraID) VALUES (@p0, 1, @p1)", "BASE", "1")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, IxsatraID) VALUES (@p0, 1, @p1)", "VEND", "2")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo) VALUES (@p0, 0)", "CALC")
        ' Colour 1 is the only colour seeded. The colour combo column therefore starts with one
        ' item, and an imported colour created later gets the ID "2".
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu) VALUES (@p0, @p1, @p2)", "1", "Naturale", "Natur")
        ' FIG and ZUB are the two groups the group combo column starts with. The German name
        ' Krippenfiguren is not the imported name "Figuren", yet the tests expect Figuren to end
        ' up mapped to FIG.
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu) VALUES (@p0, @p1, @p2)", "FIG", "Figure", "Krippenfiguren")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu) VALUES (@p0, @p1, @p2)", "ZUB", "Accessori", "Zubehör")
        ' @p1 fills both DescIta and DescDeu. The doubled quote in the VB literal puts one quote
        ' character into DescEng.
        Db.Exec("INSERT INTO TabMisure (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p1, @p2)", "10", "10 cm", "4""")
        ' The list is cleared under the same lock Msgs takes when it copies the list, so a test's
        ' assertions never see messages from an earlier fact.
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        ' Answers left unused by an earlier fact would otherwise be consumed by the first question
        ' this fact's window asks.
        Ui.Answers.Clear()
    End Sub

    ''' <summary>Opens the import window with the regional settings the start gives it (German: decimal comma).</summary>
    Private Shared Function Open() As BvImportForm
        ' The culture flows with each call into the window's thread (and from there into its dialogs).
        Culture = Threading.Thread.CurrentThread.CurrentCulture
        ' With de-DE, prices appear with a decimal comma, as the CSV and XLSX list expectations
        ' show ("8,50", "14,5"). The previous culture is kept in Culture for Close to restore.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        ' Opened by its type name and cast back so the tests can reach the form's controls and
        ' datasets directly.
        Return CType(Ui.OpenEntryForm("IxriLin.BvImportForm"), BvImportForm)
    End Function

    ''' <summary>
    ''' Shared and overwritten by each Open, so every Open must be followed by its Close before
    ''' another window is opened; otherwise the culture saved first is lost.
    ''' </summary>
    Private Shared Culture As Globalization.CultureInfo

    ''' <summary>
    ''' Tears down in a fixed order: stop answering dialogs, give the closing window one Yes, close
    ''' it, drop any unused answer, then put the culture back.
    ''' </summary>
    Private Shared Sub Close(f As BvImportForm)
        ' Dropping the handler first keeps a per-test action, such as MapAndSave, from running
        ' against a window that appears while the form closes.
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        ' One Yes is available in case closing asks for confirmation. The queue is cleared again
        ' afterwards so an answer that was not consumed cannot leak into the next fact.
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() f.Close())
        Ui.Answers.Clear()
        Threading.Thread.CurrentThread.CurrentCulture = Culture
    End Sub

    ''' <summary>Clicks a toolbar button of the import window (by its index, as the window dispatches it).</summary>
    Private Shared Sub Tool(f As BvImportForm, index As Integer)
        ' Only errors raised while answering dialogs opened by this click should fail the
        ' assertion below.
        DialogErrors.Clear()
        ' OnButtonClick is protected, so it is invoked by reflection with event arguments built
        ' from the button at that index of ToolBar1.Buttons. The window's ButtonClick handling
        ' then runs as for a real click, inside Ui.Run.
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(f.ToolBar1, {New ToolBarButtonClickEventArgs(f.ToolBar1.Buttons(index))}))
        ' The message lists each failing dialog's type name and exception, one per line. Dialogs
        ' opened by menu or button clicks outside Tool are not checked this way.
        Assert.True(DialogErrors.Count = 0, String.Join(vbLf, DialogErrors))
    End Sub

    ''' <summary>
    ''' Answers the modal windows: a file dialog gets the file typed in and "Open" clicked, any other
    ''' window is handed to the action (or closed). Each runs once, after the window is up.
    ''' </summary>
    Private Shared Sub Answer(file As String, Optional onForm As Action(Of Form) = Nothing)
        ' Keeps every handled window, so a window that raises the handler again, for example after
        ' its own child dialog closes, is not answered twice.
        Dim seen As New HashSet(Of Form)
        ' Assigning the handler replaces any earlier one. A fact that opens several dialogs must
        ' therefore call Answer again before each click, or share one action that tells the
        ' windows apart, as MasterDataEditorsOpenAndReloadTheLists does.
        Ui.OnDialog = Sub(d)
                          ' A window that opened another modal one (a file dialog in its Load, a message) waits for it.
                          Dim open As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                          ' Application.OpenForms lists windows in opening order. A window with a
                          ' later modal, visible window is still waiting on that child and is left
                          ' alone for now. Only a visible window not yet in seen is answered, and
                          ' seen.Add records it as answered in the same test.
                          If Not d.Visible OrElse open.Skip(open.IndexOf(d) + 1).Any(Function(o) o.Modal AndAlso o.Visible) OrElse Not seen.Add(d) Then Return
                          ' BeginInvoke queues the work on the window's own thread to run after
                          ' the current message is processed, so the window has finished showing
                          ' before it is filled in or closed.
                          d.BeginInvoke(New MethodInvoker(
                              Sub()
                                  Try
                                      ' The file dialog's window is recognised by its type name.
                                      ' Its private owner field leads back to the FileDialog,
                                      ' whose file-name box receives the path before the open
                                      ' button's handler is called, as if the user had typed the
                                      ' path and pressed Open.
                                      If d.GetType().Name = "DialogForm" Then
                                          Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                                          CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = file
                                          GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                                      ElseIf onForm IsNot Nothing Then
                                          ' The action runs for every window that is not a file
                                          ' dialog, for example the import wizard or the mapping
                                          ' dialog. It must close the window itself or click a
                                          ' button that does.
                                          onForm(d)
                                      Else
                                          ' Without an action, every other window is simply
                                          ' closed, so a modal window can never stop the test.
                                          d.Close()
                                      End If
                                  Catch ex As Exception
                                      ' The window is still closed after a failure, so the modal
                                      ' loop ends, and Tool then fails with the recorded text.
                                      DialogErrors.Add(d.GetType().Name & ": " & ex.ToString())
                                      d.Close()
                                  End Try
                              End Sub))
                      End Sub
    End Sub

    ''' <summary>What went wrong while answering a dialog (the dialog is then closed).</summary>
    Private Shared ReadOnly DialogErrors As New List(Of String)

    ''' <summary>
    ''' Takes a copy under the lock, so assertions work on a fixed array even if messages are added
    ''' afterwards.
    ''' </summary>
    Private Shared Function Msgs() As String()
        SyncLock Ui.Messages
            Return Ui.Messages.ToArray()
        End SyncLock
    End Function

    ''' <summary>In the import wizard: supplier 1, then its second and third steps.</summary>
    Private Shared Sub SupplierOneThroughTheWizard(d As Form)
        ' The cast fails, and is recorded in DialogErrors, if any other window reaches this
        ' action.
        Dim a As AltriImport = CType(d, AltriImport)
        ' Supplier ID 1 is chosen before the steps because the wizard's steps work per supplier,
        ' and the mappings they save are read back with ForID = 1.
        a.ComboFornitore.SelectedValue = 1
        a.butStep2.PerformClick()
        a.butStep3.PerformClick()
    End Sub

    ''' <summary>In the mapping dialog: creates the missing sizes, colours and groups, selects all and saves.</summary>
    Private Shared Sub MapAndSave(d As Form)
        ' Several buttons below ask a question, and each takes one answer from the queue.
        Dim a As AnteprimaImport = CType(d, AnteprimaImport)
        ' Three Yes answers are queued, one for each create button clicked below (sizes, colours,
        ' groups), before any of them asks.
        For i As Integer = 1 To 3
            Ui.Answers.Enqueue(DialogResult.Yes)
        Next
        a.butAddNuoveMisure.PerformClick()
        a.butAddNuoviColori.PerformClick()
        a.butAddNuoviGruppi.PerformClick()
        ' Every mapped colour and group is ticked before saving, so all of them are written to
        ' ImportColori and ImportGruppi.
        a.CheckSelectAllColoriAttrib.Checked = True
        a.CheckSelectAllGruppiAttrib.Checked = True
        a.butAttribuzioniSalva.PerformClick()
    End Sub

    ''' <summary>In the mapping dialog: selects every mapped colour and group and takes them over.</summary>
    Private Shared Sub MapOk(d As Form)
        ' Unlike MapAndSave, no answers are queued and nothing is created. Only mappings found
        ' against existing master data are taken over, which is enough when the test only needs
        ' the XML models listed.
        Dim a As AnteprimaImport = CType(d, AnteprimaImport)
        a.CheckSelectAllColoriAttrib.Checked = True
        a.CheckSelectAllGruppiAttrib.Checked = True
        a.butAttribuzioniOk.PerformClick()
    End Sub

    ''' <summary>Opens the XML price file through toolbar button 0; the mapping dialog gets onMap.</summary>
    Private Shared Sub LoadXml(f As BvImportForm, onMap As Action(Of Form))
        ' The handler must be in place before toolbar button 0 opens the file dialog. The same
        ' handler then passes the following mapping dialog to onMap.
        Answer(Path.Combine(Data, "preise.xml"), onMap)
        Tool(f, 0)
    End Sub

    ''' <summary>Selects all listed models and the price list BASE and builds the rows.</summary>
    Private Shared Sub Build(f As BvImportForm)
        ' The model checkbox and the price list are set in one call on the window, before the OK
        ' button's state is read.
        Ui.Run(Sub()
                   f.CheckSelArtAll.Checked = True
                   f.ComboListino.SelectedValue = "BASE"
               End Sub)
        ' The button is checked before clicking, so a disabled button fails here instead of doing
        ' nothing silently.
        Assert.True(Ui.Run(Function() f.butSelectOK.Enabled))
        Ui.Run(Sub() f.butSelectOK.PerformClick())
    End Sub

    ''' <summary>
    ''' Flattens a query result into text: cells are joined by a space and rows by "|". The
    ''' invariant "0.##" format drops trailing zeros and the dot where it can, so 12.50 reads "12.5"
    ''' and 15.00 reads "15"; strings pass through unchanged and DBNull becomes empty. For example,
    ''' rows (Koloriert, 2) and (Natur, 1) read "Koloriert 2|Natur 1".
    ''' </summary>
    Private Function Rows(sql As String, ParamArray values As Object()) As String
        Return String.Join("|", Db.Query(sql, values).Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(" ", r.ItemArray.Select(Function(v) String.Format(Globalization.CultureInfo.InvariantCulture, "{0:0.##}", v)))))
    End Function

    <Fact>
    Public Sub ImportWindowOpensWithItsLists()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            ' "Eigenwerk" is not inserted by Seed, and the supplier without an abbreviation is
            ' expected to be missing.
            Assert.Equal({"Eigenwerk", "Holzwerk Alpin"}, Ui.Run(Function() f.ComboFornitore.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("RagioneSoc"))).ToArray()))
            Assert.Equal({"BASE", "VEND"}, Ui.Run(Function() f.ComboListino.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
            ' The colour column starts with the one seeded colour, and the group column below with
            ' FIG and ZUB.
            Assert.Equal(1, Ui.Run(Function() CType(f.DataGridComboBoxColumn1.ColumnComboBox, ComboBox).Items.Count))
            Assert.Equal(2, Ui.Run(Function() CType(f.DataGridComboBoxColumn2.ColumnComboBox, ComboBox).Items.Count))
            ' Opening the window must not report anything.
            Assert.Empty(Msgs())
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XmlFileIsListedMappedBuiltAndSaved()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            ' MapAndSave creates the missing size 20, colour Koloriert and group KrippenStälle, so
            ' every later assertion in this test relies on those rows existing.
            LoadXml(f, AddressOf MapAndSave)
            ' The group name's "/" is dropped; the models are listed with their group; the supplier is found by its abbreviation.
            Assert.Contains("[Krippen/Ställe] -> [KrippenStälle]", String.Join("|", Msgs()))
            ' The list text keeps the window's own spacing, with two spaces before the arrow.
            Assert.Equal({"K100 Krippe  --> KrippenStälle", "K200 Hirte  --> Figuren"}, Ui.Run(Function() f.ListViewImport.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
            Assert.Equal("Holzwerk Alpin", Ui.Run(Function() f.ComboFornitore.Text))
            ' The mapping dialog saved the mappings and the new size, colour and group.
            Assert.Equal("Koloriert 2|Natur 1", Rows("SELECT ImportColore, ColID FROM ImportColori WHERE ForID = 1 ORDER BY ImportColore"))
            ' The group created from "Krippen/Ställe" takes the cleaned name as its ID, while
            ' Figuren maps to the seeded FIG.
            Assert.Equal("Figuren FIG|KrippenStälle KrippenStälle", Rows("SELECT ImportGruppo, GruppoID FROM ImportGruppi WHERE ForID = 1 ORDER BY ImportGruppo"))
            Assert.Equal("Presepi", Rows("SELECT GrupIta FROM TabArtGruppi WHERE ID = @p0", "KrippenStälle"))
            ' The new size gets its German and English descriptions from the file.
            Assert.Equal("20 cm 8""", Rows("SELECT DescDeu, DescEng FROM TabMisure WHERE ID = '20'"))

            Build(f)
            ' 8 prices are 4 articles times two price lists: the 4 BASE prices plus the 4 VEND
            ' prices counted below. The prices caption keeps its two spaces.
            Assert.Equal({"2 importierte, geänderte Modelle", "4 importierte, geänderte Artikel", "8 importierte, geänderte  Preise"},
                         Ui.Run(Function() {f.DataGridMod.CaptionText, f.DataGridArt.CaptionText, f.DataGridPrezzi.CaptionText}))
            Ui.Run(Sub() f.butSave.PerformClick())
            ' Saved model IDs carry the supplier ID as prefix, so K100 becomes 1-K100, and each
            ' model keeps the group its import group was mapped to.
            Assert.Equal("1-K100 Krippe 200 articolo for KrippenStälle|1-K200 Hirte 200 articolo for FIG", Rows("SELECT ID, DescDeu, Tipo, Gruppo FROM Modelli ORDER BY ID"))
            ' Read through Rows, so 12.50 appears as 12.5.
            Assert.Equal("10 1 12.5|10 2 15|20 1 22", Rows("SELECT MisID, ColID, Prezzo FROM Prezzi WHERE TabID = 'BASE' AND ModID = '1-K100' ORDER BY MisID, ColID"))
            ' Each of the 4 articles gets one MAIN stock row, one ArtGruppi row and one VEND
            ' price.
            Assert.Equal("4 4 4", Rows("SELECT (SELECT COUNT(*) FROM ArtMagaz WHERE MagID = 'MAIN'), (SELECT COUNT(*) FROM ArtGruppi), (SELECT COUNT(*) FROM Prezzi WHERE TabID = 'VEND')"))
            ' Only the four characters from index 20 of the saved control code are compared,
            ' against the current year.
            Assert.Equal(Date.Now.Year.ToString(), Rows("SELECT CodControl FROM ArtDetail WHERE ModID = '1-K200'").Substring(20, 4))
            ' K100 brings a picture for colour Natur, which maps to colour 1.
            Assert.Equal("1", Rows("SELECT COUNT(*) FROM ArtImage WHERE ModID = '1-K100' AND ColID = '1' AND FotoIco IS NOT NULL"))
            ' After a successful save, the built models are removed from the window's dataset.
            Assert.Equal(0, Ui.Run(Function() f.DsImport1.Modelli.Count))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XmlInternetVisibilityIsStoredInTheControlCode()
        Seed()
        ' K200 is not shown on the internet; K100 is.
        Dim file1 As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), NameOf(IxriLinTests))).FullName, "sichtbar.xml")
        Dim xml As String = File.ReadAllText(Path.Combine(Data, "preise.xml"))
        Dim k200 As Integer = xml.IndexOf("<ModelID>K200</ModelID>")
        ' Only the text from K200's ModelID onward has its VisInternet switched, so K100 keeps
        ' true. This relies on K200 coming after K100 in preise.xml.
        File.WriteAllText(file1, xml.Substring(0, k200) & xml.Substring(k200).Replace("<VisInternet>true", "<VisInternet>false"))
        Dim f As BvImportForm = Open()
        Try
            Answer(file1, AddressOf MapAndSave)
            Tool(f, 0)
            ' Only the built rows in DsImport1.ArtDetail are inspected; nothing is saved.
            Build(f)
            ' Byte 6 of the control code (07 for the type) gets the internet bit 08 or keeps it clear.
            Assert.Equal({"1-K100 0F", "1-K200 07"}, Ui.Run(Function() f.DsImport1.ArtDetail.Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & " " & CStr(r("CodControl")).Substring(6, 2)).Distinct().OrderBy(Function(x) x).ToArray()))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XmlFileWithOneGroupOpensTheMappingDialog()
        Seed()
        Dim file1 As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), NameOf(IxriLinTests))).FullName, "eine-gruppe.xml")
        ' With both group names the same, the file has a single import group.
        File.WriteAllText(file1, File.ReadAllText(Path.Combine(Data, "preise.xml")).Replace("Krippen/Ställe", "Figuren"))
        Dim f As BvImportForm = Open()
        Try
            Answer(file1, AddressOf MapAndSave)
            Tool(f, 0)
            ' The mapping dialog opened and saved the one group; the window is usable again.
            Assert.Equal("Figuren FIG", Rows("SELECT ImportGruppo, GruppoID FROM ImportGruppi WHERE ForID = 1"))
            ' The window is checked to accept input again after the mapping dialog closed.
            Assert.True(Ui.Run(Function() f.Enabled))
            Build(f)
            Ui.Run(Sub() f.butSave.PerformClick())
            ' Both models are saved under FIG, the seeded group that Figuren maps to.
            Assert.Equal("1-K100 FIG|1-K200 FIG", Rows("SELECT ID, Gruppo FROM Modelli ORDER BY ID"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XmlDataVersionIsChecked()
        Seed()
        Dim xml As String = File.ReadAllText(Path.Combine(Data, "preise.xml"))
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), NameOf(IxriLinTests))).FullName
        Dim f As BvImportForm = Open()
        Try
            ' One version above and one below the file's version 4. Each rewritten copy is loaded
            ' in turn, and the mapping dialog, if it opens, is just closed.
            For Each v As String In {"5", "3.5"}
                File.WriteAllText(Path.Combine(dir, "preise" & v & ".xml"), xml.Replace("<Version>4</Version>", "<Version>" & v & "</Version>"))
                Answer(Path.Combine(dir, "preise" & v & ".xml"), Sub(d) d.Close())
                Tool(f, 0)
            Next
            Dim m As String = String.Join("|", Msgs())
            ' The joined messages are passed as the failure text, so a missing message shows what
            ' was reported instead.
            Assert.True(m.Contains("Diese Datenversion wird von diesem Programm nicht unterstützt.") AndAlso m.Contains("Diese Datenversion enthält kurze Artikelbeschreibungen."), m)
            ' After both loads the list holds the two models of the file.
            Assert.Equal(2, Ui.Run(Function() f.ListViewImport.Items.Count))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub CsvFileThroughTheWizardIsBuiltWithPicturesAndSaved()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            ' One action drives the whole wizard. It picks supplier 1, moves to step 2, creates
            ' the missing colour and size with the two queued answers, saves the colour mapping,
            ' and finishes with step 3.
            Answer(Path.Combine(Data, "lieferant.csv"),
                   Sub(d)
                       Dim a As AltriImport = CType(d, AltriImport)
                       a.ComboFornitore.SelectedValue = 1
                       a.butStep2.PerformClick()
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       Ui.Answers.Enqueue(DialogResult.Yes)
                       a.butAddNuoviColori.PerformClick()
                       a.butAddNuoveMisure.PerformClick()
                       a.butSalvaImportColori.PerformClick()
                       a.butStep3.PerformClick()
                   End Sub)
            ' Toolbar button 2 opens the CSV file and then the wizard.
            Tool(f, 2)
            ' List lines are tab-separated and are compared with "|" in place of the tabs. The
            ' prices stay as text from the file, so "8,50" keeps its comma and "x" is listed
            ' unchanged.
            Assert.Equal({"K300|Hirte stehend|10|Natur|8,50", "K300|Hirte stehend|10|Koloriert|11,00", "K310|Schaf liegend|20|Natur|x"},
                         Ui.Run(Function() f.ListBoxImport.Items.Cast(Of String)().Select(Function(l) l.Replace(vbTab, "|")).ToArray()))
            Assert.Equal("Koloriert 2|Natur 1", Rows("SELECT ImportColore, ColID FROM ImportColori WHERE ForID = 1 ORDER BY ImportColore"))

            ' One group, the price list and the pictures of colour 1; the line with the price "x" is built with 0 and reported.
            Ui.Run(Sub()
                       ' Only FIG is ticked among the import groups, and colour 1 is the colour
                       ' whose pictures are taken.
                       f.DataViewImportGruppi.Cast(Of DataRowView)().First(Function(r) CStr(r("GruppoID")) = "FIG")("Selez") = True
                       f.ComboImmaginiColID.SelectedValue = "1"
                   End Sub)
            ' The picture option is expected to be on at this point.
            Assert.True(Ui.Run(Function() f.CheckAltriImpImmagini.Checked))
            Build(f)
            ' The line priced "x" is reported during the build but is still built.
            Assert.Contains("Nicht importiert:" & vbCrLf & "Preis >x< ungültig!", Msgs())
            Ui.Run(Sub() f.butSave.PerformClick())
            ' Only K300 gets pictures, the model that has a Natur (colour 1) line with a picture.
            ' The SQL IS NOT NULL results come back as 1 and 0.
            Assert.Equal("1-K300 Hirte stehend FIG 1 1|1-K310 Schaf liegend FIG 0 0", Rows("SELECT ID, DescDeu, Gruppo, FotoIco IS NOT NULL, FotoLow IS NOT NULL FROM Modelli ORDER BY ID"))
            Assert.Equal("1-K300 10 1 8.5|1-K300 10 2 11|1-K310 20 1 0", Rows("SELECT ModID, MisID, ColID, Prezzo FROM Prezzi WHERE TabID = 'BASE' ORDER BY ModID, ColID"))
            Assert.Equal("1-K300 1", Rows("SELECT ModID, ColID FROM ArtImage WHERE FotoIco IS NOT NULL AND FotoLow IS NOT NULL"))
            ' The colour and size created inside the wizard were saved to the master tables.
            Assert.Equal("Koloriert|20 cm", Rows("SELECT DescDeu FROM TabColori WHERE ID = '2' UNION ALL SELECT DescDeu FROM TabMisure WHERE ID = '20'"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XlsxFileIsReadByTheWizard()
        Seed()
        Dim campi As String() = Nothing, righe As String = Nothing
        Dim f As BvImportForm = Open()
        Try
            Answer(Path.Combine(Data, "lieferant.xlsx"),
                   Sub(d)
                       Dim a As AltriImport = CType(d, AltriImport)
                       ' Read while the wizard is still open, because the action closes it right
                       ' afterwards without running any step.
                       campi = a.DsImport.AImportCampi.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("FieldName"))).ToArray()
                       righe = a.labRecCount.Text & "|" & a.txbImportFileHead.Text
                       d.Close()
                   End Sub)
            Tool(f, 2)
            Assert.Equal({"A. Artikelkodex", "D2 Beschreibung (Deu)", "M. Maße-Spalte", "C. Ausführung-Spalte", "P. Preis-Spalte"}, campi)
            ' The head box shows the sheet's rows as semicolon-separated text with the header row
            ' first, and "3 Einträge" counts every row, the header included.
            Assert.Equal("3 Einträge|ModelID;DescDeu;SizeID;ColorDeu;Price" & vbCrLf & "K400;Ochs;10;Natur;14,5" & vbCrLf & "K410;Esel;20;Natur;13", righe)
            ' Since the wizard was closed without finishing, nothing reaches the window's list.
            Assert.Equal(0, Ui.Run(Function() f.ListBoxImport.Items.Count))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XlsxRowWithAnEmptyCellKeepsItsColumns()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            Answer(Path.Combine(Data, "leerzelle.xlsx"), AddressOf SupplierOneThroughTheWizard)
            Tool(f, 2)
            ' The second row has no colour: its size and price stay in their columns.
            Assert.Equal({"K400|Ochs|10|Natur|14,5", "K410|Esel|20||13"},
                         Ui.Run(Function() f.ListBoxImport.Items.Cast(Of String)().Select(Function(l) l.Replace(vbTab, "|")).ToArray()))
            ' The row without a colour adds no empty import colour, so Natur is the only one
            ' collected.
            Assert.Equal({"Natur"}, Ui.Run(Function() f.DsImport1.ImportColori.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ImportColore"))).ToArray()))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub CsvLineWithEmptyLeadingFieldsKeepsItsColumns()
        Seed()
        Dim file1 As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), NameOf(IxriLinTests))).FullName, "leerfelder.csv")
        ' The file is read and written in code page 1252, so its non-ASCII characters survive the
        ' round trip unchanged.
        Dim ansi As Text.Encoding = Text.Encoding.GetEncoding(1252)
        ' Keeps the first two lines of the original (the header and the first K300 line) and adds
        ' a line whose code and description are empty.
        File.WriteAllLines(file1, File.ReadAllLines(Path.Combine(Data, "lieferant.csv"), ansi).Take(2).Concat({";;10;Natur;9,00"}), ansi)
        Dim f As BvImportForm = Open()
        Try
            Answer(file1, AddressOf SupplierOneThroughTheWizard)
            Tool(f, 2)
            ' The second line has no code and no description: its size, colour and price stay in their columns.
            Assert.Equal({"K300|Hirte stehend|10|Natur|8,50", "||10|Natur|9,00"},
                         Ui.Run(Function() f.ListBoxImport.Items.Cast(Of String)().Select(Function(l) l.Replace(vbTab, "|")).ToArray()))
        Finally
            Close(f)
        End Try
    End Sub

    ''' <summary>Ticks every import colour and the group FIG and selects every line, as the user does.</summary>
    Private Shared Sub SelectColoursAndGroup(f As BvImportForm)
        ' Works on the window's controls and data views, so the tests call it only inside Ui.Run.
        For Each r As DataRowView In f.DataViewImportColori
            r("Selez") = True
        Next
        f.DataViewImportGruppi.Cast(Of DataRowView)().First(Function(r) CStr(r("GruppoID")) = "FIG")("Selez") = True
        ' Every list line is selected so the build takes all of them.
        For i As Integer = 0 To f.ListBoxImport.Items.Count - 1
            f.ListBoxImport.SetSelected(i, True)
        Next
    End Sub

    <Fact>
    Public Sub IxsatraPriceFileBuildsPricesWithSizeRewriting()
        Seed()
        ' The colour Koloriert and the size 20 already exist in this test, so the price file maps
        ' onto them without creating anything.
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu) VALUES ('2', 'Colorato', 'Koloriert')")
        Db.Exec("INSERT INTO TabMisure (ID, DescDeu) VALUES ('20', '20 cm')")
        Dim f As BvImportForm = Open()
        Try
            ' ToolBarButton13 is pushed before the button at index 12 is clicked; the next
            ' assertion checks that this makes ToolBarButton3 visible.
            Ui.Run(Sub() f.ToolBarButton13.Pushed = True)
            Tool(f, 12)
            Assert.True(Ui.Run(Function() f.ToolBarButton3.Visible))
            ' The price file opens no dialog that needs an answer, so any window other than the
            ' file dialog is just closed.
            Answer(Path.Combine(Data, "PREISE.TXT"), Sub(d) d.Close())
            Tool(f, 3)
            Assert.Equal(3, Ui.Run(Function() f.ListBoxImport.Items.Count))
            ' The supplier is found from the file, not chosen by hand.
            Assert.Equal("Holzwerk Alpin", Ui.Run(Function() f.ComboFornitore.Text))
            ' The colour mapping carries each colour's IxsatraID, 0 for Natur and 1 for Koloriert.
            Assert.Equal("Natur 1 0|Koloriert 2 1", String.Join("|", Ui.Run(Function() f.DataViewImportColori.Cast(Of DataRowView)().Select(Function(r) r("ImportColore") & " " & r("ColID") & " " & r("IxsatraID")).ToArray())))

            ' The size stands at positions 5 to 7 of the code and is rewritten from 010 to 10 and 020 to 20.
            Ui.Run(Sub()
                       ' The two values are set before the rule box is enabled and filled. Each
                       ' rule line pairs a found value with its replacement, separated by ";".
                       f.NumericUpDownDa.Value = 5
                       f.NumericUpDownA.Value = 7
                       f.butSostCarEnable.PerformClick()
                       f.txbSostMis.Text = "010;10" & vbCrLf & "020;20"
                       f.ComboListino.SelectedValue = "BASE"
                       SelectColoursAndGroup(f)
                   End Sub)
            Ui.Run(Sub() f.butSelectOK.PerformClick())
            ' The K2 line fails its size lookup and is left out, while the other lines still
            ' build.
            Assert.Contains("Nicht importiert:" & vbCrLf & "K2: Massbestimmung nicht möglich!", Msgs())
            Ui.Run(Sub() f.butSave.PerformClick())
            Assert.Equal("1-K100 Krippe Krippe FIG", Rows("SELECT ID, DescDeu, DescIta, Gruppo FROM Modelli"))
            ' Both sizes in both colours: sizes read as 010 and 020 were rewritten to the seeded
            ' sizes 10 and 20.
            Assert.Equal("10 1 12.5|10 2 15|20 1 22|20 2 26", Rows("SELECT MisID, ColID, Prezzo FROM Prezzi WHERE TabID = 'BASE' ORDER BY MisID, ColID"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub IxsatraPriceTableWithASingleWordSenderFindsTheSupplier()
        Seed()
        ' The sender line of the price table holds only the first word of the supplier.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), NameOf(IxriLinTests), "Kurz")).FullName
        File.Copy(Path.Combine(Data, "PREISE.TXT"), Path.Combine(dir, "PREISE.TXT"), True)
        Dim table As String() = File.ReadAllLines(Path.Combine(Data, "PRETAB.TXT"))
        ' The first line is replaced with the first word of the supplier's name only.
        table(0) = "Holzwerk"
        File.WriteAllLines(Path.Combine(dir, "PRETAB.TXT"), table)
        Dim f As BvImportForm = Open()
        Try
            Ui.Run(Sub() f.ToolBarButton13.Pushed = True)
            Tool(f, 12)
            Answer(Path.Combine(dir, "PREISE.TXT"), Sub(d) d.Close())
            Tool(f, 3)
            ' All three lines are still listed, and the supplier is still found by that single
            ' word.
            Assert.Equal("3 Holzwerk Alpin", Ui.Run(Function() f.ListBoxImport.Items.Count & " " & f.ComboFornitore.Text))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub IxsatraArticleFileBuildsArticlesStockAndPrices()
        Seed()
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu) VALUES ('2', 'Colorato', 'Koloriert')")
        Db.Exec("INSERT INTO TabMisure (ID, DescDeu) VALUES ('20', '20 cm')")
        Dim f As BvImportForm = Open()
        Try
            Answer(Path.Combine(Data, "ARTIKEL.TXT"), Sub(d) d.Close())
            ' Toolbar button 4 reads the article file. The assertion after it expects the import
            ' itself to fill in the code positions 5 and 6 and the supplier Eigenwerk.
            Tool(f, 4)
            Assert.Equal("3 Eigenwerk 5 6", Ui.Run(Function() f.ListBoxImport.Items.Count & " " & f.ComboFornitore.Text & " " & f.NumericUpDownDa.Value & " " & f.NumericUpDownA.Value))
            Ui.Run(Sub() SelectColoursAndGroup(f))
            Ui.Run(Sub() f.butSelectOK.PerformClick())
            ' The line without a description is reported, and the rest are built.
            Assert.Contains("Nicht importiert:" & vbCrLf & "A60010: Keine Beschreibung!", Msgs())
            Ui.Run(Sub() f.butSave.PerformClick())
            ' The own article is saved without a supplier prefix and with ForID 0.
            Assert.Equal("A500 100 articolo prop 0 St Engel Angelo FIG", Rows("SELECT ID, Tipo, ForID, UnitaMis, DescDeu, DescIta, Gruppo FROM Modelli"))
            ' Stock in and out per size and colour comes from the file.
            Assert.Equal("10 1 5 1|10 2 2 0|20 1 3 0|20 2 0 0", Rows("SELECT MisID, ColID, QIn, QOut FROM ArtMagaz WHERE ModID = 'A500' ORDER BY MisID, ColID"))
            ' Each BASE price also carries a PrezzoA1 value, for example 11 with 10 for size 10 in
            ' colour 1.
            Assert.Equal("10 1 11 10|10 2 13.5 12|20 1 19 18|20 2 21.5 20", Rows("SELECT MisID, ColID, Prezzo, PrezzoA1 FROM Prezzi WHERE TabID = 'BASE' ORDER BY MisID, ColID"))
            ' VEND gets its 4 rows, one per article, all priced 0.
            Assert.Equal("0 0", Rows("SELECT SUM(Prezzo), COUNT(*) - 4 FROM Prezzi WHERE TabID = 'VEND'"))
            ' The colour mappings are saved under ForID 0, the own supplier.
            Assert.Equal("Koloriert 2 1|Natur 1 0", Rows("SELECT ImportColore, ColID, IxsatraID FROM ImportColori WHERE ForID = 0 ORDER BY ImportColore"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub IxsatraArticleFileSkipsEmptyLines()
        Seed()
        Dim file1 As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), NameOf(IxriLinTests))).FullName, "ARTIKEL.TXT")
        Dim lines As New List(Of String)(File.ReadAllLines(Path.Combine(Data, "ARTIKEL.TXT")))
        ' Inserts one empty line at index 5. The result must match
        ' IxsatraArticleFileBuildsArticlesStockAndPrices exactly, showing that the empty line adds
        ' no list line and does not shift the code positions.
        lines.Insert(5, "")
        File.WriteAllLines(file1, lines)
        Dim f As BvImportForm = Open()
        Try
            Answer(file1, Sub(d) d.Close())
            Tool(f, 4)
            Assert.Equal("3 Eigenwerk 5 6", Ui.Run(Function() f.ListBoxImport.Items.Count & " " & f.ComboFornitore.Text & " " & f.NumericUpDownDa.Value & " " & f.NumericUpDownA.Value))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub MainGridsMapAndCreateMissingColoursAndGroups()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            ' The mapping dialog is cancelled, so the mapping has to be done in the main window's
            ' grids below.
            LoadXml(f, Sub(d) CType(d, AnteprimaImport).butAtrribuzioniCancel.PerformClick())
            ' Natur and Figuren were matched by their names; the others are created from the file's five languages.
            Assert.Equal("Koloriert |Natur 1", String.Join("|", Ui.Run(Function() f.DataViewImportColori.Cast(Of DataRowView)().OrderBy(Function(r) r("ImportColore")).Select(Function(r) r("ImportColore") & " " & r("ColID").ToString()).ToArray())))
            ' Each create button asks once, so one Yes is queued right before each click.
            Ui.Answers.Enqueue(DialogResult.Yes)
            Ui.Run(Sub() f.butCreaColori.PerformClick())
            Ui.Answers.Enqueue(DialogResult.Yes)
            Ui.Run(Sub() f.butCreaGruppi.PerformClick())
            ' The first four columns of the new colour row: ID, then Italian, German and English
            ' descriptions taken from the file.
            Assert.Equal("2 Colorato Koloriert Coloured", Ui.Run(Function() String.Join(" ", f.DsImport1.TabColori.FindByID("2").ItemArray.Take(4))))
            Assert.Equal("Presepi KrippenStälle", Ui.Run(Function() f.DsImport1.TabArtGruppi.FindByID("KrippenStälle")("GrupIta") & " " & f.DsImport1.TabArtGruppi.FindByID("KrippenStälle")("GrupDeu")))
            Assert.Equal("Figuren FIG|KrippenStälle KrippenStälle", String.Join("|", Ui.Run(Function() f.DataViewImportGruppi.Cast(Of DataRowView)().Select(Function(r) r("ImportGruppo") & " " & r("GruppoID").ToString()).ToArray())))
            ' The colour combo column now holds the new colour as well.
            Assert.Equal(2, Ui.Run(Function() CType(f.DataGridComboBoxColumn1.ColumnComboBox, ComboBox).Items.Count))

            ' Choosing colour 2 for Natur as well is warned about.
            Ui.Run(Sub() f.DataViewImportColori.Cast(Of DataRowView)().First(Function(r) CStr(r("ImportColore")) = "Natur")("ColIDDesc") = "2")
            Assert.Contains("Ausführung Nr. '2' schon vorhanden!", Msgs())
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub RulesPrefixTheAbbreviationAndRewriteCodesAndSizes()
        Seed()
        ' Size 25 must already exist for the size rule to have a target.
        Db.Exec("INSERT INTO TabMisure (ID, DescDeu) VALUES ('25', '25 cm')")
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapAndSave)
            Ui.Run(Sub()
                       ' The rules are set before the build so they apply to every built row.
                       ' "K1;X1" turns K100 into X100 and leaves K200 alone, and "20;25" moves
                       ' size 20 to 25.
                       f.RadioForSigla.Checked = True
                       f.butSostCarEnable.PerformClick()
                       f.txbSostCar.Text = "K1;X1"
                       f.txbSostMis.Text = "20;25"
                   End Sub)
            Build(f)
            ' K100 in size 20 becomes HWA-X100 in size 25; with the abbreviation option on, the
            ' prefix is HWA and not the supplier ID.
            Assert.Equal("HWA-K200 10 1|HWA-X100 10 1|HWA-X100 10 2|HWA-X100 25 1", String.Join("|", Ui.Run(Function() f.DsImport1.ArtDetail.Rows.Cast(Of DataRow)().Select(Function(r) r("ModID") & " " & r("MisID") & " " & r("ColID")).OrderBy(Function(x) x).ToArray())))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub PriceOnlyModeUpdatesExistingPricesAndKeepsTheOldOne()
        Seed()
        ' The model and its one BASE price of 10 exist beforehand, so price-only mode has
        ' something to update.
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES ('1-K100', '200 articolo for', 'FIG', 'Krippe alt', 1)")
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES ('BASE', '1-K100', '10', '1', 10)")
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            Ui.Run(Sub() f.RadioSoloPrezzi.Checked = True)
            Build(f)
            Ui.Run(Sub() f.butSave.PerformClick())
            ' Only the existing price row is updated: the new 12.5 is stored and the old 10 moves
            ' to PrezzoBack. No other price row is added.
            Assert.Equal("1-K100 10 1 12.5 10", Rows("SELECT ModID, MisID, ColID, Prezzo, PrezzoBack FROM Prezzi"))
            ' The model's description is left as it was.
            Assert.Equal("1-K100 Krippe alt", Rows("SELECT ID, DescDeu FROM Modelli"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub OwnCodePriceModeUpdatesEverySizeOfTheModel()
        Seed()
        ' The own model A700 carries the supplier's K100 in sizes 10 and 20 under sizes of its own.
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES ('A700', '100 articolo prop', 'FIG', 'Krippe eigen', 0)")
        For Each s As String() In {New String() {"S1", "10", "10"}, New String() {"S2", "20", "20"}}
            ' Each own size refers to the supplier's K100 size through ForMisID, S1 to 10 and S2
            ' to 20. The CodControl value is only stored here and never inspected.
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, CodControl, ForModID, ForMisID) VALUES ('A700', @p0, '1', '0F01030700         0000000000000', 'K100', @p1)", s(0), s(1))
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES ('BASE', 'A700', @p0, '1', @p1)", s(0), CDec(s(2)))
        Next
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            Ui.Run(Sub() f.RadioSoloPrezziCodProprio.Checked = True)
            Build(f)
            Ui.Run(Sub() f.butSave.PerformClick())
            ' Each own size gets the supplier's price for its linked size (12.5 for 10, 22 for
            ' 20), and the previous price goes to PrezzoBack.
            Assert.Equal("S1 1 12.5 10|S2 1 22 20", Rows("SELECT MisID, ColID, Prezzo, PrezzoBack FROM Prezzi WHERE ModID = 'A700' ORDER BY MisID"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub ExistingAndNewModelsAreMarked()
        Seed()
        ' An article of 1-K100 already exists, so K100 counts as an existing model and K200 as a
        ' new one.
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID) VALUES ('1-K100', '20', '1')")
        Dim cfg As New Config.Config()
        ' The default group is written before the window opens and is cleared in Finally, so other
        ' facts do not inherit it.
        cfg.WriteCfg("ImpDefGruppo", "FIG")
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            Assert.True(Ui.Run(Function() f.PanelChkNewOldArt.Visible))
            Ui.Run(Sub() f.butChkNewOldArt.PerformClick())
            ' Existing models are shown in green and new ones in red, compared by the colour name
            ' of each list item.
            Assert.Equal({"K100 Green", "K200 Red"}, Ui.Run(Function() f.ListViewImport.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.Split(" "c)(0) & " " & i.ForeColor.Name).ToArray()))
            ' With the default group set, both import groups are mapped to FIG.
            Assert.Equal({"FIG", "FIG"}, Ui.Run(Function() f.DsImport1.ImportGruppi.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("GruppoID"))).ToArray()))
        Finally
            cfg.WriteCfg("ImpDefGruppo", "")
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub DiscardEmptiesTheBuiltRows()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapAndSave)
            Build(f)
            ' The discard button is expected to be enabled once the two models are built.
            Assert.True(Ui.Run(Function() f.ButRejectIxsatra.Enabled AndAlso f.DsImport1.Modelli.Count = 2))
            Ui.Run(Sub() f.ButRejectIxsatra.PerformClick())
            ' Discarding empties all three built tables and disables saving. The COUNT below shows
            ' nothing was written.
            Assert.Equal("0 0 0 False", Ui.Run(Function() f.DsImport1.Modelli.Count & " " & f.DsImport1.ArtDetail.Count & " " & f.DsImport1.Prezzi.Count & " " & f.butSave.Enabled))
            Assert.Equal("0", Rows("SELECT COUNT(*) FROM Modelli"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub ReleasingBothRowTogglesShowsEveryRow()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapAndSave)
            Build(f)
            Ui.Run(Sub()
                       ' Both row toggles are released before the button at index 9 is clicked.
                       ' The captions then read without the "importierte, geänderte" qualifier,
                       ' with the same counts as after the build.
                       f.ToolBarButton8.Pushed = False
                       f.ToolBarButton9.Pushed = False
                   End Sub)
            Tool(f, 9)
            Assert.Equal({"2 Modelle", "4 Artikel", "8  Preise"}, Ui.Run(Function() {f.DataGridMod.CaptionText, f.DataGridArt.CaptionText, f.DataGridPrezzi.CaptionText}))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub SaveReportsAndKeepsTheRowsTheDatabaseRefused()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapAndSave)
            Build(f)
            ' Meanwhile someone else has entered both models.
            Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES ('1-K100', '200 articolo for', 'FIG', 'Krippe anders', 1)")
            Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu, ForID) VALUES ('1-K200', '200 articolo for', 'FIG', 'Hirte anders', 1)")
            Ui.Run(Sub() f.butSave.PerformClick())
            Dim msg As String = Msgs().Last()
            Assert.StartsWith("Nicht gespeichert:", msg)
            ' Splitting on the separator yields one more part than there are occurrences, so two
            ' refused Modelli rows give three parts.
            Assert.Equal(2, msg.Split({vbCrLf & "Modelli: "}, StringSplitOptions.None).Length - 1)
            ' The refused rows stay built and can be saved again; the others were saved.
            Assert.Equal({"1-K100", "1-K200"}, Ui.Run(Function() f.DsImport1.Modelli.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ID"))).OrderBy(Function(x) x).ToArray()))
            Assert.True(Ui.Run(Function() f.butSave.Enabled))
            ' The articles of both models were still saved, although the models themselves were
            ' refused.
            Assert.Equal("4", Rows("SELECT COUNT(*) FROM ArtDetail"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub LeavingAsksAndResetsTheImport()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            ' No keeps everything. The list still has both models after this first click.
            Ui.Answers.Enqueue(DialogResult.No)
            Tool(f, 6)
            Assert.Equal(2, Ui.Run(Function() f.ListViewImport.Items.Count))
            Ui.Answers.Enqueue(DialogResult.Yes)
            Tool(f, 6)
            ' Both clicks asked the same question, and these are the last two messages.
            Assert.Equal({"wirklich Alles verlassen ohne zu speichern?", "wirklich Alles verlassen ohne zu speichern?"}, Msgs().Skip(Msgs().Length - 2).ToArray())
            ' Yes resets the list, the import groups and the exchange data, and enables
            ' ToolBarButton2 again.
            Assert.Equal("0 0 0 True", Ui.Run(Function() f.ListViewImport.Items.Count & " " & f.DsImport1.ImportGruppi.Count & " " & f.DsPExchange1.ImportData.Count & " " & f.ToolBarButton2.Enabled))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub XmlPicturesAreShown()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            Dim shown As String = Nothing
            ' No file is typed because this dialog is not a file dialog; only the action runs.
            Answer("", Sub(d)
                           Dim g As DataGridView = CType(d, XmlContent).DataGridVArt
                           shown = String.Join(",", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText)) & "|" &
                                   String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value & " " & CType(r.Cells("NaturIco").Value, Byte()).SequenceEqual(CType(f.DsPExchange1.ImportImage.FindByModelIDColorID("K100", "Natur")("FotoCol"), Byte()))))
                           d.Close()
                       End Sub)
            Tool(f, 10)
            Assert.Equal("Kodex,Beschreibung,Artikelgruppe,(Ikone) Modell,(FotoLow) Modell,(Ikone) Natur,(FotoLow) Natur,(Ikone) Koloriert,(FotoLow) Koloriert|K100 True,K200 False", shown)
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub SavedMappingsAreCleanedPerSupplier()
        Seed()
        ' Supplier 1 has one colour mapped to the seeded colour 1 and one mapped to colour 9,
        ' which is not seeded. Supplier 0 also has a colour mapped to 9.
        Db.Exec("INSERT INTO ImportColori (ForID, ImportColore, ColID, ColIDDesc, Selez) VALUES (1, 'Natur', '1', '1', 1), (1, 'Blau', '9', '9', 1), (0, 'Rot', '9', '9', 1)")
        ' Alt is mapped to the group XX, which is not seeded, and Figuren to the seeded FIG.
        Db.Exec("INSERT INTO ImportGruppi (ForID, ImportGruppo, GruppoID, Selez, Ricarico) VALUES (1, 'Figuren', 'FIG', 1, 0), (1, 'Alt', 'XX', 0, 0)")
        Dim f As BvImportForm = Open()
        Try
            Dim listed As String = Nothing
            Answer("", Sub(d)
                           Dim c As CancellaAttrib = CType(d, CancellaAttrib)
                           ' Choosing supplier 1 fills both grids with its two colour and two
                           ' group mappings, counted into listed before the cleanup runs.
                           c.ListBoxFornitori.SelectedValue = 1
                           listed = c.DataGridVColori.Rows.Count & " " & c.DataGridVGruppi.Rows.Count
                           c.butDeleteInvalidItems.PerformClick()
                           c.butSalva.PerformClick()
                           d.Close()
                       End Sub)
            Tool(f, 13)
            Assert.Equal("2 2", listed)
            Assert.Contains("Zuordnungen erfolgreich gespeichert!", Msgs())
            ' Blau was removed and Natur kept. Rot survives because it belongs to supplier 0,
            ' which was not selected.
            Assert.Equal("0 Rot|1 Natur", Rows("SELECT ForID, ImportColore FROM ImportColori ORDER BY ForID"))
            ' Alt was removed and Figuren kept.
            Assert.Equal("1 Figuren", Rows("SELECT ForID, ImportGruppo FROM ImportGruppi"))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAsDefaults()
        Seed()
        Dim cfg As New Config.Config()
        ' These settings are read before the test and written back in Finally, so the fact leaves
        ' the configuration as it found it.
        Dim keys As String() = {"ImpXmlArticoliNuovi", "ImpXmlSoloPrezzi", "ImpXmlOverwriteDesc", "ImpPrezzoNoZero"}
        Dim before As String() = keys.Select(Function(k) cfg.ReadCfg(k)).ToArray()
        ' The chosen price list is saved with the options and put back as well.
        Dim beforeListino As String = cfg.ReadCfg("ImpDefListino")
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            Ui.Run(Sub()
                       ' Price-only mode, overwritten descriptions and no zero prices are chosen,
                       ' and toolbar button 15 saves them as defaults.
                       f.RadioSoloPrezzi.Checked = True
                       f.CheckOverwriteDesc.Checked = True
                       f.CheckPrezzoNoZero.Checked = True
                   End Sub)
            Tool(f, 15)
            Assert.Contains("Einstellungen für ""Xml Datenimport"" wurden erfolgreich gespeichert!", Msgs())
            ' The new-articles setting reads "0" because price-only mode was chosen instead.
            Assert.Equal({"0", "1", "1", "1"}, keys.Select(Function(k) cfg.ReadCfg(k)).ToArray())
        Finally
            For i As Integer = 0 To keys.Length - 1
                cfg.WriteCfg(keys(i), before(i))
            Next
            cfg.WriteCfg("ImpDefListino", beforeListino)
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub ChosenPriceListIsSavedAsDefault()
        Seed()
        Dim cfg As New Config.Config()
        Dim before As String = cfg.ReadCfg("ImpDefListino")
        Dim f As BvImportForm = Open()
        Try
            LoadXml(f, AddressOf MapOk)
            Ui.Run(Sub()
                       f.ComboListino.SelectedValue = "VEND"
                       ' The user then clicks into the box, so none of its text is highlighted.
                       f.ComboListino.SelectionLength = 0
                   End Sub)
            Tool(f, 15)
            ' The chosen price list is written under ImpDefListino, and the previous value is put
            ' back in Finally.
            Assert.Equal("VEND", cfg.ReadCfg("ImpDefListino"))
        Finally
            cfg.WriteCfg("ImpDefListino", before)
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub MasterDataEditorsOpenAndReloadTheLists()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            Dim opened As New List(Of String)
            ' One handler serves all three editors. seen makes each window run it once, and the
            ' tab and type name show which editor opened.
            Answer("", Sub(d)
                           Dim tabs As TabControl = CType(d.Controls.Find("TabControl1", True)(0), TabControl)
                           opened.Add(d.GetType().Name & " " & tabs.SelectedTab.Name)
                           If tabs.SelectedTab.Name = "TabPageColori" Then
                               ' The colour grid is the first DataGridView inside the control
                               ' named GridTabColori.
                               Dim grid As DataGridView = tabs.SelectedTab.Controls.Find("GridTabColori", True)(0).Controls.OfType(Of DataGridView)().First()
                               ' The new colour 7 is added to the grid's table with the German
                               ' description "Gold", and the editor's save button is clicked
                               ' before it closes.
                               CType(grid.DataSource, DataTable).Rows.Add("7", Nothing, "Gold")
                               CType(d.Controls.Find("butSalva", True)(0), Button).PerformClick()
                           End If
                           d.Close()
                       End Sub)
            Ui.Run(Sub()
                       ' The three menu items are clicked one after another within a single call,
                       ' and each editor is answered by the same handler.
                       f.MenuTabColori.PerformClick()
                       f.MenuListePrezzi.PerformClick()
                       f.MenuImpostazioni.PerformClick()
                   End Sub)
            Assert.Equal({"ArtTabForm TabPageColori", "TabListeForm TabPageListe", "ImpostazioniForm TabAnagrafe"}, opened.ToArray())
            ' After the editor closes, the window's TabColori holds the new colour, so the lists
            ' were reloaded.
            Assert.Equal("Gold", Ui.Run(Function() CStr(f.DsImport1.TabColori.FindByID("7")("DescDeu"))))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub HelpReportsTheMissingPage()
        Seed()
        Dim f As BvImportForm = Open()
        Try
            ' Toolbar button 16 opens the help. The assertion below expects the missing-page
            ' message to be the only one.
            Tool(f, 16)
            Assert.Equal({"Datenimport Hilfedateien konnten nicht gefunden werden."}, Msgs())
            ' Waits, with the limit 5 passed to WaitFor, until no BvImportHelp window is left
            ' open.
            Assert.True(Ui.WaitFor(Function() Not Application.OpenForms.OfType(Of BvImportHelp)().Any(), 5))
        Finally
            Close(f)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerCardsAreImported()
        Seed()
        Dim f As BvImportForm = Open()
        Dim p As ImportParti = Nothing
        Try
            ' Toolbar button 5 opens ImportParti without blocking, since it is found among the
            ' open forms right after the click.
            Tool(f, 5)
            p = Ui.Run(Function() Application.OpenForms.OfType(Of ImportParti)().Single())
            ' No action is given, so only the file dialog opened by butApri is answered.
            Answer(Path.Combine(Data, "KARTEI.TXT"))
            Ui.Run(Sub() p.butApri.PerformClick())
            Assert.Equal(2, Ui.Run(Function() p.DataGridVKarteien.Rows.Count))
            ' Both cards are imported as new customers, as the message and the Clienti rows show.
            Ui.Run(Sub() p.butImporta.PerformClick())
            Assert.Contains("2 neu, 0 geändert (Clienti)", Msgs())
            Assert.Equal("K001 Gasthof Post Mair Kastelruth|K002 Hotel Alpenrose Runggaldier Wolkenstein", Rows("SELECT CliForSiglaID, RagioneSoc, Cognome, Localita FROM Clienti ORDER BY CliForSiglaID"))
        Finally
            ' The card window is closed first, and only if it was found, before the import window
            ' is closed.
            If p IsNot Nothing Then Ui.Run(Sub() p.Close())
            Close(f)
        End Try
    End Sub

End Class
