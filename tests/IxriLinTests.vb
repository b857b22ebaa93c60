' 001_IxriLin, the supplier article and price import: each import job from the start, on the files of
' tests/data/IxriLin, with the dialogs answered as a user would.
Imports System.IO
Imports System.Reflection
Imports IxriLin

Public Class IxriLinTests

    Private ReadOnly Db As New TestDb(NameOf(IxriLinTests))
    Private Shared ReadOnly Data As String = DataDir()
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function DataDir() As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(d.FullName, "Enterprise.sln"))
            d = d.Parent
        End While
        Return Path.Combine(d.FullName, "tests", "data", "IxriLin")
    End Function

    ''' <summary>Suppliers, price lists, a colour, a group and a size, as the master data holds them.</summary>
    Private Sub Seed()
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "HWA")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, NULL, 0)", "Ohne Kürzel")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, IxsatraID) VALUES (@p0, 1, @p1)", "BASE", "1")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, IxsatraID) VALUES (@p0, 1, @p1)", "VEND", "2")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo) VALUES (@p0, 0)", "CALC")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu) VALUES (@p0, @p1, @p2)", "1", "Naturale", "Natur")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu) VALUES (@p0, @p1, @p2)", "FIG", "Figure", "Krippenfiguren")
        Db.Exec("INSERT INTO TabMisure (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p1, @p2)", "10", "10 cm", "4""")
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Ui.Answers.Clear()
    End Sub

    Private Shared Function Open() As BvImportForm
        Return CType(Ui.OpenEntryForm("IxriLin.BvImportForm"), BvImportForm)
    End Function

    Private Shared Sub Close(f As BvImportForm)
        Ui.OnDialog = Nothing
        Ui.Answers.Clear()
        Ui.Answers.Enqueue(DialogResult.Yes)
        Ui.Run(Sub() f.Close())
        Ui.Answers.Clear()
    End Sub

    ''' <summary>Clicks a toolbar button of the import window (by its index, as the window dispatches it).</summary>
    Private Shared Sub Tool(f As BvImportForm, index As Integer)
        Ui.Run(Sub() GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(f.ToolBar1, {New ToolBarButtonClickEventArgs(f.ToolBar1.Buttons(index))}))
    End Sub

    ''' <summary>
    ''' Answers the modal windows: a file dialog gets the file typed in and "Open" clicked, any other
    ''' window is handed to the action (or closed). Each runs once, after the window is up.
    ''' </summary>
    Private Shared Sub Answer(file As String, Optional onForm As Action(Of Form) = Nothing)
        Dim seen As New HashSet(Of Form)
        Ui.OnDialog = Sub(d)
                          If Not seen.Add(d) Then Return
                          d.BeginInvoke(New MethodInvoker(
                              Sub()
                                  If d.GetType().Name = "DialogForm" Then
                                      Dim dlg As Object = d.GetType().GetField("owner", Flags).GetValue(d)
                                      CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(dlg), ComboBox).Text = file
                                      GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Flags).Invoke(dlg, {Nothing, EventArgs.Empty})
                                  ElseIf onForm IsNot Nothing Then
                                      onForm(d)
                                  Else
                                      d.Close()
                                  End If
                              End Sub))
                      End Sub
    End Sub

    Private Shared Function Msgs() As String()
        SyncLock Ui.Messages
            Return Ui.Messages.ToArray()
        End SyncLock
    End Function

    ''' <summary>In the mapping dialog: creates the missing sizes, colours and groups, selects all and saves.</summary>
    Private Shared Sub MapAndSave(d As Form)
        Dim a As AnteprimaImport = CType(d, AnteprimaImport)
        For i As Integer = 1 To 3
            Ui.Answers.Enqueue(DialogResult.Yes)
        Next
        a.butAddNuoveMisure.PerformClick()
        a.butAddNuoviColori.PerformClick()
        a.butAddNuoviGruppi.PerformClick()
        a.CheckSelectAllColoriAttrib.Checked = True
        a.CheckSelectAllGruppiAttrib.Checked = True
        a.butAttribuzioniSalva.PerformClick()
    End Sub

    <Fact>
    Public Sub ImportWindowOpensWithItsLists()
        Seed()
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu) VALUES (@p0, @p1, @p2)", "KRIPPE", "Presepi", "Krippen")
        Dim f As BvImportForm = Open()
        Try
            Assert.Equal({"Eigenwerk", "Holzwerk Alpin"}, Ui.Run(Function() f.ComboFornitore.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("RagioneSoc"))).ToArray()))
            Assert.Equal({"BASE", "VEND"}, Ui.Run(Function() f.ComboListino.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray()))
            Assert.Equal(1, Ui.Run(Function() CType(f.DataGridComboBoxColumn1.ColumnComboBox, ComboBox).Items.Count))
            Assert.Equal(2, Ui.Run(Function() CType(f.DataGridComboBoxColumn2.ColumnComboBox, ComboBox).Items.Count))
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
            Answer(Path.Combine(Data, "preise.xml"), AddressOf MapAndSave)
            Tool(f, 0)
            ' The group name's "/" is dropped; the models are listed with their group; the supplier is found by its abbreviation.
            Assert.Contains("[Krippen/Ställe] -> [KrippenStälle]", String.Join("|", Msgs()))
            Assert.Equal({"K100 Krippe  --> KrippenStälle", "K200 Hirte  --> Figuren"}, Ui.Run(Function() f.ListViewImport.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()))
            Assert.Equal("Holzwerk Alpin", Ui.Run(Function() f.ComboFornitore.Text))
            ' The mappings, the new size, colour and group are saved.
            Assert.Equal("1,2", String.Join(",", Db.Query("SELECT ColID FROM ImportColori WHERE ForID = 1 ORDER BY ColID").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0)))))
            Assert.Equal(1, Db.Query("SELECT * FROM TabArtGruppi WHERE ID = @p0 AND GrupIta = @p1", "KrippenStälle", "Presepi").Rows.Count)
            Assert.Equal(1, Db.Query("SELECT * FROM TabMisure WHERE ID = '20' AND DescEng = '8""'").Rows.Count)

            ' Choose all models and the price list, build the rows, then save them.
            Ui.Run(Sub()
                       f.CheckSelArtAll.Checked = True
                       f.ComboListino.SelectedValue = "BASE"
                   End Sub)
            Assert.True(Ui.Run(Function() f.butSelectOK.Enabled))
            Ui.Run(Sub() f.butSelectOK.PerformClick())
            Assert.Equal({"2 importierte, geänderte Modelle", "4 importierte, geänderte Artikel", "8 importierte, geänderte  Preise"},
                         Ui.Run(Function() {f.DataGridMod.CaptionText, f.DataGridArt.CaptionText, f.DataGridPrezzi.CaptionText}))
            Ui.Run(Sub() f.butSave.PerformClick())
            Assert.Equal("1-K100 Krippe 200 articolo for KrippenStälle|1-K200 Hirte 200 articolo for FIG",
                         String.Join("|", Db.Query("SELECT ID, DescDeu, Tipo, Gruppo FROM Modelli ORDER BY ID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray))))
            Assert.Equal("10 1 12.5|10 2 15|20 1 22", String.Join("|", Db.Query("SELECT MisID, ColID, Prezzo FROM Prezzi WHERE TabID = 'BASE' AND ModID = '1-K100' ORDER BY MisID, ColID").Rows.Cast(Of DataRow)().Select(Function(r) String.Format(Globalization.CultureInfo.InvariantCulture, "{0} {1} {2:0.##}", r(0), r(1), r(2)))))
            Assert.Equal(4, Db.Query("SELECT * FROM ArtMagaz WHERE MagID = 'MAIN'").Rows.Count)
            Assert.Equal(4, Db.Query("SELECT * FROM ArtGruppi").Rows.Count)
            Assert.Equal(Date.Now.Year.ToString(), CStr(Db.Query("SELECT CodControl FROM ArtDetail WHERE ModID = '1-K200'").Rows(0)(0)).Substring(20, 4))
            Assert.False(IsDBNull(Db.Query("SELECT FotoIco FROM ArtImage WHERE ModID = '1-K100' AND ColID = '1'").Rows(0)(0)))
        Finally
            Close(f)
        End Try
    End Sub

End Class
