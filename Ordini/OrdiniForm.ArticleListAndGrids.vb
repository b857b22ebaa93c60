' Runs the order form's article picker and its order-detail grid. Each article's stored picture,
' or a fallback picture, is loaded into two image lists and the picture box. Picking an article in
' the list view either appends its text to the document text or adds a priced detail row, and
' later clicks on the same article change that row's quantity. The selection handler sets
' IsNewArtItem, and the next click handler clears it instead of changing the quantity. Handlers on
' the detail and header tables are detached while this code writes rows and reattached afterwards,
' so its own writes do not re-enter them.
Imports ControlsDorribex.BelvevikGridExtension
Imports System.Data.SqlClient
Imports ControlsDorribex
Imports System.IO
Imports ClientiFornitori.ClientiFornitoriForm
Imports GetPrezzi
Imports Config
Imports TabVendite.fmPreview
Imports System.Drawing.Printing

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Suffix appended to "Desc" and "Col" to choose the language-specific description columns of
    ''' SelArt, and the key that chooses the grid caption prefix.
    ''' </summary>
    Private CliForLingua As String
    ''' <summary>
    ''' Passed as TabID to each price lookup; for distributors TblMain_ColumnChanged replaces it
    ''' with the pool customer's Listino, so later picks are priced from that list.
    ''' </summary>
    Private CliForListino As String
    ''' <summary>
    ''' Name of the SelArt column copied into DescMis of each new detail row.
    ''' </summary>
    Private CliForMisDesc As String
    Private MagActive As Boolean
    Private NoBild As String
    ''' <summary>
    ''' Written into OrdineID of every detail row created from the article list.
    ''' </summary>
    Private SelectedOrdineID As Integer
    Private IsInEditMode As Boolean     'abilita gestione eventi in ModkRighe.vb
    ''' <summary>
    ''' While true, any change to a header column enables ToolBarButton1.
    ''' </summary>
    Private IsInEditInputMode As Boolean
    Private CompoInAllMisure As Boolean
    ''' <summary>
    ''' Set when an article is selected so the click that made the selection is not counted as an
    ''' extra quantity step.
    ''' </summary>
    Private IsNewArtItem As Boolean
    ''' <summary>
    ''' Replaced on every article pick, so it holds only the most recent price lookup and its
    ''' message.
    ''' </summary>
    Private GetP As GetPrezzi.GetPrezzi
    ''' <summary>
    ''' When this is not Nothing and the detail grid becomes enabled, ToolBarButton7 is enabled as
    ''' well.
    ''' </summary>
    Private TblCopiaRighe As DataTable
    ''' <summary>
    ''' Binding manager of the header table; its Count and Current are read here, and it commits
    ''' header edits after text is appended.
    ''' </summary>
    Private bmTblMain As BindingManagerBase
    Private IsCliWithPool As Boolean
    Private IsDistributor As Boolean

    ''' <summary>
    ''' The image lists are assigned to the list view, and butSelArtOK is enabled, only after the
    ''' background work has completed, so the OK button stays unavailable while that work runs.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ListViewArt.LargeImageList = ImageLarge
        ListViewArt.SmallImageList = ImageSmall
        butSelArtOK.Enabled = True
    End Sub
    ''' <summary>
    ''' Adds exactly one image to ImageLarge and one to ImageSmall on every call. It uses the first
    ''' non-null, non-empty byte field in the order FotoCol then FotoIco, and falls back to
    ''' NoBildIma when dr is Nothing or neither field has data, so both lists always grow together.
    ''' </summary>
    Private Sub LoadIco(ByVal dr As DataRow, ByVal NoBildIma As Drawing.Bitmap)
        If Not dr Is Nothing Then
            Dim afields As String() = {"FotoCol", "FotoIco"}

            For I As Int16 = 0 To 1
                If Not dr(afields(I)) Is System.DBNull.Value Then
                    Dim ImaBuffer() As Byte = dr(afields(I))
                    If ImaBuffer.Length > 0 Then
                        ' The bytes are written into a stream that is then rewound to position 0,
                        ' because Image.FromStream reads from the stream's current position.
                        Dim ImaStream As New IO.MemoryStream(ImaBuffer.Length)

                        With ImaStream
                            .Write(ImaBuffer, 0, ImaBuffer.Length)
                            .Position = 0
                        End With

                        ' Each list gets its own Bitmap copy, which lets the decoded image be
                        ' disposed and the stream be closed right after.
                        Using Ima As System.Drawing.Image = System.Drawing.Image.FromStream(ImaStream)
                            ImageLarge.Images.Add(New System.Drawing.Bitmap(Ima))
                            ImageSmall.Images.Add(New System.Drawing.Bitmap(Ima))
                        End Using
                        ImaStream.Close()
                        ' Leaving here means FotoIco is ignored whenever FotoCol has data, and the
                        ' fallback below is skipped.
                        Exit Sub
                    End If
                End If
            Next
        End If
        ' The same NoBildIma instance goes into both lists.
        ImageLarge.Images.Add(NoBildIma)
        ImageSmall.Images.Add(NoBildIma)
    End Sub
    ''' <summary>
    ''' Uses the same field order as LoadIco but writes the result to pibFoto. It does not test dr
    ''' for Nothing, and its fallback is the image file at the path in NoBild.
    ''' </summary>
    Private Sub LoadPibFoto(ByVal dr As DataRow, ByVal FotoBox As PictureBox)
        Dim afields As String() = {"FotoCol", "FotoIco"}

        For I As Int16 = 0 To 1
            If Not dr(afields(I)) Is System.DBNull.Value Then
                Dim ImaBuffer() As Byte = dr(afields(I))
                If ImaBuffer.Length > 0 Then
                    Dim ImaStream As New IO.MemoryStream(ImaBuffer.Length)

                    With ImaStream
                        .Write(ImaBuffer, 0, ImaBuffer.Length)
                        .Position = 0
                    End With

                    Using Ima As System.Drawing.Image = System.Drawing.Image.FromStream(ImaStream)
                        SetPibFotoImage(Ima)
                    End Using
                    ImaStream.Close()
                    Exit Sub
                End If
            End If
        Next
        ' Disposing the image loaded from the file releases the file once SetPibFotoImage has
        ' taken its own copy.
        Using Ima As System.Drawing.Image = System.Drawing.Image.FromFile(NoBild)
            SetPibFotoImage(Ima)
        End Using
    End Sub
    ''' <summary>
    ''' Assigns a Bitmap copy to pibFoto before disposing the previous image, so the box never holds
    ''' a disposed image, and the caller can dispose Ima as soon as this returns.
    ''' </summary>
    Private Sub SetPibFotoImage(ByVal Ima As System.Drawing.Image)
        Dim OldIma As System.Drawing.Image = pibFoto.Image
        pibFoto.Image = New System.Drawing.Bitmap(Ima)
        If OldIma IsNot Nothing Then
            OldIma.Dispose()
        End If
    End Sub

    Private Sub butLVDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLVDetail.Click
        ListViewArt.View = View.Details
    End Sub
    Private Sub butLVImageLarge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLVImageLarge.Click
        ListViewArt.View = View.LargeIcon
    End Sub
    ''' <summary>
    ''' A repeat click on the selected article changes Quantita of the current detail row by one
    ''' step: the left button adds 1 and any other button subtracts 1, so 3 becomes 4 or 2, and 0
    ''' becomes -1. This happens only when the row's ModID, MisID and ColID equal sub-items 1 to 3
    ''' and its CodControl is CodNormale or CodRaggrArticoli.
    ''' </summary>
    Private Sub ListViewArt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewArt.MouseClick
        If ListViewArt.SelectedItems.Count > 0 Then
            Dim bm As BindingManagerBase = Me.BindingContext(DataViewOrdiniDetail)
            If bm.Position > -1 Then
                Dim dr As DataRow = CType(bm.Current, DataRowView).Row
                Dim LvItem As ListViewItem = ListViewArt.SelectedItems(0)
                Dim ItemArtCFV() As String = {LvItem.SubItems(1).Text, LvItem.SubItems(2).Text, LvItem.SubItems(3).Text, LvItem.SubItems(4).Text}
                If Not dr Is Nothing Then
                    Dim ItemCodControl As New CodControl(dr("CodControl"))
                    If ItemCodControl.CodNormale Or ItemCodControl.CodRaggrArticoli Then
                        If CStr(dr("ModID")) = LvItem.SubItems(1).Text AndAlso CStr(dr("MisID")) = LvItem.SubItems(2).Text AndAlso CStr(dr("ColID")) = LvItem.SubItems(3).Text Then
                            ' The first click after a selection is used up here, because the
                            ' selection handler has already added the row with the number-pad
                            ' quantity.
                            If IsNewArtItem Then
                                IsNewArtItem = False
                            Else
                                If e.Button = MouseButtons.Left Then 'per intanto cosi
                                    dr("Quantita") = CSng(dr("Quantita")) + 1
                                Else
                                    dr("Quantita") = CSng(dr("Quantita")) - 1
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Finds the picked article in SelArt using sub-items 1 to 4 as the key values. A text-block
    ''' article is appended to the document text; any other article becomes a new, priced detail
    ''' row, unless the document layout rejects it.
    ''' </summary>
    Private Sub ListViewArt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewArt.SelectedIndexChanged
        If ListViewArt.SelectedItems.Count > 0 Then
            IsNewArtItem = True
            Dim LvItem As ListViewItem = ListViewArt.SelectedItems(0)
            Dim ItemArtCFV() As String = {LvItem.SubItems(1).Text, LvItem.SubItems(2).Text, LvItem.SubItems(3).Text, LvItem.SubItems(4).Text}
            Dim AddRow As DataRow = Me.DsOrdini1.SelArt.Rows.Find(ItemArtCFV)
            If Not AddRow Is Nothing Then
                Dim ItemCodControl As New CodControl(AddRow("CodControl"))
                If ItemCodControl.CodBloccoTesto Then
                    ' Both lengths are counted together: 3990 characters of existing text plus a
                    ' 20-character description gives 4010, so a message is shown and nothing is
                    ' appended.
                    If Me.txbTestoDoc.Text.Length + CStr(AddRow("Desc" & CliForLingua)).Length > 4000 Then
                        MsgBox("Textblock kann nicht eingefügt werden: max. Länge 4000 Zeichen.")
                        Exit Sub
                    End If
                    If Me.PanelTestoDoc.Visible = False Then
                        Me.PanelTestoDoc.Visible = True
                    End If
                    Me.txbTestoDoc.Text += CStr(AddRow("Desc" & CliForLingua)) & Chr(13) & Chr(10)
                    ' Commits the header's current-row edit after the text change.
                    Me.bmTblMain.EndCurrentEdit()
                Else
                    ' In the "universal" layout, an article whose MisID or ColID is anything other
                    ' than "-" is refused with an error message.
                    If CurrLayout = "universal" AndAlso (CStr(AddRow("MisID")) <> "-" Or CStr(AddRow("ColID")) <> "-") Then
                        MessageBox.Show("Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", "Artikel Auswahl", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' The same checkbox chooses both the price column the lookup uses and,
                        ' further down, which returned amount goes into the row.
                        Dim Prezzo As String = "Prezzo"
                        If Me.CheckPrezziA1.Checked Then
                            Prezzo = "PrezzoA1"
                        End If

                        GetP = New GetPrezzi.GetPrezzi
                        GetP.ConnStr = Me.SqlConn.ConnectionString
                        GetP.PrezziKeys.CodControl = AddRow("CodControl").ToString
                        GetP.PrezziKeys.TabID = Me.CliForListino
                        GetP.PrezziKeys.ModID = AddRow("ModID").ToString
                        GetP.PrezziKeys.MisID = AddRow("MisID").ToString
                        GetP.PrezziKeys.ColID = AddRow("ColID").ToString
                        GetP.ChkZeroInSammel = True
                        GetP.ChkPrezzoAnno = Prezzo
                        GetP.ChkCompoInAllMisure = CompoInAllMisure
                        GetP.Prezzi()
                        ' A non-empty message is shown as an error when GPReturn is non-zero and
                        ' as a warning otherwise; in both cases the row is still added with the
                        ' returned price.
                        If GetP.GPMessage <> "" Then
                            If GetP.GPReturn <> 0 Then
                                MessageBox.Show(LvItem.Text & ":" & Chr(13) & Chr(10) & GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show(LvItem.Text & ":" & Chr(13) & Chr(10) & GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If

                        Dim ItemPrezzo As Decimal
                        If Me.CheckPrezziA1.Checked Then
                            ItemPrezzo = GetP.PrezziImporti.PrezzoA1
                        Else
                            ItemPrezzo = GetP.PrezziImporti.Prezzo
                        End If

                        Dim ItemCodControlString As String = AddRow("CodControl")
                        ' QtaMagaz stays DBNull unless stock handling is active on the form and
                        ' the article's CodControl enables it.
                        Dim ItemQtaMagaz As Object = System.DBNull.Value
                        If Me.MagActive AndAlso ItemCodControl.GestMagazzino Then
                            ItemQtaMagaz = GetQtaMagazzino(ItemArtCFV)
                        End If
                        Dim ItemDescMod As String = AddRow("Desc" & CliForLingua)
                        Dim ItemSconto As Single = CType(Me.txbSconto.Text, Single) / 100

                        'start aggiunta
                        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        ' Detaching the column handlers keeps the setup writes, the type-specific
                        ' overrides and the Importo calculation below from firing
                        ' TblDetail_ColumnChanging and TblDetail_ColumnChanged; they are
                        ' reattached once the row is complete.
                        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        Dim NewRow As DataRow
                        ' Every column gets a value before Add. Sconto and Importo start at 0 and
                        ' receive their real values after the row is in the table.
                        NewRow = DsOrdini1.OrdiniDetail.NewRow
                        NewRow("OrdineID") = Me.SelectedOrdineID
                        NewRow("ModID") = AddRow("ModID")
                        NewRow("MisID") = AddRow("MisID")
                        NewRow("ColID") = AddRow("ColID")
                        NewRow("DescMod") = ItemDescMod
                        NewRow("DescMis") = AddRow(Me.CliForMisDesc)
                        NewRow("DescCol") = AddRow("Col" & CliForLingua)
                        ' The number-pad result is the default quantity; the CodControl checks
                        ' below may replace it.
                        NewRow("Quantita") = CType(Me.BelvevikNumPad1.Result, Single)
                        NewRow("Prezzo") = ItemPrezzo
                        NewRow("Sconto") = 0
                        NewRow("Importo") = 0
                        NewRow("Note") = DBNull.Value
                        NewRow("Provvigione") = 0
                        NewRow("QEvaso") = 0
                        NewRow("QPreparato") = 0
                        NewRow("CodControl") = AddRow("CodControl")
                        NewRow("Gruppo") = AddRow("Gruppo")
                        NewRow("OffDetailID") = 0
                        NewRow("OffID") = 0
                        NewRow("DescUnica") = ""
                        ' The universal layout keeps no size or colour descriptions on the row.
                        If CurrLayout = "universal" Then
                            NewRow("DescMis") = ""
                            NewRow("DescCol") = ""
                        End If
                        NewRow("OrdiniForID") = 0
                        NewRow("QtaMagaz") = ItemQtaMagaz

                        DsOrdini1.OrdiniDetail.Rows.Add(NewRow)

                        ' txbSconto holds a percentage, so "10" gives 0.1. It must parse as a
                        ' number, and it is read before the row is added to the table.
                        NewRow("Sconto") = ItemSconto
                        ' The branches are tested in order, and only the first matching one
                        ' applies. CodTesto zeroes quantity and discount. CodImmMisure zeroes only
                        ' the quantity. CodNoQtyPrezzo uses QDefault with no discount, and either
                        ' moves a non-zero price into Importo, leaving Prezzo at 0, or takes
                        ' Importo from ImportoPercentSuSomma.
                        If ItemCodControl.CodTesto Then
                            NewRow("Quantita") = 0.0F
                            NewRow("Sconto") = 0.0F
                        ElseIf ItemCodControl.CodImmMisure Then
                            NewRow("Quantita") = 0.0F
                        ElseIf ItemCodControl.CodNoQtyPrezzo Then
                            NewRow("Quantita") = CType(ItemCodControl.QDefault, Single)
                            NewRow("Sconto") = 0.0F
                            If ItemPrezzo <> 0 Then
                                NewRow("Importo") = ItemPrezzo
                                NewRow("Prezzo") = 0D
                            Else
                                NewRow("Importo") = ImportoPercentSuSomma(ItemCodControlString)
                            End If
                        End If
                        If Me.MagActive AndAlso ItemCodControl.GestMagazzino Then
                            ' The stock indicator is computed from the final quantity, after any
                            ' override above, and the stock value read earlier.
                            NewRow("ImaIdx") = GetSemaforoMagaz(NewRow("Quantita"), NewRow("QtaMagaz"))
                        End If
                        ' Importo is Prezzo times (1 minus Sconto) times Quantita, rounded to 2
                        ' decimals: 12.50 × 0.9 × 3 gives 33.75. When Prezzo is 0, the Importo set
                        ' earlier is kept, and a DBNull there becomes 0.
                        If NewRow("Prezzo") <> 0 Then
                            NewRow("Importo") = CDec(Math.Round(NewRow("Prezzo") * (1 - CDbl(NewRow("Sconto"))) * NewRow("Quantita"), 2))
                        Else
                            If NewRow("Importo") Is DBNull.Value Then
                                NewRow("Importo") = 0D
                            End If
                        End If

                        AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        ' Shows the picked article's picture in pibFoto.
                        Me.LoadPibFoto(AddRow, Me.pibFoto)

                        ' Moves the detail grid's position to its last row, which makes it the
                        ' current row that ListViewArt_MouseClick edits.
                        Dim BMDetail As BindingManagerBase = Me.BindingContext(DataGridOrdiniDetail.DataSource, DataGridOrdiniDetail.DataMember)
                        BMDetail.Position = BMDetail.Count - 1
                        'end aggiunta
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The prefix depends on CliForLingua, and an unlisted language gives an empty prefix. Name,
    ''' place and phone are joined with no separator; only the "Deu" and "Ita" prefixes begin with a
    ''' space.
    ''' </summary>
    Private Sub SetupDataGridOrdiniDetailCaption(ByVal RagioneSoc As String, ByVal Localita As String, ByVal Telefono As String)
        Dim Caption As String = ""
        Select Case CliForLingua
            Case "Deu"
                Caption = " Neue Bestellung"
            Case "Ita"
                Caption = " nuovo ordine"
            Case "Eng"
                Caption = "new order"
            Case "Esp"
                Caption = "nuevo pedido"
            Case "Fra"
                Caption = "nouvelle commande"
        End Select

        DataGridOrdiniDetail.CaptionText = Caption & RagioneSoc & Localita & Telefono
    End Sub
    ''' <summary>
    ''' Column indexes 4 and 6 of DataGridOrdini get explanatory tooltip text over both the header
    ''' and the cells; any other position passes an empty string to SetToolTipChanged.
    ''' </summary>
    Private Sub DataGridOrdini_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdini.MouseMove
        Dim ToolTipTxt As String = ""
        Dim hti As DataGrid.HitTestInfo = DataGridOrdini.HitTest(e.X, e.Y)

        If hti.Type = Windows.Forms.DataGrid.HitTestType.ColumnHeader Or hti.Type = Windows.Forms.DataGrid.HitTestType.Cell Then
            Select Case hti.Column
                Case 4
                    ToolTipTxt = "Zähler (nicht Nummer) des Übernahmedokuments: Auftrag oder Rechnung." & Chr(13) & Chr(10) & "Wird gesetzt auch wenn nur eine Bestellzeile übernommen wurde."

                Case 6
                    ToolTipTxt = "Als erledigt wird die Bestellung erst dann betrachtet, wenn die Mengen der darin enthaltenen Zeilen zur Gänze ausgeliefert wurden." & Chr(13) & Chr(10) & "(Mengenkontrolle erfolgt nur in der Übernahme Bestellung->Auftrag," & Chr(13) & Chr(10) & "Übernahmen Bestellung->Rechnung werden hier nie als erledigt markiert)"
            End Select
        End If

        SetToolTipChanged(ToolTip1, DataGridOrdini, ToolTipTxt)
    End Sub
    Private Sub DataGridOrdini_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdini.MouseUp
        Dim hti As DataGrid.HitTestInfo = DataGridOrdini.HitTest(e.X, e.Y)

        If hti.Type = Windows.Forms.DataGrid.HitTestType.Cell Or hti.Type = Windows.Forms.DataGrid.HitTestType.RowHeader Then
        End If
    End Sub
    ''' <summary>
    ''' Shows one message box for each row of ClientiWeb and then of OrdiniWeb, giving its ID and
    ''' Trasferito values.
    ''' </summary>
    Private Sub Test()
        For Each row As DataRow In Me.DsOrdini1.ClientiWeb.Rows
            MsgBox("Clienti " & row("ID").ToString & " trasferito=" & row("Trasferito").ToString)
        Next row

        For Each row As DataRow In Me.DsOrdini1.OrdiniWeb.Rows
            MsgBox("Ordini " & row("ID").ToString & " trasferito=" & row("Trasferito").ToString)
        Next row
    End Sub
    ''' <summary>
    ''' Header position changes are acted on only while IsInEditMode is true.
    ''' </summary>
    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.IsInEditMode Then
            Me.OnTblMainPostionChanged()
        End If
    End Sub
    ''' <summary>
    ''' When the header has at least one row, it empties the detail table and enables ToolBarButton2
    ''' and ToolBarButton3; with an empty header nothing changes.
    ''' </summary>
    Private Sub OnTblMainPostionChanged()
        If Me.bmTblMain.Count > 0 Then
            Dim drv As DataRowView = CType(Me.bmTblMain.Current, DataRowView)

            Me.DsOrdini1.OrdiniDetail.Clear()

            Me.ToolBarButton2.Enabled = True
            Me.ToolBarButton3.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' For a non-null PoolCliID, the handler detaches itself while it writes the shipping columns
    ''' of the same row, so those writes do not call it again. The pool-list branch and the
    ''' distributor branch can both run, and the distributor branch runs second, so its values win.
    ''' </summary>
    Private Sub TblMain_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If IsInEditInputMode Then
            ToolBarButton1.Enabled = True
        End If

        If e.Column.ColumnName = "PoolCliID" Then
            Dim currdr As DataRow = e.Row
            If currdr("PoolCliID") IsNot System.DBNull.Value Then 'changed value
                RemoveHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged
                If IsCliWithPool AndAlso Me.bmTblMain.Count > 0 Then

                    Dim drist As DataRow = DsOrdini1.SelCliPool.FindByID(currdr("PoolCliID"))
                    currdr.BeginEdit()
                    ' The choice is made from ComboPoolCli.SelectedValue, not from the row: a
                    ' value of 0 clears the shipping fields, and any other value copies them from
                    ' the SelCliPool row with the matching ID.
                    If ComboPoolCli.SelectedValue = 0 Then
                        currdr("SpedNome") = DBNull.Value
                        currdr("SpedInd") = DBNull.Value
                        currdr("SpedLoc") = DBNull.Value
                        currdr("SpedCap") = DBNull.Value
                        currdr("SpedProv") = DBNull.Value
                    Else
                        currdr("SpedNome") = drist("RagioneSoc")
                        currdr("SpedInd") = drist("Indirizzo")
                        currdr("SpedLoc") = drist("Localita")
                        currdr("SpedCap") = drist("Cap")
                        currdr("SpedProv") = drist("Provincia")
                    End If
                    currdr.EndEdit()
                End If
                If IsDistributor Then
                    ' The distributor branch also copies the pool customer's price list, so the
                    ' price lookups for later article picks use that list.
                    Dim drclipool As DataRow = GetPoolCliRow(currdr("PoolCliID"))
                    If Not drclipool Is Nothing Then
                        currdr("PoolCliDesc") = drclipool("RagioneSoc")
                        currdr("PoolCliListino") = drclipool("Listino")
                        currdr("SpedNome") = drclipool("RagioneSoc")
                        currdr("SpedInd") = drclipool("Indirizzo")
                        currdr("SpedLoc") = drclipool("Localita")
                        currdr("SpedCap") = drclipool("Cap")
                        currdr("SpedProv") = drclipool("Provincia")
                        'set CliForListino for Codice4 Articoli
                        Me.CliForListino = currdr("PoolCliListino")
                    Else
                        currdr("PoolCliDesc") = DBNull.Value
                        currdr("PoolCliListino") = DBNull.Value
                    End If
                End If
                AddHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged
            End If
        End If
    End Sub
    ''' <summary>
    ''' All three editable columns are first reset to writable. They are then locked when the
    ''' current detail row has a non-zero QEvaso and is not Detached. IsCodTesto becomes 1 for a
    ''' CodTesto row and is -1 otherwise, including when the grid is empty.
    ''' </summary>
    Private Sub ChkCodiceReadOnly(ByVal cc As Integer)
        Dim bm As BindingManagerBase = Me.BindingContext(DataGridOrdiniDetail.DataSource, DataGridOrdiniDetail.DataMember)

        DataGridTextBoxColumn6.ReadOnly = False 'Sconto
        DataGridTextBoxColumn7.ReadOnly = False 'Quantita
        DataGridTextBoxColumn8.ReadOnly = False 'Note

        If bm.Count > 0 Then
            Dim dr As DataRow = CType(bm.Current, DataRowView).Row
            Dim QEvasoFound As Boolean = False
            If Not dr("QEvaso") Is DBNull.Value AndAlso CSng(dr("QEvaso")) <> 0 Then
                QEvasoFound = True
            End If
            ' A Detached row stays editable even when QEvaso is set.
            If dr.RowState <> DataRowState.Detached Then
                If QEvasoFound Then
                    DataGridTextBoxColumn6.ReadOnly = True 'Sconto
                    DataGridTextBoxColumn7.ReadOnly = True 'Quantita
                    DataGridTextBoxColumn8.ReadOnly = True 'Note
                End If
            End If
        End If

        Me.IsCodTesto = -1
        If bm.Count > 0 Then
            Dim dr As DataRow = CType(bm.Current, DataRowView).Row

            If Not dr("CodControl") Is System.DBNull.Value AndAlso New CodControl(dr("CodControl")).CodTesto Then
                Me.IsCodTesto = 1
            End If
        End If

    End Sub
    ''' <summary>
    ''' The toolbar buttons follow the grid's Enabled state, but ToolBarButton7 also needs copied
    ''' rows in TblCopiaRighe. Disabling the grid also hides the document-text panel.
    ''' </summary>
    Private Sub DataGridOrdiniDetail_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOrdiniDetail.EnabledChanged
        If Me.DataGridOrdiniDetail.Enabled Then
            ToolBarButton6.Enabled = True
            ToolBarButton8.Enabled = True
            If Not Me.TblCopiaRighe Is Nothing Then
                ToolBarButton7.Enabled = True
            End If
            Me.ToolBarButton10.Enabled = True
            Me.ToolBarButton11.Enabled = True
        Else
            ToolBarButton6.Enabled = False
            ToolBarButton7.Enabled = False
            ToolBarButton8.Enabled = False
            Me.ToolBarButton10.Enabled = False
            Me.ToolBarButton11.Enabled = False
            Me.PanelTestoDoc.Visible = False
        End If
        Me.LinkTestoDoc.Enabled = Me.DataGridOrdiniDetail.Enabled
    End Sub
    ''' <summary>
    ''' Entering the grid always moves the current cell to column 0 of the current row.
    ''' </summary>
    Private Sub DataGridOrdiniDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOrdiniDetail.Enter
        If DataGridOrdiniDetail.CurrentCell.ColumnNumber <> 0 Then
            DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, 0)
        End If
    End Sub
End Class
