' The offers part (005_Offerte): scratch.
Imports System.Drawing
Imports System.Reflection

Public Class OfferteTests
    Implements IDisposable

    Private ReadOnly Db As New TestDb(NameOf(OfferteTests))
    Private ReadOnly SavedCfg As New Dictionary(Of String, String)

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.OnDialog = Nothing
        For Each kv In SavedCfg
            Config.Config.WriteCfg(kv.Key, kv.Value)
        Next
        Ui.Run(Sub() Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Namespace = "Offerte").ToList().ForEach(Sub(x) x.Dispose()))
    End Sub

    Private Sub SetCfg(key As String, value As String)
        If Not SavedCfg.ContainsKey(key) Then SavedCfg(key) = Config.Config.ReadCfg(key)
        Config.Config.WriteCfg(key, value)
    End Sub

    Private Const ArtMisCol As String = "0F01010700" & "01" & "    " & "  " & " 0" & "000000000000"

    Private Sub Seed()
        ' The placeholder picture the part reads beside the program for articles without a photo, also
        ' under the name with the "\" the code writes (Mono's GDI+ opens such paths as they are).
        For Each noImage As String In {IO.Path.Combine(Environment.CurrentDirectory, "No_ImageDeu.jpg"), Environment.CurrentDirectory & "\No_ImageDeu.jpg"}
            Using b As New Bitmap(64, 64)
                Graphics.FromImage(b).Clear(Color.LightGray)
                b.Save(noImage, Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Db.Exec("INSERT INTO TabListePrezzi (ID, Valuta, Decimali, RealeCalcolo) VALUES ('BASE', 'EUR', 2, 1)")
        Db.Exec("INSERT INTO TabArtGruppi (ID, GrupDeu, ProdDeu, VisVendita) VALUES ('KRIPPE', 'Krippenfiguren', 'Krippen', 1)")
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES ('NA', 'natur')")
        Db.Exec("INSERT INTO TabColori (ID, DescDeu) VALUES ('BU', 'bunt')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES ('KR100', '100 articolo prop', 'KRIPPE', 'Hirte')")
        Db.Exec("INSERT INTO Modelli (ID, Tipo, Gruppo, DescDeu) VALUES ('KR200', '100 articolo prop', 'KRIPPE', 'Schaf')")
        For Each a As String() In New String()() {New String() {"KR100", "10", "NA", "25"}, New String() {"KR100", "12", "NA", "30"}, New String() {"KR100", "10", "BU", "28"}, New String() {"KR200", "10", "NA", "12.5"}}
            Db.Exec("INSERT INTO ArtDetail (ModID, MisID, ColID, MisCm, CodControl) VALUES (@p0, @p1, @p2, @p3, @p4)", a(0), a(1), a(2), a(1) & " cm", ArtMisCol)
            Db.Exec("INSERT INTO Prezzi (TabID, ModID, MisID, ColID, Prezzo) VALUES ('BASE', @p0, @p1, @p2, @p3)", a(0), a(1), a(2), Decimal.Parse(a(3), Globalization.CultureInfo.InvariantCulture))
        Next
        Db.Exec("INSERT INTO Clienti (RagioneSoc, Lingua, Listino, Localita, Telefono, EmailDitta, Status) VALUES ('Holzkunst Meier', 'Deu', 'BASE', 'Bozen', '0471 123', 'meier@example.com', 0)")
    End Sub

    Private Shared Sub PickCustomer(d As Form, name As String)
        Dim g As DataGridView = CType(d.Controls.Find("GridCliFor", True)(0), DataGridView)
        For Each r As DataGridViewRow In g.Rows
            If CStr(r.Cells("RagioneSoc").Value) = name Then g.CurrentCell = r.Cells("RagioneSoc")
        Next
        CType(d.Controls.Find("butOk", True)(0), Button).PerformClick()
    End Sub

    Private Shared Sub Log(s As String)
        IO.File.AppendAllText("/tmp/h7log.txt", s & vbLf)
    End Sub

    <Fact>
    Public Sub Scratch()
        Seed()
        SetCfg("SimoartLayout1", "woodcarvings")
        Ui.Messages.Clear()
        Dim dialogs As New List(Of String)
        Ui.OnDialog = Sub(d)
                          dialogs.Add(d.GetType().FullName & ":" & d.Text)
                          If TypeOf d Is CliForQuery.CliForQ1 Then
                              PickCustomer(d, "Holzkunst Meier")
                          Else
                              d.DialogResult = DialogResult.Cancel
                          End If
                      End Sub
        Dim pp As String = Environment.CurrentDirectory & "\No_ImageDeu.jpg"
        Log("exists " & IO.File.Exists(pp) & " " & pp)
        Try
            Log("img " & Image.FromFile(pp).Width)
        Catch ex As Exception
            Log(ex.Message)
        End Try
        Dim f As Offerte.OfferteForm = CType(Ui.OpenEntryForm("Offerte.OfferteForm"), Offerte.OfferteForm)
        Ui.Run(Sub() f.NuovaOffertaMenuItem.PerformClick())
        Log("after new: " & Ui.Run(Function() f.DsOfferte1.Offerte.Rows.Count) & " " & Ui.Run(Function() f.LinkLabCliente.Text))
        Ui.Run(Sub() f.ComboGruppo.SelectedValue = "KRIPPE")
        Ui.Run(Sub() f.butSelArtOK.PerformClick())
        Ui.WaitFor(Function() f.butSelArtOK.Enabled)
        Log("items: " & String.Join("|", Ui.Run(Function() f.ListViewArt.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())))
        Ui.Run(Sub() f.ListViewArt.Items(0).Selected = True)
        Ui.Run(Sub() f.ListViewArt.Items(0).Selected = False)
        Ui.Run(Sub() f.ListViewArt.Items(3).Selected = True)
        Log("lines: " & Ui.Run(Function() f.DsOfferte1.OfferteDetail.Rows.Count) & " tot " & Ui.Run(Function() f.labTotaleDoc.Text))
        Ui.Run(Sub() f.ToolStripButSalva.PerformClick())
        Log("saved: " & Db.Query("SELECT COUNT(*) FROM OfferteDetail").Rows(0)(0).ToString())
        Log("msgs: " & String.Join(" || ", Ui.Messages))
        Log("dialogs: " & String.Join(" || ", dialogs))
        Ui.Run(Sub() f.EditMenuItem.PerformClick())
        Log("list: " & Ui.Run(Function() f.OfferteBindingSource.Count))
        Ui.Run(Sub() f.ToolStripButEdita.PerformClick())
        Log("edit lines: " & Ui.Run(Function() f.DsOfferte1.OfferteDetail.Rows.Count))
        Log("msgs: " & String.Join(" || ", Ui.Messages))
    End Sub

End Class
