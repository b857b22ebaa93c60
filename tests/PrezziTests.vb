' 008_Prezzi, price sheets and price lists: the price window opens from the start with its lists
' filled from the database, shows the price table of a model, and opens the layout, composition and
' personalised-print windows.
Public Class PrezziTests

    Private ReadOnly Db As New TestDb(NameOf(PrezziTests))

    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Jpeg() As Byte()
        Using bmp As New System.Drawing.Bitmap(40, 30), ms As New IO.MemoryStream()
            System.Drawing.Graphics.FromImage(bmp).Clear(System.Drawing.Color.SaddleBrown)
            bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            Return ms.ToArray()
        End Using
    End Function

    Private Sub Seed()
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "HWA")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo, Valuta, Decimali) VALUES (@p0, 1, @p1, 2)", "BASE", "EUR")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p3)", "NAT", "Naturale", "Natur", "Natural")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu, DescEng) VALUES (@p0, @p1, @p2, @p3)", "COL", "Colorato", "Coloriert", "Coloured")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, GrupEng, GrupEsp, GrupFra, ProdDeu, VisListini) VALUES (@p0, @p1, @p2, @p3, @p3, @p3, @p4, 1)",
                "KRIPPE", "Presepi", "Krippen", "Cribs", "Holz")
        Db.Exec("INSERT INTO Modelli (ID, Gruppo, DescIta, DescDeu, DescEng, ForID) VALUES (@p0, @p1, @p2, @p3, @p4, 1)", "K100", "KRIPPE", "Presepe", "Krippe", "Crib")
        For Each a As Object() In {New Object() {"10", "NAT", 12.5D}, New Object() {"10", "COL", 15D}, New Object() {"20", "NAT", 22D}}
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", "K100", a(0), a(1), a(0) & " cm", "0F01030F")
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo, PrezzoA1, PrezzoA2, PrezzoElab) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p4, @p4)", "BASE", "K100", a(0), a(1), a(2))
        Next
        ' Pictures of the model and of its coloured version (the window shows the one of the colour "col…").
        Db.Exec("UPDATE Modelli SET FotoIco = @p0 WHERE ID = @p1", Jpeg(), "K100")
        Db.Exec("INSERT INTO ArtImage (ModID, ColID, FotoIco, FotoLow) VALUES (@p0, @p1, @p2, @p2)", "K100", "COL", Jpeg())
        Db.Exec("INSERT INTO Listini (ID, Font, Margini) VALUES (@p0, @p1, @p2)", "STANDARD", "Verdana;8;Regular", "8;8;8;8")
        Db.Exec("INSERT INTO ListiniDetail (ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom) VALUES (@p0, 1, @p1, @p2, @p2, @p2, 100)", "STANDARD", "KRIPPE", "-")
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    <Fact>
    Public Sub PriceWindowOpensWithItsListsAndShowsPrices()
        Seed()
        Dim f As Form = Ui.OpenEntryForm("Prezzi.PrezziForm")
        Try
            Assert.Equal({"BASE"}, Ui.Run(Function() Find(Of CheckedListBox)(f, "ChkListListePrezzi").Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()))
            Assert.Contains("Holzwerk Alpin", Ui.Run(Function() Find(Of ComboBox)(f, "ComboFornitore").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("RagioneSoc"))).ToArray()))
            Assert.Contains("Krippen", Ui.Run(Function() Find(Of ComboBox)(f, "ComboGruppo").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("GrupDeu"))).ToArray()))
            Assert.Equal({"Coloriert", "Natur"}, Ui.Run(Function() Find(Of ComboBox)(f, "ComboDefImaColor").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("DescDeu"))).ToArray()))

            ' Choosing the group lists its model and sizes; choosing the model shows its prices by size and colour.
            Ui.Run(Sub() Find(Of ComboBox)(f, "ComboGruppo").SelectedValue = "KRIPPE")
            Assert.Equal({"-", "10", "20"}, Ui.Run(Function() Find(Of ComboBox)(f, "ComboMisura").Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()))
            Ui.Run(Sub() Find(Of Button)(f, "butSelGrupOK").PerformClick())
            Dim grid As DataGrid = Find(Of DataGrid)(f, "DataGridViewPrez")
            Dim prezzi As DataTable = Ui.Run(Function() CType(grid.DataSource, DataTable))
            Assert.Equal({"Coloriert", "Natur"}, prezzi.Columns.Cast(Of DataColumn)().Skip(5).Select(Function(c) c.Caption).ToArray())
            Assert.Equal(12.5D, CDec(prezzi.Rows(0)("NAT")))
            Assert.Equal(15D, CDec(prezzi.Rows(0)("COL")))
            Assert.Equal(22D, CDec(prezzi.Rows(1)("NAT")))
            Assert.Equal("K100 - Krippe", Ui.Run(Function() grid.CaptionText))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub LayoutCompositionAndPersonalisedPrintOpen()
        Seed()
        Dim cfg As New Config.Config()
        cfg.WriteCfg("ListiniOwnerActive", "1")
        Dim opened As New List(Of String)
        ' Each modal window records its title and the first layout of its list, then is cancelled.
        Ui.OnDialog = Sub(d)
                          Try
                              Dim lista As Object = d.Controls.Find(If(TypeOf d Is Prezzi.Listini, "ListBoxListini", "ComboListini"), True)(0)
                              opened.Add(d.Text & ": " & CStr(CType(lista.Items(0), DataRowView)("ID")))
                          Finally
                              d.DialogResult = DialogResult.Cancel
                          End Try
                      End Sub
        Dim f As Prezzi.PrezziForm = CType(Ui.OpenEntryForm("Prezzi.PrezziForm"), Prezzi.PrezziForm)
        Try
            Ui.Run(Sub() f.MenuListini.PerformClick())
            Ui.Run(Sub() f.MenuListiniDetail.PerformClick())
            Assert.Equal({"Preislistenlayout: STANDARD", "Preislisten Zusammensetzung: STANDARD"}, opened.ToArray())

            Assert.True(Ui.Run(Function() f.MenuStampaListini.Visible))
            Ui.Run(Sub() f.MenuStampaListini.PerformClick())
            Dim stampa As Form = Nothing
            Assert.True(Ui.WaitFor(Function()
                                       stampa = Application.OpenForms.OfType(Of Prezzi.StampaListini)().FirstOrDefault()
                                       Return stampa IsNot Nothing AndAlso stampa.Visible
                                   End Function))
            Assert.Equal("STANDARD", Ui.Run(Function() Find(Of ComboBox)(stampa, "ComboListino").Text))
            Ui.Run(Sub() stampa.Close())
            Assert.Empty(Ui.Messages)
        Finally
            Ui.OnDialog = Nothing
            cfg.WriteCfg("ListiniOwnerActive", "0")
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

End Class
