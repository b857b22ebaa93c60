' 002_Bolle, the delivery notes: the window opens from the start with its lists filled from the
' database, "Ändern" lists the open notes, and its menu opens the print window with them.

Public Class BolleTests

    Private ReadOnly Db As New TestDb(NameOf(BolleTests))

    Private Shared Function OpenFormNames() As String()
        Return Ui.Run(Function() Application.OpenForms.Cast(Of Form)().Select(Function(x) x.GetType().FullName).ToArray())
    End Function

    <Fact>
    Public Sub WindowOpensWithItsListsAndPrintWindowOpensFromMenu()
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Localita, Status) VALUES (N'Holzwerk Alpin', N'Deu', N'BASE', N'Bozen', 0)")
        Dim cliID As Integer = CInt(Db.Query("SELECT ID FROM Clienti").Rows(0)(0))
        Db.Exec("INSERT INTO TabOperatori (ID, Cognome, Status) VALUES (N'MARIA', N'Rossi', 0)")
        Db.Exec("INSERT INTO Bolle (Data, CliID, MagID, CauPartiID, Preparato, Evaso, PoolCliID, LayoutInsegna) VALUES (@p0, @p1, N'MAIN', N'PRECOMM', 0, 0, 0, N'woodcarvings')",
                Date.Today, cliID)
        Dim bollaID As Integer = CInt(Db.Query("SELECT ID FROM Bolle").Rows(0)(0))
        Db.Exec("INSERT INTO BolleDetail (BollaID, ModID, MisID, ColID, Gruppo, DescMod, Quantita, Prezzo, Importo, Sconto, QEvaso, QPreparato, CodControl) " &
                "VALUES (@p0, N'KR100', N'-', N'-', N'KRIPPE', N'Krippe', 2, 10, 20, 0, 0, 0, N'0F01030700         0000000000000')", bollaID)
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock

        Dim f As Bolle.BolleForm = CType(Ui.OpenEntryForm("Bolle.BolleForm"), Bolle.BolleForm)
        Try
            Assert.Equal(16, Ui.Run(Function() f.DsBolle1.TabCauParti.Count))
            Assert.Equal("VENDITA", Ui.Run(Function() CStr(CType(f.ComboCausaleTrasp.Items(0), DataRowView)("ID"))))
            Assert.Equal(1, Ui.Run(Function() f.ComboOperatore.Items.Count))
            Assert.Equal(5, Ui.Run(Function() f.ComboSpedNaz.Items.Count))

            ' "Ändern" lists the notes not yet invoiced.
            Ui.Run(Sub() f.MenuEdit.PerformClick())
            Assert.Equal(1, Ui.Run(Function() f.DataViewBolle.Count))
            Assert.Equal("Holzwerk Alpin", Ui.Run(Function() CStr(f.DataViewBolle(0)("RagioneSoc"))))

            ' "Drucken" opens the print window with the note and its total.
            Ui.Run(Sub() f.MenuStampa.PerformClick())
            Assert.True(Ui.WaitFor(Function() OpenFormNames().Contains("Bolle.BolleStampa")))
            Dim p As Bolle.BolleStampa = Ui.Run(Function() Application.OpenForms.OfType(Of Bolle.BolleStampa)().First())
            Assert.Equal(1, Ui.Run(Function() p.DataViewBolle.Count))
            Assert.Equal(20D, Ui.Run(Function() CDec(p.DataViewBolle(0)("TotBolla"))))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub()
                       For Each o As Form In Application.OpenForms.OfType(Of Bolle.BolleStampa)().ToList()
                           o.Close()
                       Next
                       f.Close()
                   End Sub)
        End Try
    End Sub

End Class
