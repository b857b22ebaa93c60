Public Class OrdiniExplore
    Private ReadOnly Db As New TestDb(NameOf(OrdiniExplore))
    Private Shared Sub Press(tb As ToolBar, i As Integer)
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(i))})
    End Sub
    <Fact>
    Public Sub Explore()
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Localita, Status) VALUES (N'Holz', N'Deu', N'BASE', N'Bozen', 0)")
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali) VALUES (N'BASE', N'EUR', 2)")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescIta, DescDeu, Status, VisInternet) VALUES (N'KR100', N'100 articolo prop', N'KRIPPE', N'Presepe', N'Krippe', 0, 0)")
        Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (N'KR100', N'-', N'-', N'', N'0F01030700         0000000000000')")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupIta, GrupDeu, ProdIta, ProdDeu) VALUES (N'KRIPPE', N'Presepi', N'Krippen', N'Legno', N'Holz')")
        Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES (N'BASE', N'KR100', N'-', N'-', 12.5)")
        SyncLock Ui.Messages
            Ui.Messages.Clear()
        End SyncLock
        Dim log As New List(Of String)
        Db.Exec("INSERT INTO OrdiniWeb (Data, Numero, CliID, ModID, MisID, ColID, Gruppo, Qord, Prezzo, TabID, Trasferito, PoolCliID, WebShopNote) VALUES (@p0, 8, 1, N'KR100', N'-', N'-', N'KRIPPE', 3, 12.5, N'BASE', 0, 0, N'bitte liefern')", Date.Today)
        Ui.OnDialog = Sub(d)
                          log.Add("dialog " & d.GetType().FullName & " " & d.Text)
                          If TypeOf d Is Ordini.OrdiniWebForm Then
                              Dim w = CType(d, Ordini.OrdiniWebForm)
                              Try
                                  w.MenuOrdiniAperti.PerformClick()
                                  Application.DoEvents()
                                  log.Add(" clienti " & w.DsOrdini1.Clienti.Count & " web " & w.DsOrdini1.ClientiWeb.Count & " sel " & w.DsOrdini1.SelOrdiniWeb.Count)
                                  w.DataGridClienti.Focus()
                                  Dim r = w.DataGridClienti.GetCellBounds(0, 1)
                                  GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.DataGridClienti, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y + 3, 0)})
                                  log.Add(" orders " & w.ChkListSingoliOrdini.Items.Count & " lines " & w.ListViewOrdWeb.Items.Count & " transfer " & w.butTransfer.Enabled)
                                  w.butTransfer.PerformClick()
                              Catch ex As Exception
                                  log.Add(ex.ToString)
                                  d.Close()
                              End Try
                          Else
                              d.Close()
                          End If
                      End Sub
        Dim f As Ordini.OrdiniForm = CType(Ui.OpenEntryForm("Ordini.OrdiniForm"), Ordini.OrdiniForm)
        Try
            Ui.Run(Sub()
                       Dim fldL = GetType(DataView).GetField("_onListChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       Dim cur = CType(fldL.GetValue(f.DataViewOrdini), [Delegate])
                       Dim wrapped As System.ComponentModel.ListChangedEventHandler =
                           Sub(s2, e2)
                               Dim rowsF = CType(GetType(DataGrid).GetField("rows", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.DataGridOrdini), Array)
                               log.Add("DV " & e2.ListChangedType.ToString & " " & e2.NewIndex & " pos=" & f.BindingContext(f.DataViewOrdini).Position & " rows=" & If(rowsF Is Nothing, -1, rowsF.Length) & " cur=" & f.DataGridOrdini.CurrentCell.ToString & " enabled=" & f.DataGridOrdini.Enabled & " visible=" & f.DataGridOrdini.Visible)
                               For Each h In cur.GetInvocationList()
                                   Try
                                       h.DynamicInvoke(s2, e2)
                                   Catch ex As Exception
                                       log.Add("  handler " & h.Method.Name & " threw " & ex.InnerException.Message & vbLf & String.Join(vbLf, ex.InnerException.StackTrace.Split(vbLf).Take(30)))
                                   End Try
                               Next
                               log.Add("  -> pos=" & f.BindingContext(f.DataViewOrdini).Position)
                           End Sub
                       fldL.SetValue(f.DataViewOrdini, wrapped)
                   End Sub)
            Ui.Run(Sub() f.MenuOrdineDaWebshop.PerformClick())
            log.Add("pos " & Ui.Run(Function() f.BindingContext(f.DataViewOrdini).Position) & " count " & Ui.Run(Function() f.BindingContext(f.DataViewOrdini).Count) & " filter " & Ui.Run(Function() f.DataViewOrdini.RowFilter))
            log.Add("orders " & Ui.Run(Function() f.DsOrdini1.Ordini.Count) & " lines " & Ui.Run(Function() f.DataViewOrdiniDetail.Count) & " testo " & Ui.Run(Function() f.txbTestoDoc.Text) & " total " & Ui.Run(Function() f.labTotaleOrdine.Text))
            Ui.Run(Sub() Press(f.ToolBar1, 0))
            Ui.WaitFor(Function() False, 2)
            log.Add("db: " & String.Join(";", Db.Query("SELECT Ordini.ID, Ordini.TestoDoc, Quantita, Prezzo, Importo FROM Ordini INNER JOIN OrdiniDetail ON OrdiniDetail.OrdineID = Ordini.ID").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", r.ItemArray))))
            log.Add("web: " & String.Join(";", Db.Query("SELECT ID, Trasferito FROM OrdiniWeb").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", r.ItemArray))))
        Catch ex As Exception
            log.Add(ex.ToString)
        Finally
            Ui.OnDialog = Nothing
            Ui.Run(Sub()
                       For Each o As Form In Application.OpenForms.Cast(Of Form)().ToList()
                           If o.GetType().Namespace = "Ordini" Then o.Close()
                       Next
                   End Sub)
        End Try
        SyncLock Ui.Messages
            log.AddRange(Ui.Messages.Select(Function(m) "msg " & m))
        End SyncLock
        Throw New Exception(String.Join(vbLf, log))
    End Sub
End Class
