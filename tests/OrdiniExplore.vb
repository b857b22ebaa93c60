Public Class OrdiniExplore
    Private ReadOnly Db As New TestDb(NameOf(OrdiniExplore))
    <Fact>
    Public Sub Explore()
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Localita, Status) VALUES (N'Holz', N'Deu', N'BASE', N'Bozen', 0)")
        Db.Exec("INSERT INTO Ordini (Data, CliID, MagID, Preparato, Evaso, PoolCliID, LayoutInsegna) VALUES (@p0, 1, N'MAIN', 0, 0, 0, N'woodcarvings')", Date.Today)
        Dim log As New List(Of String)
        Dim t0 = Date.Now
        Dim L = Sub(m As String) log.Add(CInt((Date.Now - t0).TotalMilliseconds) & "ms " & m)
        Dim f As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        L("opened")
        Try
            Ui.Run(Sub() f.MenuStampa.PerformClick())
            L("stampa clicked")
            Dim ok = Ui.WaitFor(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType().Name = "OrdiniStampa"), 5)
            L("stampa open " & ok)
            Ui.Run(Sub() f.MenuOrdFornitori.PerformClick())
            L("fornitori clicked")
            ok = Ui.WaitFor(Function() Application.OpenForms.Cast(Of Form)().Any(Function(x) x.GetType().Name = "OrdFornitoriForm"), 5)
            L("fornitori open " & ok)
        Catch ex As Exception
            L(ex.ToString)
        Finally
            Ui.Run(Sub()
                       For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                           If o.GetType().Namespace = "Ordini" Then o.Close()
                       Next
                   End Sub)
        End Try
        Throw New Exception(String.Join(vbLf, log))
    End Sub
End Class
