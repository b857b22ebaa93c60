' 004_Fatture, the invoices: the invoice window opens from the start with its lists filled, lists the
' invoices and opens its print window from its menu; the window of the automatic invoicing opens
' with its billing plans.
Public Class FattureTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(FattureTests))

    Public Sub New()
        Db.Exec("INSERT INTO TabPagamenti (ID, DescIta, DescDeu) VALUES (@p0, @p1, @p2)", "BON30", "Bonifico 30 gg", "Überweisung 30 Tage")
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Piva, Indirizzo, Cap, Localita, Nazione, Lingua, Telefono, Status) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 0)",
                "Holzwerk Alpin", "IT01234567890", "Via Roma 1", "39100", "Bozen", "ITALIA", "Deu", "0471 123")
        Db.Exec("INSERT INTO Fatture (CauPartiID, Numero, Data, CliID, Imponibile1, Imponibile2, Imponibile3, Iva1, Iva2, Iva3, IvaID1, PagamentoID, BancaID, RicevutaID, VettoreID, AgenteID, Porto, LayoutInsegna) " &
                "VALUES ('FAT', 7, @p0, 1, 100, 0, 0, 20, 0, 0, 'I20', 'BON30', '-', '-', '-', '-', '-', 'universal')", Date.Today)
        Db.Exec("INSERT INTO FattureDetail (FatturaID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, CodControl, IvaID) " &
                "VALUES (1, 'KR100', '10', 'NA', 'KRIPPE', 'Hirte', 4, 25, 100, 0, '0F01030700', 'I20')")
        Db.Exec("INSERT INTO PartiCli (Data, CliForID, CauID, DocID, DocNumero, Importo1) VALUES (@p0, 1, 'FAT', 1, 7, 120)", Date.Today)
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Fatture").ToList().ForEach(Sub(x) x.Dispose()))
    End Sub

    <Fact>
    Public Sub InvoiceWindowOpensWithItsListsAndItsPrintWindow()
        Dim f As Fatture.FattureForm = CType(Ui.OpenEntryForm("Fatture.FattureForm"), Fatture.FattureForm)
        Assert.Equal({"-", "BON30"}, Ui.Run(Function() f.ComboPagamID.Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).OrderBy(Function(s) s).ToArray()))
        Assert.Equal(9, Ui.Run(Function() f.ComboCodiceIva.Items.Count))
        Assert.Contains("ITALIA", Ui.Run(Function() f.ComboSpedNaz.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()))

        ' The print window, from the menu "Drucken": it lists the invoices of the last days with their lines.
        Ui.Run(Sub() f.MenuStampa.PerformClick())
        Dim p As Fatture.FattureStampa = Ui.Run(Function() Application.OpenForms.OfType(Of Fatture.FattureStampa)().FirstOrDefault())
        Assert.NotNull(p)
        Assert.Equal(1, Ui.Run(Function() p.DsFatture1.Fatture.Rows.Count))
        Assert.Equal(120D, Ui.Run(Function() CDec(p.DsFatture1.Fatture.Rows(0)("TotFattura"))))
        Assert.Equal(1, Ui.Run(Function() p.DsFatture1.FattureDetail.Rows.Count))
        Ui.Run(Sub() p.Close())

        ' "Bearbeiten" lists the invoices with the customer's name.
        Ui.Run(Sub() f.MenuEdit.PerformClick())
        Assert.Equal(1, Ui.Run(Function() f.DataViewFatture.Count))
        Assert.Equal("Holzwerk Alpin", Ui.Run(Function() CStr(f.DataViewFatture(0)("RagioneSoc"))))
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub AutomaticInvoicingWindowOpens()
        For Each kv In {({"StrAutoFattScadenze", "0101,0107"}), ({"Int32AutoFattGiornoNotifica", "5"}), ({"Int32RidGiorniDataScadenza", "5"}),
                        ({"StrAutoFattCaricaPeriodo", "365"}), ({"StrRidCaricaPeriodo", "30"})}
            Db.Exec("INSERT INTO Control (VarName, VarValue) VALUES (@p0, @p1)", kv(0), kv(1))
        Next
        Db.Exec("INSERT INTO PianoFatturazione (CliID, ContrattoID, DataInizio, Periodicita, isAttivo, GiorniNotifica) VALUES (1, '1-1', @p0, '0101,0107', 1, 5)", Date.Today.AddMonths(-2))
        Db.Exec("INSERT INTO PianoFattDetail (CliID, ContrattoID, ModID, Quantita, Prezzo, Importo) VALUES (1, '1-1', 'KR100', 1, 25, 25)")

        Dim f As Fatture.FattureAutoForm = CType(Ui.OpenEntryForm("Fatture.FattureAutoForm"), Fatture.FattureAutoForm)
        Assert.True(Ui.Run(Function() f.Visible))
        Assert.Equal("Holzwerk Alpin", Ui.Run(Function() CStr(f.DsFatture1.PianoFatturazione.Rows(0)("RagioneSoc"))))
        Assert.Equal(1, Ui.Run(Function() f.DsFatture1.PianoFattDetail.Rows.Count))
        Assert.Empty(Ui.Messages)
    End Sub

End Class
