' 001_IxriLin, the supplier article and price import: the import window opens from the start and
' fills its supplier, price-list and mapping lists from the database.
Public Class IxriLinTests

    Private ReadOnly Db As New TestDb(NameOf(IxriLinTests))

    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' The drop-down list of one of the grids' combo columns (a Friend member of the form).
    Private Shared Function ColumnList(f As Form, column As String) As ComboBox
        Dim col As Object = f.GetType().GetProperty(column, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        Return CType(CType(col, ControlsDorribex.DataGridComboBoxColumn).ColumnComboBox, ComboBox)
    End Function

    <Fact>
    Public Sub ImportWindowOpensWithItsLists()
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, @p1, 0)", "Holzwerk Alpin", "HWA")
        Db.Exec("INSERT INTO Fornitori (RagioneSoc, CliForSiglaID, Status) VALUES (@p0, NULL, 0)", "Ohne Kürzel")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo) VALUES (@p0, 1)", "BASE")
        Db.Exec("INSERT INTO TabListePrezzi (ID, RealeCalcolo) VALUES (@p0, 0)", "CALC")
        Db.Exec("INSERT INTO TabColori (ID, DescIta, DescDeu) VALUES (@p0, @p1, @p2)", "N", "Naturale", "Natur")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu) VALUES (@p0, @p1, @p2)", "KRIPPE", "Presepi", "Krippen")
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock

        Dim f As Form = Ui.OpenEntryForm("IxriLin.BvImportForm")
        Try
            Dim fornitori As String() = Ui.Run(Function() Find(Of ComboBox)(f, "ComboFornitore").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("RagioneSoc"))).ToArray())
            Dim listini As String() = Ui.Run(Function() Find(Of ComboBox)(f, "ComboListino").Items.Cast(Of DataRowView)().Select(Function(r) CStr(r("ID"))).ToArray())
            Assert.Equal({"Holzwerk Alpin"}, fornitori)
            Assert.Equal({"BASE"}, listini)
            Assert.Equal(1, Ui.Run(Function() ColumnList(f, "DataGridComboBoxColumn1").Items.Count))
            Assert.Equal(1, Ui.Run(Function() ColumnList(f, "DataGridComboBoxColumn2").Items.Count))
            Assert.Empty(Ui.Messages)
        Finally
            Ui.Run(Sub() f.Close())
        End Try
    End Sub

End Class
