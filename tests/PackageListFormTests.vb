' PackageList: each job of the package-list window as the start opens it (PackageList.PackageListForm),
' on invoices and delivery notes made for the try; then the rules the jobs rest on (volume weight, one
' parcel row per package, documents already in a list, the list filter).
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports PackageList

Public Class PackageListFormTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb("PackList")
    Private ReadOnly Restore As New List(Of Action)
    Private ReadOnly Pictures As String = Path.Combine(Path.GetTempPath(), "PackListPics" & Date.Now.Ticks)
    Private F As PackageListForm

    ' Two carriers (an Italian and a German one), four customers, four invoices of the last days (two
    ' for BRT: Rossi with 2 packages, Huber shipped to Munich; one for DHL; one without carrier).
    Public Sub New()
        Setting("PackListDefDocFatture", "1")
        Setting("PicturePath", Pictures & "/pics")
        Logo(Pictures & "/pics\Logo" & New Config.Config().GetDittaKeyNbr() & "\LogoSmall.jpg")
        Setting("PackListDefDocBolle", "0")
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Db.Exec("INSERT INTO TabVettori (ID, RagioneSoc, Indirizzo, Nazione, Telefono, Fax) VALUES (N'BRT', N'Bartolini Trasporti Spa', N'Via Emilia 5', N'ITALIA', N'051 111', N'051 112')")
        Db.Exec("INSERT INTO TabVettori (ID, RagioneSoc, Nazione) VALUES (N'DHL', N'DHL Express', N'DEUTSCHLAND')")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Indirizzo, Localita, Cap, Nazione, Attivita, Telefono) VALUES (N'Rossi Srl', N'Via Roma 1', N'Milano', N'20100', N'ITALIA', N'Boutique', N'02 123')")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Nazione) VALUES (N'Huber GmbH', N'Wien', N'DEUTSCHLAND')")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Nazione) VALUES (N'Bianchi Snc', N'Torino', N'ITALIA')")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Localita, Nazione) VALUES (N'Meier AG', N'Basel', N'SCHWEIZ')")
        Invoice(101, 3, 1, "BRT", "2", "12")
        Db.Exec("INSERT INTO Fatture (CauPartiID, Numero, Data, CliID, VettoreID, Colli, Peso, SpedNome, SpedInd, SpedLoc, SpedCap) VALUES (N'FAT', 102, @p0, 2, N'BRT', N'1', N'4', N'Huber Lager', N'Industriestr. 7', N'Muenchen [DEUTSCHLAND]', N'80331')", Date.Today.AddDays(-2))
        Invoice(103, 1, 3, "DHL", "1", "3")
        Invoice(104, 1, 3, Nothing, "1", Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        If F IsNot Nothing Then Ui.Run(Sub()
                                           F.DsPackageList1.PacchiLista.RejectChanges()
                                           F.Dispose()
                                       End Sub)
        Enumerable.Reverse(Restore).ToList().ForEach(Sub(a) a())  ' last setting first: a key set twice gets its first value back
        Directory.Delete(Pictures, True)
    End Sub

#Region " Helpers "

    Private Sub Setting(key As String, value As String)
        Dim cfg As New Config.Config()
        Dim old As String = cfg.ReadCfg(key)
        cfg.WriteCfg(key, value)
        Restore.Add(Sub() cfg.WriteCfg(key, old))
    End Sub

    ' The company logo the page header draws, saved under its path as Windows reads it and, for the
    ' native image loader under Mono (which does not map "\"), also under the literal name.
    Private Shared Sub Logo(file As String)
        Using b As New Bitmap(120, 40)
            Directory.CreateDirectory(Path.GetDirectoryName(file.Replace("\", "/")))
            b.Save(file.Replace("\", "/"), Imaging.ImageFormat.Jpeg)
            b.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    Private Sub Invoice(numero As Integer, daysAgo As Integer, cliID As Integer, vettoreID As String, colli As String, peso As String)
        Db.Exec("INSERT INTO Fatture (CauPartiID, Numero, Data, CliID, VettoreID, Colli, Peso) VALUES (N'FAT', @p0, @p1, @p2, @p3, @p4, @p5)",
                numero, Date.Today.AddDays(-daysAgo), cliID, vettoreID, colli, peso)
    End Sub

    ' A saved package list row (a parcel) of an invoice (its ID), at the list time given.
    Private Sub Parcel(vettoreID As String, dataLista As Date, cliID As Integer, fatturaID As Integer, Optional volumeKg As Object = Nothing)
        Db.Exec("INSERT INTO PacchiLista (VettoreID, DataLista, CliID, FatturaID, Peso, VolumeKg, Evaso, Stampato) VALUES (@p0, @p1, @p2, @p3, N'1', @p4, 0, 0)",
                vettoreID, dataLista, cliID, fatturaID, volumeKg)
    End Sub

    Private Sub Open()
        F = CType(Ui.OpenEntryForm("PackageList.PackageListForm"), PackageListForm)
    End Sub

    Private Shared Function Messages() As String
        SyncLock Ui.Messages
            Dim s As String = String.Join(" | ", Ui.Messages)
            Ui.Messages.Clear()
            Return s
        End SyncLock
    End Function

    ' Builds the lists of all listed documents (the button under the document grid).
    Private Sub BuildAll()
        Ui.Run(Sub() F.butPackageList.PerformClick())
    End Sub

    ' Selects the entry of the list box that names the carrier, as a click on it.
    Private Sub SelectList(carrier As String)
        Ui.Run(Sub() F.ListBoxPackList.SelectedIndex = F.ListBoxPackList.Items.Cast(Of String)().ToList().FindIndex(Function(s) s.Contains(carrier)))
    End Sub

    ' The parcels the list grid shows: "CliID,FatturaID,Peso,VolumeKg" each.
    Private Function Shown() As String
        Return Ui.Run(Function() String.Join(" | ", F.PacchiListaBindingSource.Cast(Of DataRowView)().Select(
                          Function(r) String.Join(",", r("CliID"), r("FatturaID"), r("Peso"), r("VolumeKg")))))
    End Function

    Private Function Saved(Optional where As String = "1 = 1") As String
        Return String.Join(" | ", Db.Query("SELECT VettoreID, CliID, FatturaID, BollaID, Peso, VolumeKg, Evaso, Stampato FROM PacchiLista WHERE " & where & " ORDER BY ID").Rows.Cast(Of DataRow)().Select(
                           Function(r) String.Join(",", r.ItemArray)))
    End Function

    ' Types text into a cell of the list grid and leaves the cell, as the user would.
    Private Sub TypeCell(row As Integer, column As DataGridViewColumn, text As String)
        Ui.Run(Sub()
                   Dim g As DataGridView = F.DataGridVPackList
                   g.CurrentCell = g.Rows(row).Cells(column.Index)
                   g.BeginEdit(True)
                   g.EditingControl.Text = text
                   g.EndEdit()
               End Sub)
    End Sub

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

#Region " Jobs "

    ' Delivery notes of the period with their lists; an old note that a list of the period holds
    ' is fetched too; a customer's country missing in TabNazioni is reported.
    <Fact>
    Public Sub LoadsDeliveryNotesOfThePeriodWithTheirLists()
        Dim note As String = "INSERT INTO Bolle (Data, Numero, CliID, MagID, CauPartiID, VettoreID, Colli) VALUES (@p0, @p1, @p2, N'MAIN', N'PRETRASP', N'BRT', N'1')"
        Db.Exec(note, Date.Today.AddDays(-2), 7, 1)
        Db.Exec(note, Date.Today.AddDays(-1), 8, 4)
        Db.Exec(note, Date.Today.AddDays(-80), 3, 2)
        Db.Exec("INSERT INTO PacchiLista (VettoreID, DataLista, CliID, BollaID, Evaso, Stampato) VALUES (N'BRT', @p0, 2, 3, 0, 0)", Date.Today.AddHours(-5))
        Open()
        Assert.Equal(4, Ui.Run(Function() F.DataGridVFatture.Rows.Count))
        Ui.Run(Sub()
                   F.ToolStripButCancelEdit.PerformClick()
                   F.RadioBolle.Checked = True
                   F.butSelDataOk.PerformClick()
               End Sub)
        Assert.Equal("SpedNazID is nothing bollaID: 2", Messages())
        Assert.Equal({"3:1", "7:", "8:"}, Ui.Run(Function() F.BolleBindingSource.Cast(Of DataRowView)().Select(Function(r) r("Numero") & ":" & r("PackListID").ToString()).OrderBy(Function(s) s).ToArray()))
        Assert.Equal({Date.Today.AddHours(-5).ToString("g") & " Bartolini Trasporti Spa"}, Ui.Run(Function() F.ListBoxPackList.Items.Cast(Of String)().ToArray()))
    End Sub

    ' The documents filtered by carrier, then by destination country (the country in brackets
    ' of the shipping place, else the customer's); carrier "-" shows all again.
    <Fact>
    Public Sub FiltersDocumentsByCarrierAndCountry()
        Open()
        Dim numbers = Function() Ui.Run(Function() String.Join(",", F.FattureBindingSource.Cast(Of DataRowView)().Select(Function(r) CInt(r("Numero"))).OrderBy(Function(n) n)))
        Ui.Run(Sub() F.ComboVettoreDoc.SelectedValue = "BRT")
        Assert.Equal("101,102", numbers())
        Ui.Run(Sub() F.ComboSpedNazione.SelectedItem = "DE")
        Assert.Equal("102", numbers())
        Ui.Run(Sub() F.ComboVettoreDoc.SelectedValue = "-")
        Assert.Equal("101,102,103,104", numbers())
    End Sub

    ' Parcels for the marked documents only (context menu): one row per package, the weight on
    ' the first; a document without carrier gets none; marking them again builds nothing.
    <Fact>
    Public Sub CreatesParcelsForTheMarkedDocuments()
        Open()
        Ui.Run(Sub()
                   For Each r As DataGridViewRow In F.DataGridVFatture.Rows
                       r.Selected = {101, 104}.Contains(CInt(CType(r.DataBoundItem, DataRowView)("Numero")))
                   Next
                   F.PackageListToolStripMenuItem.PerformClick()
               End Sub)
        Assert.Equal("1,1,12, | 1,1,,", Shown())
        Assert.Equal(1, Ui.Run(Function() F.TabControl1.SelectedIndex))
        Assert.Single(Ui.Run(Function() F.ListBoxPackList.Items.Cast(Of String)().Where(Function(s) s.EndsWith("Bartolini Trasporti Spa -> (neu)")).ToArray()))
        Ui.Run(Sub() F.PackageListToolStripMenuItem.PerformClick())
        Assert.Equal("Es konnten keine neue Paketlisteneinträge erstellt werden.", Messages())
        Assert.Equal(2, Ui.Run(Function() F.DsPackageList1.PacchiLista.Count))
    End Sub

    ' A list chosen in the list box shows its carrier, date and parcels.
    <Fact>
    Public Sub BrowsesAListByCarrierAndDate()
        Dim t As Date = Date.Today.AddHours(-3)
        Parcel("BRT", t, 1, 1)
        Parcel("BRT", t, 2, 2)
        Parcel("DHL", t, 3, 3)
        Open()
        SelectList("DHL Express")
        Assert.Equal("DHL", Ui.Run(Function() F.ComboVettorePackList.SelectedValue))
        Assert.Equal(t, Ui.Run(Function() CDate(F.ComboDataPackList.SelectedValue)))
        Assert.Equal("3,3,1,", Shown())
        SelectList("Bartolini")
        Assert.Equal("1,1,1, | 2,2,1,", Shown())
    End Sub

    ' A new list chosen in the list box shows its own carrier, also where another carrier's
    ' name starts as its own does (TNT and TNS Logistik).
    <Fact>
    Public Sub NewListsShowTheirOwnCarrier()
        Db.Exec("INSERT INTO TabVettori (ID, RagioneSoc, Nazione) VALUES (N'TNS', N'TNS Logistik', N'ITALIA')")
        Db.Exec("INSERT INTO TabVettori (ID, RagioneSoc, Nazione) VALUES (N'TNT', N'TNT', N'ITALIA')")
        Invoice(105, 1, 4, "TNS", "1", "2")
        Invoice(106, 1, 1, "TNT", "1", "5")
        Open()
        BuildAll()
        SelectList("TNT -> (neu)")
        Assert.Equal("TNT", Ui.Run(Function() F.ComboVettorePackList.SelectedValue))
        Assert.Equal("1,6,5,", Shown())
        SelectList("TNS Logistik -> (neu)")
        Assert.Equal("TNS", Ui.Run(Function() F.ComboVettorePackList.SelectedValue))
        Assert.Equal("4,5,2,", Shown())
    End Sub

    ' Dimensions typed into the grid give the volume weight; a volume weight typed that is no
    ' number is reported and emptied; a parcel added by hand takes the list's carrier and date and the
    ' customer of the invoice chosen.
    <Fact>
    Public Sub EditsParcelsInTheGridAndAddsOne()
        Open()
        BuildAll()
        SelectList("Bartolini")
        TypeCell(0, F.LunghezzaDataGridViewTextBoxColumn, "60")
        TypeCell(0, F.LarghezzaDataGridViewTextBoxColumn, "40")
        TypeCell(0, F.AltezzaDataGridViewTextBoxColumn, "50")
        Assert.Equal("1,1,12,20 | 1,1,, | 2,2,4,", Shown())
        TypeCell(0, F.VolumeKgDataGridViewTextBoxColumn, "abc")
        Assert.Contains("abc", Messages())
        Assert.Equal("1,1,12, | 1,1,, | 2,2,4,", Shown())
        Ui.Run(Sub()
                   F.DataGridVPackList.CancelEdit()
                   F.butPackListEnableAdding.PerformClick()
               End Sub)
        ' A parcel added by hand: invoice 102 picked by its number in the new row's "Rech.Nr." combo.
        Ui.Run(Sub()
                   Dim g As DataGridView = F.DataGridVPackList
                   g.CurrentCell = g.Rows(g.NewRowIndex).Cells(F.FatturaIDPackListTextBoxColumn.Index)
                   g.BeginEdit(True)
                   Dim cb As ComboBox = CType(g.EditingControl, ComboBox)
                   cb.SelectedIndex = cb.FindStringExact("102")
                   g.NotifyCurrentCellDirty(True)
                   g.EndEdit()
                   g.CurrentCell = g.Rows(0).Cells(F.FatturaIDPackListTextBoxColumn.Index)
               End Sub)
        Assert.Equal("1,1,12, | 1,1,, | 2,2,4, | 2,2,,", Shown())
        ' The combo columns show the customer's name and the invoice number, not their IDs.
        Assert.Equal("Huber GmbH 102", Ui.Run(Function() F.DataGridVPackList.Rows(3).Cells(F.CliIDDataGridViewTextBoxColumn1.Index).FormattedValue & " " &
                                                        F.DataGridVPackList.Rows(3).Cells(F.FatturaIDPackListTextBoxColumn.Index).FormattedValue))
        Assert.Equal("BRT", Ui.Run(Function() F.DsPackageList1.PacchiLista.Rows(4)("VettoreID")))
        Assert.True(Ui.Run(Function() F.ToolStripButSalva.Enabled))
    End Sub

    ' The new line entered and left untouched again and again adds nothing; then two parcels
    ' added by hand one after the other in it (invoice picked, then its weight typed), each kept and
    ' saved once, none more.
    <Fact>
    Public Sub AddsTwoParcelsByHandThroughTheNewLine()
        Open()
        BuildAll()
        SelectList("Bartolini")
        Ui.Run(Sub() F.butPackListEnableAdding.PerformClick())
        For i As Integer = 0 To 2
            Ui.Run(Sub()
                       Dim g As DataGridView = F.DataGridVPackList
                       g.CurrentCell = g.Rows(g.NewRowIndex).Cells(F.FatturaIDPackListTextBoxColumn.Index)
                       Application.DoEvents()
                       g.CurrentCell = g.Rows(i).Cells(F.FatturaIDPackListTextBoxColumn.Index)
                       Application.DoEvents()
                   End Sub)
        Next
        Assert.Equal("1,1,12, | 1,1,, | 2,2,4,", Shown())
        Assert.Equal("", Messages())
        For Each nr As String In {"102", "101"}
            Ui.Run(Sub()
                       Dim g As DataGridView = F.DataGridVPackList
                       g.CurrentCell = g.Rows(g.NewRowIndex).Cells(F.FatturaIDPackListTextBoxColumn.Index)
                       g.BeginEdit(True)
                       Dim cb As ComboBox = CType(g.EditingControl, ComboBox)
                       cb.SelectedIndex = cb.FindStringExact(nr)
                       g.NotifyCurrentCellDirty(True)
                       g.EndEdit()
                   End Sub)
            TypeCell(Ui.Run(Function() F.DataGridVPackList.CurrentCell.RowIndex), F.PesoDataGridViewTextBoxColumn1, "7")
        Next
        Assert.Equal("1,1,12, | 1,1,, | 2,2,4, | 2,2,7, | 1,1,7,", Shown())
        Assert.Equal(6, Ui.Run(Function() F.DataGridVPackList.Rows.Count))  ' five parcels and the new line
        Assert.Equal("", Messages())
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.ToolStripButSalva.PerformClick())
        Assert.Equal("BRT,1,1,,12,,False,False | BRT,1,1,,,,False,False | BRT,2,2,,4,,False,False | DHL,3,3,,3,,False,False | BRT,2,2,,7,,False,False | BRT,1,1,,7,,False,False", Saved())
    End Sub

    ' The pick-up date set on every parcel of the chosen list (marked collected), then cleared.
    <Fact>
    Public Sub SetsAndClearsThePickUpDateOfTheList()
        Open()
        BuildAll()
        SelectList("Bartolini")
        Dim pickUp As New Date(2026, 3, 2, 9, 30, 0)
        Dim state = Function() Ui.Run(Function() String.Join(" | ", F.DsPackageList1.PacchiLista.Rows.Cast(Of DataRow)().Select(Function(r) r("VettoreID") & "," & r("DataRitiro").ToString() & "," & r("Evaso").ToString())))
        Ui.Run(Sub()
                   F.DateTimeDataRitiro.Value = pickUp
                   F.butSetDataRitiro.PerformClick()
               End Sub)
        Dim p As String = pickUp.ToString()
        Assert.Equal($"BRT,{p},True | BRT,{p},True | BRT,{p},True | DHL,,False", state())
        Ui.Run(Sub() F.butCancellaDataRitiro.PerformClick())
        Assert.Equal("BRT,,False | BRT,,False | BRT,,False | DHL,,False", state())
    End Sub

    ' The new lists of two carriers saved (after the warning that both go) and read back by a
    ' new window with their parcels and volume weights.
    <Fact>
    Public Sub SavesListsAndReadsThemBackWithTheirParcels()
        Open()
        BuildAll()
        SelectList("Bartolini")
        Ui.Run(Sub()
                   Dim r As DataRowView = CType(F.PacchiListaBindingSource(0), DataRowView)
                   r("Lunghezza") = 30 : r("Larghezza") = 20 : r("Altezza") = 10
               End Sub)
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.ToolStripButSalva.PerformClick())
        Assert.Equal("Achtung: hiermit werden alle neue Paketlisten gespeichert." & vbCrLf & "(BRT, DHL)" & vbCrLf & "Wollen Sie noch Änderungen an den Paketlisten anderer Frächter vornehmen? | Paketlisten wurden erfolgreich gespeichert", Messages())
        Assert.Equal("BRT,1,1,,12,1,False,False | BRT,1,1,,,,False,False | BRT,2,2,,4,,False,False | DHL,3,3,,3,,False,False", Saved())
        Ui.Run(Sub() F.Dispose())
        Open()
        Assert.Equal(2, Ui.Run(Function() F.ListBoxPackList.Items.Cast(Of String)().Count(Function(s) Not s.Contains("(neu)"))))
        SelectList("Bartolini")
        Assert.Equal("1,1,12,1 | 1,1,, | 2,2,4,", Shown())
    End Sub

    ' A save the user stops (he still wants to edit) writes nothing; undo drops the new lists.
    <Fact>
    Public Sub UndoDropsUnsavedListsAndAStoppedSaveLeavesNoRow()
        Open()
        BuildAll()
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.ToolStripButSalva.PerformClick())
        Assert.StartsWith("Achtung", Messages())
        Assert.Equal("", Saved())
        Ui.Run(Sub() F.ToolStripButUndo.PerformClick())
        Assert.Equal(0, Ui.Run(Function() F.DsPackageList1.PacchiLista.Rows.Count))
        Ui.Run(Sub() F.ToolStripButSalva.PerformClick())
        Assert.Equal("", Saved())
    End Sub

    ' Deleting the chosen list asks first (No keeps it); Yes removes it from the list box and
    ' the save deletes its parcels, the other list stays.
    <Fact>
    Public Sub DeletesTheChosenList()
        Dim t As Date = Date.Today.AddHours(-3)
        Parcel("BRT", t, 1, 1)
        Parcel("DHL", t, 3, 3)
        Parcel("DHL", t, 3, 3)
        Open()
        SelectList("DHL")
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.ToolStripButCancella.PerformClick())
        Assert.Equal(2, Ui.Run(Function() F.PacchiListaBindingSource.Count))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.ToolStripButCancella.PerformClick())
        Assert.StartsWith("Wollen Sie wirklich die Paketliste von DHL Express vom ", Messages())
        Assert.Equal({t.ToString("g") & " Bartolini Trasporti Spa"}, Ui.Run(Function() F.ListBoxPackList.Items.Cast(Of String)().ToArray()))
        Ui.Run(Sub() F.ToolStripButSalva.PerformClick())
        Assert.Equal("BRT,1,1,,1,,False,False", Saved())
    End Sub

    ' Leaving the edit with unsaved lists asks (No keeps them); Yes clears the data and opens
    ' the selection for a new period.
    <Fact>
    Public Sub LeavesEditingForANewSelection()
        Open()
        BuildAll()
        Ui.Run(Sub() F.TabControl1.SelectedIndex = 0)
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.ToolStripButCancelEdit.PerformClick())
        Assert.Equal(4, Ui.Run(Function() F.DsPackageList1.PacchiLista.Count))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.ToolStripButCancelEdit.PerformClick())
        Assert.Equal("Änderungen in den Paketlisten gehen verloren, fortfahren? | Änderungen in den Paketlisten gehen verloren, fortfahren?", Messages())
        Assert.Equal({0, 0}, Ui.Run(Function() {F.DsPackageList1.PacchiLista.Count, F.DsPackageList1.Fatture.Count}))
        Assert.True(Ui.Run(Function() F.GroupSelData.Enabled))
        Ui.Run(Sub()
                   F.DateTimeDa.Value = Date.Today.AddDays(-2).AddHours(-1)
                   F.butSelDataOk.PerformClick()
               End Sub)
        Assert.Equal(3, Ui.Run(Function() F.DsPackageList1.Fatture.Count))
    End Sub

    ' The preview shows the chosen list on a landscape page.
    <Fact>
    Public Sub PreviewsTheListLandscape()
        Parcel("BRT", Date.Today.AddHours(-3), 1, 1, 20)
        Open()
        SelectList("Bartolini")
        Dim pages As Integer = -1, landscape As Boolean
        Ui.OnDialog = Sub(d)
                          Dim ppc As PrintPreviewControl = CType(d, PrintPreviewDialog).PrintPreviewControl
                          Dim infos = CType(GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ppc), Array)
                          If infos Is Nothing Then Return
                          pages = infos.Length
                          landscape = ppc.Document.DefaultPageSettings.Landscape
                          d.Close()
                      End Sub
        Ui.Run(Sub() F.ToolStripButPreview.PerformClick())
        Assert.Equal(1, pages)
        Assert.True(landscape)
        ' With the company logo where the header looks for it, no message box opens inside the preview.
        Assert.Equal("", Messages())
    End Sub

    ' The chosen list printed on the printer of the print dialog (PDFCreator): its rows are on
    ' the page, and its parcels are marked printed.
    <Fact>
    Public Sub PrintsTheListAndMarksItPrinted()
        Parcel("BRT", Date.Today.AddHours(-3), 1, 1, 20)
        Parcel("BRT", Date.Today.AddHours(-3), 2, 2)
        Open()
        SelectList("Bartolini")
        Ui.OnDialog = Sub(d) If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick() Else d.DialogResult = DialogResult.OK
        Dim since As Date = Date.Now
        Ui.Run(Sub() F.ToolStripButStampa.PerformClick())
        Dim text As String = PdfText(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"), since, "LISTA PACCHI Bartolini")
        Assert.Matches("1 +Rossi Srl +Boutique +Via Roma 1 +20100 Milano +IT +02 123 +1[.,]00 +20[.,]00", text)
        Assert.Matches("2 +Huber Lager +Industriestr\. 7 +80331 Muenchen +DE +1[.,]00", text)
        Assert.Contains("pagina 1", text)
        Assert.Equal("True,True", Ui.Run(Function() String.Join(",", F.DsPackageList1.PacchiLista.Rows.Cast(Of DataRow)().Select(Function(r) r("Stampato")))))
    End Sub

    ' The chosen list as a PDF: printed on PDFCreator, the job converted to a file named by the
    ' carrier and the list's date in the PDF folder of the settings.
    <Fact>
    Public Sub WritesThePdfNamedByCarrierAndDate()
        Dim t As New Date(Date.Today.Year, Date.Today.Month, Date.Today.Day, 8, 5, 0)
        Parcel("DHL", t, 3, 3)
        Dim root As String = Path.Combine(Path.GetTempPath(), "PackListPdf" & Date.Now.Ticks)
        Assert.True(New Config.Control(Db.ConnectionString).CtlUpdate("StrPdfRootDirectory", root))
        Open()
        SelectList("DHL")
        Dim since As Date = Date.Now
        Ui.Run(Sub() F.ToolStripButPDF.PerformClick())
        Dim name As String = "DHL Express_" & t.ToString("yyyy-MM-dd_HH-mm") & ".pdf"
        Assert.Equal(name & " in " & root & "\PDF_Paketlisten gespeichert!", Messages())
        Assert.Matches("PAKETLISTE DHL Express(.|\n)*1 +Bianchi Snc +Torino +IT +1[.,]00", PdfText(Path.Combine(root, "PDF_Paketlisten"), since, "DHL"))
        Directory.Delete(root, True)
    End Sub

    ' The module settings saved (after the question: the window closes) and read back.
    <Fact>
    Public Sub SavesTheModuleSettings()
        Setting("PackListPeriodoElab", "30")
        Open()
        Ui.Run(Sub()
                   F.TabControl1.SelectedIndex = 2
                   F.txbPeriodoElab.Text = "45"
                   F.RadioDefDocBolle.Checked = True
               End Sub)
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.butSalvaImpost.PerformClick())
        Assert.EndsWith("Einstellungen wurden erfolgreich gespeichert.", Messages())
        Assert.True(Ui.Run(Function() F.IsDisposed))
        Dim cfg As New Config.Config()
        Assert.Equal({"45", "1", "0"}, {cfg.ReadCfg("PackListPeriodoElab"), cfg.ReadCfg("PackListDefDocBolle"), cfg.ReadCfg("PackListDefDocFatture")})
        Open()
        Assert.Equal({True, False}, Ui.Run(Function() {F.RadioBolle.Checked, F.RadioFatture.Checked}))
    End Sub

    ' Closing with unsaved lists asks (No keeps the window open, Yes closes it).
    <Fact>
    Public Sub AsksBeforeClosingWithUnsavedChanges()
        Open()
        BuildAll()
        Ui.Answers.Enqueue(DialogResult.No)
        Ui.Run(Sub() F.Close())
        Assert.False(Ui.Run(Function() F.IsDisposed))
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() F.Close())
        Assert.Equal("Änderungen in den Paketlisten gehen verloren, fortfahren? | Änderungen in den Paketlisten gehen verloren, fortfahren?", Messages())
        Assert.True(Ui.Run(Function() F.IsDisposed))
    End Sub

