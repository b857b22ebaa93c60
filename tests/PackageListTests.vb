' The package lists (007_PackageList) and the e-mail outbox (003_EmailPdfDoc): each entry form opens
' as the start program opens it and loads its lists from the database.
Public Class PackageListTests

    <Fact>
    Public Sub EmailDocFormLoadsTheSentMails()
        Dim db As New TestDb("EmailDoc")
        db.Exec("INSERT INTO Clienti (RagioneSoc, EmailDitta) VALUES (@p0, @p1)", "Rossi Srl", "info@rossi.example")
        db.Exec("INSERT INTO EmailDoc (IndirizzoDa, IndirizzoA, Oggetto, DataTrasmesso, AllegatoPath, Body, CliForID, CliForTable, CauPartiID, DocID, Letto, IsHtmlBody) " &
                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 1, N'Clienti', N'FAT', 7, 0, 0)",
                "office@example.com", "info@rossi.example", "Rechnung 7", Date.Now.AddHours(-1), "C:\PDF_Rechnungen\f_2026_NR7_ID1.pdf", "Guten Tag")
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Dim f As Form = OpenEntryForm("EmailPdfDoc.EmailDocForm")
        Try
            Dim list As ListView = Run(Function() CType(f.Controls.Find("ListViewEmails", True)(0), ListView))
            Assert.True(WaitFor(Function() list.Items.Count = 1))
            Assert.Equal("1-Rossi Srl (info@rossi.example)", Run(Function() list.Items(0).SubItems(1).Text))
            Assert.Equal("f_2026_NR7_ID1.pdf", Run(Function() list.Items(0).SubItems(3).Text))
            Assert.Empty(Ui.Messages)
        Finally
            Run(Sub() f.Dispose())
        End Try
    End Sub

End Class
