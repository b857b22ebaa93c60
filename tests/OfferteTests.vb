' The offers part (005_Offerte): its window opens from the start with its lists filled, and its print
' window opens from its menu.
Public Class OfferteTests

    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Texts(c As ComboBox) As List(Of String)
        Return c.Items.Cast(Of Object)().Select(Function(o) c.GetItemText(o)).ToList()
    End Function

    <Fact>
    Public Sub OfferWindowOpensWithListsAndPrintWindow()
        Dim db As New TestDb("OfferteTests")
        db.Exec("INSERT INTO TabPagamenti (ID, DescIta, DescDeu) VALUES (@p0, @p1, @p2)", "30GG", "30 giorni", "30 Tage")
        db.Exec("INSERT INTO TabVettori (ID) VALUES (@p0)", "POST")
        db.Exec("INSERT INTO TabPorto (ID, DescIta, DescDeu) VALUES (@p0, @p1, @p2)", "FRANCO", "franco", "frei Haus")
        db.Exec("INSERT INTO TabOperatori (ID, Cognome, Nome) VALUES (@p0, @p1, @p2)", "OP1", "Rossi", "Anna")
        db.Exec("INSERT INTO TabAgenti (ID, Cognome, Nome) VALUES (@p0, @p1, @p2)", "AG1", "Bianchi", "Luca")
        db.Exec("INSERT INTO TabNazioni (NazioneID, DescInternaz) VALUES (@p0, @p1)", "AT", "Austria")
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock

        Dim f As Form = Ui.OpenEntryForm("Offerte.OfferteForm")
        Try
            Assert.True(Ui.Run(Function() f.Visible))
            Assert.Empty(Ui.Messages)
            Assert.Contains("30GG", Ui.Run(Function() Texts(Find(Of ComboBox)(f, "ComboPagamID"))))
            Assert.Contains("POST", Ui.Run(Function() Texts(Find(Of ComboBox)(f, "ComboVettore"))))
            Assert.Contains("FRANCO", Ui.Run(Function() Texts(Find(Of ComboBox)(f, "ComboPorto"))))
            Assert.Contains("OP1", Ui.Run(Function() Texts(Find(Of ComboBox)(f, "ComboOperatore"))))
            Assert.Contains("AG1", Ui.Run(Function() Texts(Find(Of ComboBox)(f, "ComboAgente"))))
            Assert.Contains("Austria", Ui.Run(Function() Texts(Find(Of ComboBox)(f, "ComboSpedNaz"))))

            ' Print window from the menu: with no offers in its period it says so and stays open.
            Ui.Run(Sub() CType(Find(Of MenuStrip)(f, "MenuStrip1").Items("StampaMenuItem"), ToolStripMenuItem).PerformClick())
            Assert.True(Ui.WaitFor(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType().FullName = "Offerte.OfferteStampa")))
            Assert.True(Ui.WaitFor(Function() Ui.Messages.Any(Function(m) m.StartsWith("Kein Eintrag"))))
            Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().FullName = "Offerte.OfferteStampa").ToList().ForEach(Sub(x) x.Close()))
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

End Class
