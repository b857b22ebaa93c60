' Stand-in for the vendor's article label printer StampaEtichette.StampaEtiForm: lists the lines of
' the documents it is given (DocumentoTipo "Bolle", "Fatture", "Ordini" or "Offerte"; DocumentoID
' and/or the DocID column of TblDocumenti, or a document number typed in), one label per piece
' (the quantity rounded up, editable), and prints the labels (description, article key, size,
' colour, price) three across on the page, with a preview. The price is the line's, or the one of
' the price list named in TblDocumenti's Listino column.
Imports System.Drawing.Printing

Namespace StampaEtichette

    Public Class StampaEtiForm
        Inherits Form

        Public Property DocumentoTipo As String = "Bolle"
        Public Property DocumentoID As Integer
        Public Property TblDocumenti As DataTable

        Private ReadOnly txbDocNum As New TextBox() With {.Name = "txbDocNum", .Width = 80}
        Private ReadOnly butCarica As New Button() With {.Name = "butCarica", .Text = "Laden", .AutoSize = True}
        Private ReadOnly Grid As New DataGridView() With {.Name = "GridEtichette", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
        Private ReadOnly butAnteprima As New Button() With {.Name = "butAnteprima", .Text = "Vorschau", .AutoSize = True}
        Private ReadOnly butStampa As New Button() With {.Name = "butStampa", .Text = "Drucken", .AutoSize = True}
        Private ReadOnly butChiudi As New Button() With {.Name = "butChiudi", .Text = "Schließen", .AutoSize = True}
        Private ReadOnly PrintDoc As New PrintDocument()
        Private Etichette As DataTable
        Private NextLabel As Integer

        Public Sub New()
            Text = "Etiketten drucken"
            Size = New Size(860, 520)
            Dim top As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .Height = 32}
            top.Controls.AddRange(New Control() {New Label() With {.Text = "Dokument Nr.:", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}, txbDocNum, butCarica})
            Dim bottom As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
            bottom.Controls.AddRange(New Control() {butChiudi, butStampa, butAnteprima})
            Controls.Add(Grid)
            Controls.Add(top)
            Controls.Add(bottom)
            AddHandler butCarica.Click, Sub() CaricaNumero()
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

        Private ReadOnly Property DetailKey As String
            Get
                Select Case DocumentoTipo
                    Case "Fatture" : Return "FatturaID"
                    Case "Ordini" : Return "OrdineID"
                    Case "Offerte" : Return "OffertaID"
                    Case Else : Return "BollaID"
                End Select
            End Get
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            Etichette = New DataTable()
            For Each c As String In {"DocID", "ModID", "MisID", "ColID", "DescMod", "DescMis", "DescCol"}
                Etichette.Columns.Add(c, If(c = "DocID", GetType(Integer), GetType(String)))
            Next
            Etichette.Columns.Add("Prezzo", GetType(Decimal))
            Etichette.Columns.Add("Anzahl", GetType(Integer))
            If DocumentoID > 0 Then AddDocumento(DocumentoID, "")
            If TblDocumenti IsNot Nothing Then
                For Each r As DataRow In TblDocumenti.Rows
                    AddDocumento(CInt(r("DocID")), If(TblDocumenti.Columns.Contains("Listino"), VendorCommon.Txt(r("Listino")), ""))
                Next
            End If
            Grid.DataSource = Etichette
        End Sub

        ''' <summary>Adds the lines of the latest document with this number.</summary>
        Private Sub CaricaNumero()
            Dim n As Integer
            If Not Integer.TryParse(txbDocNum.Text.Trim(), n) Then Return
            Dim id As Object = VendorCommon.Scalar(VendorCommon.ConnStr(), "SELECT ID FROM " & DocumentoTipo & " WHERE Numero = @Num ORDER BY Data DESC", "@Num", n)
            If id Is Nothing OrElse id Is DBNull.Value Then
                MessageBox.Show("Dokument Nr. " & n & " nicht gefunden.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            AddDocumento(CInt(id), "")
        End Sub

        Private Sub AddDocumento(docID As Integer, listino As String)
            Dim cs As String = VendorCommon.ConnStr()
            Dim t As DataTable = VendorCommon.FillTable(cs, "SELECT * FROM " & DocumentoTipo & "Detail WHERE " & DetailKey & " = @ID ORDER BY ID", "@ID", docID)
            For Each d As DataRow In t.Rows
                Dim cc As New Global.Config.CodControl(If(t.Columns.Contains("CodControl"), d("CodControl"), Nothing))
                If cc.CodTesto OrElse cc.CodNoQtyPrezzo Then Continue For
                Dim r As DataRow = Etichette.NewRow()
                r("DocID") = docID
                For Each c As String In {"ModID", "MisID", "ColID", "DescMod", "DescMis", "DescCol"}
                    If t.Columns.Contains(c) Then r(c) = VendorCommon.Txt(d(c))
                Next
                r("Prezzo") = If(t.Columns.Contains("Prezzo") AndAlso d("Prezzo") IsNot DBNull.Value, CDec(d("Prezzo")), 0D)
                If listino <> "" Then
                    Dim gp As New Global.GetPrezzi.GetPrezzi() With {.ConnStr = cs}
                    gp.PrezziKeys.TabID = listino
                    gp.PrezziKeys.CodControl = VendorCommon.Txt(d("CodControl"))
                    gp.PrezziKeys.ModID = VendorCommon.Txt(d("ModID"))
                    gp.PrezziKeys.MisID = VendorCommon.Txt(d("MisID"))
                    gp.PrezziKeys.ColID = VendorCommon.Txt(d("ColID"))
                    gp.Prezzi()
                    If gp.GPReturn = 0 Then r("Prezzo") = gp.PrezziImporti.Prezzo
                End If
                Dim q As Double = If(d("Quantita") Is DBNull.Value, 1, CDbl(d("Quantita")))
                r("Anzahl") = CInt(Math.Max(0, Math.Ceiling(q)))
                Etichette.Rows.Add(r)
            Next
        End Sub

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim labels As New List(Of DataRow)
            For Each r As DataRow In Etichette.Rows
                For i As Integer = 1 To If(r("Anzahl") Is DBNull.Value, 0, CInt(r("Anzahl")))
                    labels.Add(r)
                Next
            Next
            Dim area As Rectangle = e.MarginBounds
            Dim w As Integer = area.Width \ 3, h As Integer = 140
            Dim perPage As Integer = 3 * Math.Max(1, area.Height \ h)
            Using fb As New Font("Arial", 10, FontStyle.Bold), f As New Font("Arial", 9)
                Dim k As Integer = 0
                While NextLabel < labels.Count AndAlso k < perPage
                    Dim r As DataRow = labels(NextLabel)
                    Dim x As Integer = area.Left + (k Mod 3) * w, y As Integer = area.Top + (k \ 3) * h
                    e.Graphics.DrawRectangle(Pens.LightGray, x, y, w - 4, h - 4)
                    e.Graphics.DrawString(VendorCommon.Txt(r("DescMod")), fb, Brushes.Black, New RectangleF(x + 4, y + 4, w - 12, 36))
                    e.Graphics.DrawString(VendorCommon.Txt(r("ModID")) & "  " & VendorCommon.Txt(r("MisID")) & "  " & VendorCommon.Txt(r("ColID")), f, Brushes.Black, x + 4, y + 44)
                    e.Graphics.DrawString((VendorCommon.Txt(r("DescMis")) & " " & VendorCommon.Txt(r("DescCol"))).Trim(), f, Brushes.Black, New RectangleF(x + 4, y + 64, w - 12, 36))
                    e.Graphics.DrawString(CDec(r("Prezzo")).ToString("#,##0.00"), fb, Brushes.Black, x + 4, y + 104)
                    NextLabel += 1
                    k += 1
                End While
            End Using
            e.HasMorePages = NextLabel < labels.Count
        End Sub

    End Class

End Namespace
