' 009_Stat, the order and invoice statistics: the statistics window opens from the start and loads
' the agents' commission rates; the archive analysis and the Excel export, whose menus only the
' enterprise package shows, open when the test starts them itself.
Imports System.Reflection

Public Class StatTests

    Private ReadOnly Db As New TestDb(NameOf(StatTests))

    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' A private member of a form (controls, menu items, the DataSet).
    Private Shared Function Member(Of T)(f As Form, name As String) As T
        Return CType(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    <Fact>
    Public Sub StatisticsWindowOpensAndLoads()
        Db.Exec("INSERT INTO TabAgenti (ID, Cognome, Provvigione1) VALUES (@p0, @p1, @p2)", "MR", "Rossi", 8)
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock

        Dim f As Form = Ui.OpenEntryForm("Stat.StatDocForm")
        Try
            Dim agent As DataRow = Ui.Run(Function() Member(Of Stat.dsStat)(f, "DsStat1").TabAgenti.FindByID("MR"))
            Assert.NotNull(agent)
            Assert.Equal(8D, CDec(agent("Provvigione1")))
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            Ui.Run(Sub() Member(Of MenuItem)(f, "MenuOrdini").PerformClick())
            Assert.True(Ui.Run(Function() Find(Of GroupBox)(f, "GroupPeriodo").Enabled))
            Assert.False(Ui.Run(Function() Member(Of MenuItem)(f, "MenuArchivio").Visible))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ArchiveFormsOpenBehindTheCheck()
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock

        Dim arc As Form = Ui.Run(Function()
                                     Dim a As New Stat.ArchivioForm()
                                     a.Show()
                                     Return CType(a, Form)
                                 End Function)
        Dim xls As Form = Ui.Run(Function()
                                     Dim x As New Stat.StatArcForm()
                                     x.Show()
                                     Return CType(x, Form)
                                 End Function)
        Try
            Assert.Equal(Date.Now.Year, Ui.Run(Function() CInt(Find(Of ComboBox)(arc, "ComboAnnoGen").SelectedItem)))
            Assert.Equal("ENT", Ui.Run(Function() Find(Of Label)(xls, "labDittaKey").Text))
            ' The settings leave the sales archive off, so the export is locked with its notice.
            Assert.False(Ui.Run(Function() Find(Of GroupBox)(xls, "GroupExcelExport").Enabled))
            Assert.NotEqual("", Ui.Run(Function() Find(Of Label)(xls, "labInfoStatus").Text))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub()
                       arc.Close()
                       xls.Close()
                   End Sub)
        End Try
    End Sub

End Class
