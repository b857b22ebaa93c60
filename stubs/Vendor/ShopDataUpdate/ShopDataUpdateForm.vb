' Stand-in for the vendor's web-shop synchroniser ShopDataUpdate.ShopDataUpdateForm, which the web
' orders (Ordini, OrdiniWebForm) call to download the new orders and customers of the web shop
' into OrdiniWeb and ClientiWeb. The shop keeps them in a database of its own with the same two tables
' (the shop-side adapters on "SqlConnRemote" left in OrdFornitoriStampa show them); the setting
' "ShopConnection<n>" (n: the company number) holds its connection string, here a catalog on the SQL
' Server stand-in of this machine (stubs/Webshop). A download copies the shop's order lines into
' OrdiniWeb (new IDs, not transferred), the shop customers they name and this side lacks into
' ClientiWeb (same IDs), then takes the copied lines off the shop.
Imports System.Data.SqlClient

Namespace ShopDataUpdate

    Public Class ShopDataUpdateForm
        Inherits Form

        Private ReadOnly labInfo As New Label() With {.Name = "labInfo", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

        Public Sub New()
            Text = "Webshop Datenabgleich"
            Size = New Size(460, 160)
            StartPosition = FormStartPosition.CenterParent
            Dim but As New Button() With {.Name = "butChiudi", .Text = "Schließen", .Dock = DockStyle.Bottom}
            AddHandler but.Click, Sub() Close()
            Controls.Add(labInfo)
            Controls.Add(but)
        End Sub

        ''' <summary>
        ''' Downloads the new web orders; the answer is a flag ("1" done, "0" failed) followed by
        ''' the text to show. With showForm the window shows that text too.
        ''' </summary>
        Public Function DownloadOrdiniWeb(ByVal showForm As Boolean) As String
            Dim result As String = Download()
            labInfo.Text = result.Substring(1)
            If showForm Then ShowDialog()
            Return result
        End Function

        Private Shared Function Download() As String
            Dim cfg As New Global.Config.Config()
            Dim key As String = "ShopConnection" & cfg.GetDittaKeyNbr()
            Dim shopCs As String = cfg.ReadCfg(key)
            If shopCs = "" Then Return "0Keine Verbindung zum Webshop eingestellt (Einstellung " & key & ")."
            Try
                Dim righe As DataTable = VendorCommon.FillTable(shopCs, "SELECT * FROM OrdiniWeb ORDER BY Data, Numero, ID")
                Dim clientiShop As DataTable = VendorCommon.FillTable(shopCs, "SELECT * FROM ClientiWeb")
                Dim clientiNuovi As Integer = 0
                Dim ordini As New HashSet(Of String)
                Using cn As New SqlConnection(VendorCommon.ConnStr())
                    cn.Open()
                    Using tr As SqlTransaction = cn.BeginTransaction()
                        For Each c As DataRow In clientiShop.Rows
                            Dim id As Object = c("ID")
                            If righe.Select("CliWebID = " & CInt(id)).Length = 0 Then Continue For
                            Using chk As New SqlCommand("SELECT COUNT(*) FROM ClientiWeb WHERE ID = @ID", cn, tr)
                                chk.Parameters.AddWithValue("@ID", id)
                                If CInt(chk.ExecuteScalar()) > 0 Then Continue For
                            End Using
                            Insert(cn, tr, "ClientiWeb", c, True)
                            clientiNuovi += 1
                        Next
                        For Each r As DataRow In righe.Rows
                            r("Trasferito") = False
                            Insert(cn, tr, "OrdiniWeb", r, False)
                            ordini.Add(CStr(r("Data")) & "|" & VendorCommon.Txt(r("Numero")) & "|" & VendorCommon.Txt(r("CliID")) & "|" & VendorCommon.Txt(r("CliWebID")))
                        Next
                        tr.Commit()
                    End Using
                End Using
                For Each r As DataRow In righe.Rows
                    VendorCommon.Exec(shopCs, "DELETE FROM OrdiniWeb WHERE ID = @ID", "@ID", r("ID"))
                Next
                Return "1" & ordini.Count & " neue Webbestellungen (" & righe.Rows.Count & " Zeilen) und " & clientiNuovi & " neue Webkunden abgeladen."
            Catch ex As Exception
                Return "0Fehler beim Abladen der Webbestellungen: " & ex.Message
            End Try
        End Function

        ''' <summary>Inserts the row's non-empty columns (ID only when withID) into the table.</summary>
        Private Shared Sub Insert(cn As SqlConnection, tr As SqlTransaction, table As String, r As DataRow, withID As Boolean)
            Dim cols As New List(Of String), vals As New List(Of String)
            Using cmd As New SqlCommand() With {.Connection = cn, .Transaction = tr}
                For Each c As DataColumn In r.Table.Columns
                    If (c.ColumnName = "ID" AndAlso Not withID) OrElse r(c) Is DBNull.Value Then Continue For
                    cols.Add("[" & c.ColumnName & "]")
                    vals.Add("@p" & cols.Count)
                    cmd.Parameters.AddWithValue("@p" & cols.Count, r(c))
                Next
                cmd.CommandText = "INSERT INTO [" & table & "] (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & ")"
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