#End Region

#Region " Rules "

    ' The volume weight is L x W x H / 6000, worked out only once all three are set, and again on each change.
    <Fact>
    Public Sub VolumeWeightNeedsAllThreeDimensions()
        Open()
        BuildAll()
        SelectList("DHL")
        Dim r As DataRowView = Ui.Run(Function() CType(F.PacchiListaBindingSource(0), DataRowView))
        Ui.Run(Sub()
                   r("Lunghezza") = 60
                   r("Larghezza") = 40
               End Sub)
        Assert.Equal(DBNull.Value, r("VolumeKg"))
        Ui.Run(Sub() r("Altezza") = 50)
        Assert.Equal(20.0F, r("VolumeKg"))
        Ui.Run(Sub() r("Lunghezza") = 30)
        Assert.Equal(10.0F, r("VolumeKg"))
    End Sub

    ' One parcel row per package (Colli), the weight on the first only; Colli that is no number gives one.
    <Fact>
    Public Sub OneParcelRowPerPackageWeightOnTheFirst()
        Db.Exec("UPDATE Fatture SET Colli = N'3', Peso = N'9' WHERE Numero = 103")
        Db.Exec("UPDATE Fatture SET Colli = N'zwei' WHERE Numero = 102")
        Open()
        BuildAll()
        Assert.Equal({"BRT,1,12", "BRT,1,", "BRT,2,4", "DHL,3,9", "DHL,3,", "DHL,3,"},
                     Ui.Run(Function() F.DsPackageList1.PacchiLista.Rows.Cast(Of DataRow)().Select(Function(r) r("VettoreID") & "," & r("FatturaID") & "," & r("Peso").ToString()).ToArray()))
    End Sub

    ' A document already in a saved list gets no new parcels, nor does one without carrier: only
    ' the others are listed.
    <Fact>
    Public Sub DocumentsAlreadyInAListAreSkipped()
        Parcel("DHL", Date.Today.AddHours(-3), 3, 3)
        Open()
        BuildAll()
        Assert.Equal({"DHL,3", "BRT,1", "BRT,1", "BRT,2"},
                     Ui.Run(Function() F.DsPackageList1.PacchiLista.Rows.Cast(Of DataRow)().Select(Function(r) r("VettoreID") & "," & r("FatturaID")).ToArray()))
        Assert.Equal(2, Ui.Run(Function() F.ListBoxPackList.Items.Count))
    End Sub

    ' Two lists of one carrier on one day are told apart by their time (the list filter by minute).
    <Fact>
    Public Sub ListsOfOneCarrierAreToldApartByTheirTime()
        Parcel("BRT", Date.Today.AddHours(10).AddMinutes(15), 1, 1)
        Parcel("BRT", Date.Today.AddHours(11).AddMinutes(30), 2, 2)
        Parcel("BRT", Date.Today.AddHours(11).AddMinutes(30), 2, 2)
        Open()
        Assert.Equal(2, Ui.Run(Function() F.ListBoxPackList.Items.Count))
        Ui.Run(Sub() F.ListBoxPackList.SelectedIndex = F.ListBoxPackList.FindString(Date.Today.AddHours(10).AddMinutes(15).ToString("g")))
        Assert.Equal("1,1,1,", Shown())
        Ui.Run(Sub() F.ListBoxPackList.SelectedIndex = F.ListBoxPackList.FindString(Date.Today.AddHours(11).AddMinutes(30).ToString("g")))
        Assert.Equal("2,2,1, | 2,2,1,", Shown())
    End Sub

#End Region

End Class
