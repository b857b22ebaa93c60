' Stand-in for the vendor's address label printer ClientiFornitori.CliForStampa: one label per row
' of TblIndirizzi (CliForID and the Sped* shipping fields) - the shipping address when SpedNome is
' filled, else the address of the customer/supplier (CliForTyp table) - NumColli labels each,
' "Colli i/n" on each, the sender (CallingInsegna) on top; the addresses can be corrected in the
' list before printing or previewing.
Imports System.Drawing.Printing

Namespace ClientiFornitori

    Public Class CliForStampa
        Inherits Form

        Public Property CliForCaption As String = ""
        Public Property CliForTyp As String = "Clienti"
        Public Property CliForDescrizione As String = ""
        Public Property NumColli As Integer = 1
        Public Property CallingInsegna As String = ""
        Public Property TblIndirizzi As DataTable

        Private ReadOnly PkgName As String
        Private ReadOnly Grid As New DataGridView() With {.Name = "GridIndirizzi", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
        Private ReadOnly butAnteprima As New Button() With {.Name = "butAnteprima", .Text = "Vorschau", .AutoSize = True}
        Private ReadOnly butStampa As New Button() With {.Name = "butStampa", .Text = "Drucken", .AutoSize = True}
        Private ReadOnly butChiudi As New Button() With {.Name = "butChiudi", .Text = "Schließen", .AutoSize = True}
        Private ReadOnly PrintDoc As New PrintDocument()
        Private Indirizzi As DataTable
        Private NextLabel As Integer

        Private Shared ReadOnly Righe() As String = {"Nome", "Indirizzo", "Cap", "Localita", "Provincia", "Nazione", "Telefono"}

        Public Sub New(pkgName As String)
            Me.PkgName = pkgName
            Size = New Size(860, 480)
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butChiudi, butStampa, butAnteprima})
            Controls.Add(Grid)
            Controls.Add(bottom)
            AddHandler butAnteprima.Click, Sub()
                                               Using pd As New PrintPreviewDialog() With {.Document = PrintDoc}
                                                   pd.ShowDialog(Me)
                                               End Using
                                           End Sub
            AddHandler butStampa.Click, Sub() PrintDoc.Print()
            AddHandler butChiudi.Click, Sub() Close()
            AddHandler PrintDoc.BeginPrint, Sub() NextLabel = 0
            AddHandler PrintDoc.PrintPage, AddressOf PrintPage
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Text = ("Adressen drucken " & CliForCaption & " " & CliForDescrizione).Trim()
            Indirizzi = New DataTable()
            Indirizzi.Columns.Add("CliForID", GetType(Integer))
            For Each c As String In Righe
                Indirizzi.Columns.Add(c, GetType(String))
            Next
            Dim tabella As String = If(String.Equals(CliForTyp, "Fornitori", StringComparison.OrdinalIgnoreCase), "Fornitori", "Clienti")
            If TblIndirizzi IsNot Nothing Then
                For Each s As DataRow In TblIndirizzi.Rows
                    Dim r As DataRow = Indirizzi.NewRow()
                    r("CliForID") = s("CliForID")
                    If VendorCommon.Txt(s("SpedNome")).Trim() <> "" Then
                        r("Nome") = s("SpedNome") : r("Indirizzo") = s("SpedInd") : r("Cap") = s("SpedCap")
                        r("Localita") = s("SpedLoc") : r("Provincia") = s("SpedProv") : r("Nazione") = s("SpedNaz")
                        If TblIndirizzi.Columns.Contains("SpedTel") Then r("Telefono") = s("SpedTel")
                    Else
                        Dim t As DataTable = VendorCommon.FillTable(VendorCommon.ConnStr(), "SELECT * FROM " & tabella & " WHERE ID = @ID", "@ID", s("CliForID"))
                        If t.Rows.Count > 0 Then
                            Dim c As DataRow = t.Rows(0)
                            r("Nome") = c("RagioneSoc")
                            For Each f As String In {"Indirizzo", "Cap", "Localita", "Provincia", "Nazione", "Telefono"}
                                If t.Columns.Contains(f) Then r(f) = c(f)
                            Next
                        End If
                    End If
                    Indirizzi.Rows.Add(r)
                Next
            End If
            Grid.DataSource = Indirizzi
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim colli As Integer = Math.Max(1, NumColli)
            Dim total As Integer = Indirizzi.Rows.Count * colli
            Dim area As Rectangle = e.MarginBounds
            Dim w As Integer = area.Width \ 2, h As Integer = 190
            Dim perPage As Integer = 2 * Math.Max(1, area.Height \ h)
            Using fs As New Font("Arial", 7), fb As New Font("Arial", 11, FontStyle.Bold), f As New Font("Arial", 10)
                Dim k As Integer = 0
                While NextLabel < total AndAlso k < perPage
                    Dim r As DataRow = Indirizzi.Rows(NextLabel \ colli)
                    Dim x As Integer = area.Left + (k Mod 2) * w, y As Integer = area.Top + (k \ 2) * h
                    e.Graphics.DrawRectangle(Pens.LightGray, x, y, w - 6, h - 6)
                    Dim yy As Single = y + 6
                    If CallingInsegna <> "" Then e.Graphics.DrawString(CallingInsegna, fs, Brushes.Black, x + 8, yy)
                    yy += 16
                    e.Graphics.DrawString(VendorCommon.Txt(r("Nome")), fb, Brushes.Black, x + 8, yy)
                    yy += 22
                    e.Graphics.DrawString(VendorCommon.Txt(r("Indirizzo")), f, Brushes.Black, x + 8, yy)
                    yy += 20
                    e.Graphics.DrawString((VendorCommon.Txt(r("Cap")) & " " & VendorCommon.Txt(r("Localita")) & " " & VendorCommon.Txt(r("Provincia"))).Trim(), f, Brushes.Black, x + 8, yy)
                    yy += 20
                    e.Graphics.DrawString(VendorCommon.Txt(r("Nazione")), f, Brushes.Black, x + 8, yy)
                    yy += 20
                    If VendorCommon.Txt(r("Telefono")) <> "" Then e.Graphics.DrawString("Tel. " & VendorCommon.Txt(r("Telefono")), fs, Brushes.Black, x + 8, yy)
                    If colli > 1 Then e.Graphics.DrawString("Colli " & (NextLabel Mod colli + 1) & "/" & colli, fb, Brushes.Black, x + w - 110, y + h - 34)
                    NextLabel += 1
                    k += 1
                End While
            End Using
            e.HasMorePages = NextLabel < total
        End Sub

    End Class

End Namespace
