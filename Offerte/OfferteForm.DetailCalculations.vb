' Turns an article chosen in the article list into either a text block appended to the document
' text or a new detail line of the current offer. New lines are priced through GetPrezzi and can
' be checked against warehouse stock. A line's amount comes from its price, discount and quantity,
' or, for percentage lines, from a share of the sum that Totali computes over the bound detail
' lines. Totali also sets the document total label and the save button, and runs again when detail
' rows change or are deleted. The main-table handlers reset the detail table and the edit, delete
' and save controls when the current offer changes or is edited.
Imports Config
Imports CliForQuery
Imports GetPrezzi
Imports SelGenericDoc
Imports EmailPdfDoc
Imports System.Data.SqlClient

Partial Public Class OfferteForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gates TblMain_PositionChanged: while False, moving through the offer list leaves the detail
    ''' table and the buttons untouched.
    ''' </summary>
    Private IsInEditMode As Boolean
    ''' <summary>
    ''' Gates TblMain_ColumnChanged: the save button is enabled by an edited offer field only while
    ''' this is True.
    ''' </summary>
    Private IsInEditInputMode As Boolean

    ''' <summary>
    ''' Its Result becomes the quantity of each detail row added from the article list, before any
    ''' code-type override.
    ''' </summary>
    Friend WithEvents BelvevikNumPad1 As ControlsDorribex.BelvevikNumPad

    ''' <summary>
    ''' Selecting an item adds it at once. The handler returns early for text blocks and for
    ''' articles that the universal layout refuses.
    ''' </summary>
    Private Sub ListViewArt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewArt.SelectedIndexChanged
        If ListViewArt.SelectedItems.Count > 0 Then
            IsNewArtItem = True
            Dim ArtItem As ListViewItem = ListViewArt.SelectedItems(0)
            ' Dim ArtDetailKey(3) declares four elements. Rows.Find matches them in order against
            ' the key columns of SelArt, so this order must follow that key.
            Dim ArtDetailKey(3) As String
            ArtDetailKey(0) = ArtItem.SubItems(1).Text
            ArtDetailKey(1) = ArtItem.SubItems(2).Text
            ArtDetailKey(2) = ArtItem.SubItems(3).Text
            ArtDetailKey(3) = ArtItem.SubItems(4).Text
            Dim ArtRow As DataRow = DsOfferte1.SelArt.Rows.Find(ArtDetailKey)
            If Not ArtRow Is Nothing Then
                ' Text-block articles create no detail row. Their description in the customer's
                ' language is appended to the document text, and the pending edit is committed.
                If (New CodControl(CStr(ArtRow.Item("CodControl")))).CodBloccoTesto Then
                    ' The limit covers the existing document text plus the new block and its line break.
                    If txbTestoDoc.Text.Length + CStr(ArtRow.Item("Desc" & CliForLingua)).Length + vbCrLf.Length > 4000 Then
                        MsgBox("Textblock kann nicht eingefügt werden: max. Länge von 4000 Zeichen würde überschritten.")
                        Return
                    End If
                    If Not PanelTestoDoc.Visible Then PanelTestoDoc.Visible = True
                    txbTestoDoc.Text &= CStr(ArtRow.Item("Desc" & CliForLingua)) & vbCrLf
                    OfferteBindingSource.EndEdit()
                    Return
                End If
                ' In the universal layout, only articles whose MisID and ColID are both "-" are
                ' accepted.
                If CurrLayout = "universal" AndAlso (CStr(ArtRow.Item("MisID")) <> "-" Or CStr(ArtRow.Item("ColID")) <> "-") Then
                    Dim Msgs() As String = {"Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", "Artikel Auswahl"}
                    MessageBox.Show(Msgs(0), Msgs(1), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return
                End If
                ' The column handlers are detached while the new row is built and adjusted, so its
                ' defaults and later corrections do not fire them. They are attached again after
                ' the row is complete.
                RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                Dim CliForLPrezzo As String = "Prezzo"
                If CheckPrezziA1.Checked Then CliForLPrezzo = "PrezzoA1"
                GetP = New GetPrezzi.GetPrezzi
                GetP.ConnStr = SqlConn.ConnectionString
                GetP.PrezziKeys.CodControl = ArtRow!CodControl.ToString
                GetP.PrezziKeys.TabID = CliForListino
                GetP.PrezziKeys.ModID = ArtRow!ModID.ToString
                GetP.PrezziKeys.MisID = ArtRow!MisID.ToString
                GetP.PrezziKeys.ColID = ArtRow!ColID.ToString
                GetP.ChkZeroInSammel = True
                GetP.ChkPrezzoAnno = CliForLPrezzo
                GetP.ChkCompoInAllMisure = CompoInAllMisure
                GetP.Prezzi()
                ' A pricing message appears as an error when GPReturn is set and as a warning
                ' otherwise. In both cases the row is still added with whatever price GetPrezzi
                ' returned.
                If GetP.GPMessage <> "" Then
                    If GetP.GPReturn Then
                        MessageBox.Show(ArtItem.Text & ":" & vbCrLf & GetP.GPMessage, "Preisermittlung", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(ArtItem.Text & ":" & vbCrLf & GetP.GPMessage, "Preisermittlung", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                Dim Prezzo As Decimal
                If CheckPrezziA1.Checked Then
                    Prezzo = GetP.PrezziImporti.PrezzoA1
                Else
                    Prezzo = GetP.PrezziImporti.Prezzo
                End If
                Dim CodControl As String = CStr(ArtRow!CodControl)
                Dim QtaMagaz As Object = DBNull.Value
                ' The stock quantity stays DBNull unless warehouse handling is active and the
                ' article's code type manages stock.
                If MagActive AndAlso (New CodControl(CodControl)).GestMagazzino Then QtaMagaz = GetQtaMagazzino(ArtDetailKey)
                Dim MastRec As DataRowView = CType(OfferteBindingSource.Current, DataRowView)
                Dim r As DataRow = DsOfferte1.OfferteDetail.NewRow()
                With r
                    .Item("OffertaID") = MastRec.Item("ID")
                    .Item("ModID") = ArtRow.Item("ModID")
                    .Item("MisID") = ArtRow.Item("MisID")
                    .Item("ColID") = ArtRow.Item("ColID")
                    .Item("Gruppo") = ArtRow.Item("Gruppo")
                    .Item("DescMod") = ArtRow.Item("Desc" & CliForLingua)
                    .Item("DescMis") = ArtRow.Item(CliForMisDesc)
                    .Item("DescCol") = ArtRow.Item("Col" & CliForLingua)
                    .Item("Quantita") = CSng(BelvevikNumPad1.Result)
                    .Item("Prezzo") = Prezzo
                    .Item("Sconto") = 0
                    .Item("Importo") = 0
                    .Item("Note") = DBNull.Value
                    .Item("Provvigione") = 0
                    .Item("QEvaso") = 0
                    .Item("QPreparato") = 0
                    .Item("CodControl") = CodControl
                    .Item("RifDetailID") = 0
                    .Item("RifID") = 0
                    If CurrLayout = "universal" Then
                        .Item("DescMis") = ""
                        .Item("DescCol") = ""
                    End If
                    .Item("QtaMagaz") = QtaMagaz
                End With
                DsOfferte1.OfferteDetail.Rows.Add(r)
                ' The discount box holds a percentage that is stored as a fraction, so 10 becomes
                ' 0.1. A non-numeric box leaves the discount at 0.
                If IsNumeric(txbSconto.Text) Then r.Item("Sconto") = CSng(txbSconto.Text) / 100
                ' The code type overrides the defaults: text lines get no quantity and no
                ' discount, and measure-image lines get no quantity. Lines without a
                ' quantity-price get the default quantity and no discount.
                If (New CodControl(CodControl)).CodTesto Then
                    r.Item("Quantita") = 0.0F
                    r.Item("Sconto") = 0.0F
                ElseIf (New CodControl(CodControl)).CodImmMisure Then
                    r.Item("Quantita") = 0.0F
                ElseIf (New CodControl(CodControl)).CodNoQtyPrezzo Then
                    r.Item("Quantita") = CSng((New CodControl(CodControl)).QDefault)
                    r.Item("Sconto") = 0.0F
                    ' Prezzo is tested as a Boolean. A non-zero price becomes a fixed Importo and
                    ' Prezzo is zeroed, so the recalculation below does not multiply it. With no
                    ' price, the amount is a percentage of the current sum.
                    If Prezzo Then
                        r.Item("Importo") = Prezzo
                        r.Item("Prezzo") = 0D
                    Else
                        r.Item("Importo") = ImportoPercentSuSomma(CodControl)
                    End If
                End If
                If MagActive AndAlso (New CodControl(CodControl)).GestMagazzino Then r.Item("ImaIdx") = GetSemaforoMagaz(CSng(r.Item("Quantita")), CSng(r.Item("QtaMagaz")))
                ' Only lines with a price get their amount recomputed, so fixed and percentage
                ' amounts set above are kept. For example, Prezzo 50, Sconto 0.1 and Quantita 3
                ' give 50 × 0.9 × 3 = 135.00.
                If r.Item("Prezzo") <> 0 Then
                    r.Item("Importo") = CDec(Math.Round(r.Item("Prezzo") * (1 - CDbl(r.Item("Sconto"))) * r.Item("Quantita"), 2))
                ElseIf r.Item("Importo") Is DBNull.Value Then
                    r.Item("Importo") = 0D
                End If

                AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                LoadPibFoto(ArtRow, pibFoto)
                OfferteDetailBindingSource.Position = OfferteDetailBindingSource.Count - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 unless the code type carries a percentage. At the time of the call the new row is
    ''' already added but still has Importo 0, so it does not change the sum. A sign of 0 counts as
    ''' +1.
    ''' </summary>
    Private Function ImportoPercentSuSomma(ByVal CodControl As String) As Decimal
        ImportoPercentSuSomma = 0
        Dim Percent As Decimal = (New CodControl(CodControl)).PercentSuSomma
        If Percent Then
            Dim Somma As Decimal = Totali(False)
            Dim Segno As Decimal = (New CodControl(CodControl)).Segno
            If Segno = 0 Then Segno = 1
            ' With Somma 1000, Percent 3 and Segno -1, the amount is -30.00. Math.Round on a
            ' Decimal rounds midpoints to even.
            Dim Importo As Decimal = Math.Round(Somma * Percent / 100 * Segno, 2)
            ' Rounding to units shifts the amount so that sum plus amount is a whole number. For
            ' example, Somma 1234.56 at 10% gives 123.46; the total 1358.02 rounds to 1358, so the
            ' amount becomes 123.44.
            If (New CodControl(CodControl)).ArrotondAUnita Then
                Dim Totale As Decimal = Somma + Importo
                ImportoPercentSuSomma = Importo - (Totale - Math.Round(Totale, 0))
            Else
                ImportoPercentSuSomma = Importo
            End If
        End If
    End Function

    ''' <summary>
    ''' Both row handlers only refresh the displayed total, calling Totali with display True.
    ''' </summary>
    Private Sub TblDetail_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True)
    End Sub

    Private Sub TblDetail_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True)
    End Sub

    ''' <summary>
    ''' Sums Importo over the rows seen through the detail binding source, so its filter applies,
    ''' and DBNull amounts are skipped. The save button is enabled only when at least one row is
    ''' bound. The label is updated only when display is True.
    ''' </summary>
    Private Function Totali(ByVal display As Boolean) As Decimal
        Totali = 0
        Dim Provvigione As Decimal = 0
        If OfferteDetailBindingSource.Count > 0 Then
            For Each FilteredRowView As DataRowView In OfferteDetailBindingSource
                If Not FilteredRowView.Item("Importo") Is DBNull.Value Then
                    Totali += FilteredRowView.Item("Importo")
                End If
                If IsDistributor AndAlso Not FilteredRowView.Item("Importo") Is DBNull.Value AndAlso _
                    Not FilteredRowView.Item("CodControl") Is DBNull.Value AndAlso _
                        (New CodControl(CStr(FilteredRowView.Item("CodControl")))).PercentSuSomma <> 0 Then
                    Provvigione += CDec(FilteredRowView.Item("Importo")) * -1
                End If
            Next
            ToolStripButSalva.Enabled = True
        Else
            ToolStripButSalva.Enabled = False
        End If
        If display Then labTotaleDoc.Text = Totali.ToString(FormatPrezziTot)
    End Function

    ''' <summary>
    ''' Returns Gruppo and CodControl for the model joined with its article type. Both stay empty
    ''' when no row matches, or when the query fails, in which case the error is shown in a message
    ''' box. If several rows matched, the last one read wins.
    ''' </summary>
    Private Function GetDatiModello(ByVal ModID As String) As String()
        Dim ModDati() As String = New String() {"", ""}
        Dim SqlCn As New SqlConnection
        SqlCn.ConnectionString = SqlConn.ConnectionString
        Dim CmSel As New SqlCommand
        CmSel.Connection = SqlCn
        CmSel.CommandText = "SELECT dbo.Modelli.Gruppo, dbo.Modelli.ForID, dbo.TabArtTipi.CodControl FROM dbo.Modelli INNER JOIN " &
            "dbo.TabArtTipi ON dbo.Modelli.Tipo = dbo.TabArtTipi.ID WHERE (dbo.Modelli.ID = @ModID)"
        CmSel.Parameters.AddWithValue("@ModID", If(ModID, ""))
        Try
            SqlCn.Open()
            Dim MyReader As SqlDataReader = CmSel.ExecuteReader()
            While MyReader.Read()
                ModDati(0) = CStr(MyReader.Item("Gruppo"))
                ModDati(1) = CStr(MyReader.Item("CodControl"))
            End While
            MyReader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SqlCn.Close()
        End Try
        Return ModDati
    End Function

    ''' <summary>
    ''' With ClearBeforeFill False, the fill appends matching articles to SelArt instead of
    ''' replacing its rows, so rows loaded earlier stay findable. Only the first three key parts are
    ''' used.
    ''' </summary>
    Private Sub ReadArtDetail(ByVal ArtDetailKey() As Object)
        SelArtTableAdapter1.ClearBeforeFill = False
        SelArtTableAdapter1.FillByModIDMisIDColID(DsOfferte1.SelArt, CStr(ArtDetailKey(0)), _
            CStr(ArtDetailKey(1)), CStr(ArtDetailKey(2)))
    End Sub

    ''' <summary>
    ''' Returns stock in the MAIN warehouse as QIn minus QOut, so 20 and 5 give 15. It returns -999
    ''' when no row matches. It opens the shared form connection itself, so that connection must be
    ''' closed on entry; Finally closes it again.
    ''' </summary>
    Private Function GetQtaMagazzino(ByVal ArtDetail As Object) As Single
        GetQtaMagazzino = -999
        Dim SqlQmag As String = "SELECT QIn, QOut FROM ArtMagaz WHERE " & _
            "ModID = @ModID AND " & _
            "MisID = @MisID AND " & _
            "ColID = @ColID AND " & _
            "MagID = 'MAIN'"
        Dim MyCmd As New SqlCommand(SqlQmag, SqlConn)
        MyCmd.Parameters.AddWithValue("@ModID", If(CStr(ArtDetail(0)), ""))
        MyCmd.Parameters.AddWithValue("@MisID", If(CStr(ArtDetail(1)), ""))
        MyCmd.Parameters.AddWithValue("@ColID", If(CStr(ArtDetail(2)), ""))
        SqlConn.Open()
        Try
        ' With SingleRow, only the first matching row is read.
        Dim MyReader As SqlDataReader = MyCmd.ExecuteReader(CommandBehavior.SingleRow)
        MyReader.Read()
        If MyReader.HasRows Then
            GetQtaMagazzino = CSng(MyReader.Item("QIn")) - CSng(MyReader.Item("QOut"))
        End If
        MyReader.Close()
        Finally
        SqlConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Maps order quantity and stock to a state. It gives 1 when stock covers the quantity (5 of
    ''' 10) and 2 when stock is positive but short (5 of 3). It gives 3 when stock is exactly 0, and
    ''' 4 when the quantity is not positive or stock is negative, including the -999 of a missing
    ''' stock row.
    ''' </summary>
    Private Function GetSemaforoMagaz(Quantita As Single, QtaMagaz As Single) As Integer
        GetSemaforoMagaz = 0
        If Quantita > 0 And QtaMagaz >= 0 Then
            If Quantita <= QtaMagaz Then
                GetSemaforoMagaz = 1
            ElseIf Quantita > QtaMagaz AndAlso QtaMagaz > 0 Then
                GetSemaforoMagaz = 2
            Else
                GetSemaforoMagaz = 3
            End If
        Else
            GetSemaforoMagaz = 4
        End If
    End Function

    Private Sub TblMain_PositionChanged(sender As Object, e As EventArgs)
        If IsInEditMode Then OnTblMainPostionChanged()
    End Sub

    ''' <summary>
    ''' Clears the loaded detail rows whenever the current offer changes. With no current offer,
    ''' edit and delete stay disabled. An offer marked Evaso can still be edited but not deleted,
    ''' and its delete menu entry is hidden.
    ''' </summary>
    Private Sub OnTblMainPostionChanged()
        ToolStripButEdita.Enabled = False
        ToolStripButCancella.Enabled = False
        DsOfferte1.OfferteDetail.Clear()
        If OfferteBindingSource.Position > -1 Then
            If CBool(CType(OfferteBindingSource.Current, DataRowView).Item("Evaso")) Then
                ToolStripButEdita.Enabled = True
                ToolStripButCancella.Enabled = False
                Me.ToolStripMenuCancella.Visible = False
                Exit Sub
            End If
            ToolStripButEdita.Enabled = True
            ToolStripButCancella.Enabled = True
            Me.ToolStripMenuCancella.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Any main-table column change enables saving, but only while IsInEditInputMode is True.
    ''' </summary>
    Private Sub TblMain_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)
        If IsInEditInputMode Then ToolStripButSalva.Enabled = True
    End Sub

End Class
