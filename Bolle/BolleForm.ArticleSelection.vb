' Lets the user choose articles for a delivery-note form and turns a pick into a priced detail
' line. LoadGruppo or CercaSubArt fills the shared SelArt table. butSelArtOK_Click hands the
' visible rows to BackgroundWorker1, which loads one thumbnail per row; RunWorkerCompleted then
' attaches the image lists and re-enables the controls. Picking a list item in
' ListViewArt_SelectedIndexChanged prices the article through GetPrezzi and appends a BolleDetail
' row. The flag IsNewArtItem, set there, makes ListViewArt_MouseClick ignore the click that made
' the selection. The remaining handlers number the grid rows and keep header fields and dependent
' tables in step.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports GetPrezzi.GetPrezzi
Imports PDFCreator.ComWrapper
Imports System.ComponentModel
Imports System.Drawing

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns at once while the worker is still loading images, so SelArt is never refilled under
    ''' it.
    ''' </summary>
    Private Sub LoadGruppo()

        If ComboGruppo.SelectedValue Is Nothing OrElse BackgroundWorker1.IsBusy Then
            Exit Sub
        End If

        DsBolle1.SelArt.Clear()
        ListViewArt.Items.Clear()

        ' When the group is being reloaded, the combos are reset and the list stays empty.
        If IsLoadingGruppo Then
            ComboGruppo.SelectedIndex = -1
            ComboMisura.SelectedIndex = -1
            ComboColore.SelectedIndex = -1
            Exit Sub
        End If

        Dim SaveSQL As String = SqlSelectCommand11.CommandText
        ' Single quotes are doubled so the group ID stays inside the N'...' literal, e.g. O'Neil
        ' becomes O''Neil.
        Dim GrID As String = ComboGruppo.SelectedValue.ToString.Replace("'", "''")
        SqlSelectCommand11.CommandText &= " WHERE (Gruppo = N'" & GrID & "') ORDER BY ModID, ColID, MisID"
        Try
            daSelArt.Fill(DsBolle1.SelArt)
        Finally
            SqlSelectCommand11.CommandText = SaveSQL
        End Try

        ' Both lookup tables start with the "all" entry and are keyed on ID, so Rows.Find below
        ' adds each size or colour only once.
        TblMisure = New DataTable
        TblColori = New DataTable
        TblMisure.Columns.Add("ID", GetType(String))
        TblMisure.Columns.Add("Desc", GetType(String))
        TblMisure.PrimaryKey = New DataColumn() {TblMisure.Columns("ID")}
        Dim NewRowM As DataRow = TblMisure.NewRow
        NewRowM("ID") = AllMisure
        NewRowM("Desc") = AllMisure
        TblMisure.Rows.Add(NewRowM)
        TblColori.Columns.Add("ID", GetType(String))
        TblColori.Columns.Add("Desc", GetType(String))
        TblColori.PrimaryKey = New DataColumn() {TblColori.Columns("ID")}
        Dim NewRowC As DataRow = TblColori.NewRow
        NewRowC("ID") = AllColori
        NewRowC("Desc") = AllColori
        TblColori.Rows.Add(NewRowC)

        For Each dr As DataRow In DsBolle1.SelArt.Rows
            Dim objCodControl As New Config.CodControl(dr("CodControl"))
            ' Only rows flagged VisibileVendita feed the filters, matching what butSelArtOK_Click
            ' will list.
            If objCodControl.VisibileVendita Then
                If TblMisure.Rows.Find(dr("MisID")) Is Nothing Then
                    Dim NewRow As DataRow = TblMisure.NewRow
                    NewRow("ID") = dr("MisID")
                    ' Shown text is the description followed by the ID in parentheses, e.g. "Large
                    ' (42)".
                    NewRow("Desc") = dr(CliForMisDesc) & " (" & dr("MisID") & ")"
                    TblMisure.Rows.Add(NewRow)
                End If
                If TblColori.Rows.Find(dr("ColID")) Is Nothing Then
                    Dim NewRow As DataRow = TblColori.NewRow
                    NewRow("ID") = dr("ColID")
                    NewRow("Desc") = dr("Col" & CliForLingua) & " (" & dr("ColID") & ")"
                    TblColori.Rows.Add(NewRow)
                End If
            End If
        Next
        TblMisure.DefaultView.Sort = "ID"
        ComboMisura.DataSource = TblMisure
        ComboMisura.DisplayMember = "Desc"
        ComboMisura.ValueMember = "ID"
        ComboMisura.DropDownWidth = 128
        ' Selects the "all" entry so the first OK lists the whole group.
        ComboMisura.SelectedIndex = ComboMisura.FindStringExact(AllMisure)
        TblColori.DefaultView.Sort = "Desc"
        ComboColore.DataSource = TblColori
        ComboColore.DisplayMember = "Desc"
        ComboColore.ValueMember = "ID"
        ComboColore.DropDownWidth = CODTESTOSHIFT
        ComboColore.SelectedIndex = ComboColore.FindStringExact(AllColori)

    End Sub

    Private Sub butSelArtOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelArtOK.Click

        ListViewArt.Items.Clear()
        ImageSmall.Images.Clear()
        ImageLarge.Images.Clear()
        ListViewArt.LargeImageList = Nothing
        ListViewArt.SmallImageList = Nothing

        Dim ArrList As New ArrayList
        butSelArtOK.Enabled = False
        ComboGruppo.Enabled = False
        ComboProdCat.Enabled = False

        Dim idx As Int16 = 0
        For Each dr As DataRow In DsBolle1.SelArt.Rows
            ' A combo with no value, or set to its "all" entry, matches every row. Otherwise the
            ' row's MisID or ColID must equal it, and both conditions must hold.
            If ((ComboMisura.SelectedValue Is Nothing OrElse ComboMisura.SelectedValue = AllMisure OrElse ComboMisura.SelectedValue = dr("MisID")) And (ComboColore.SelectedValue Is Nothing OrElse ComboColore.SelectedValue = AllColori OrElse ComboColore.SelectedValue = dr("ColID"))) Then
                Dim objCodControl As New Config.CodControl(dr("CodControl"))
                If objCodControl.VisibileVendita Then
                    ' The image index idx counts only the rows added. LoadIco adds exactly one
                    ' image per key in the same order, so item n shows image n.
                    Dim lvi As New ListViewItem(dr("ModID").ToString & " " & dr("Desc" & CliForLingua).ToString.Trim & " " & dr(CliForMisDesc).ToString & " " & dr("Col" & CliForLingua).ToString, idx)
                    ListViewArt.Items.Add(lvi)
                    lvi.SubItems.Add(dr("ModID").ToString)
                    lvi.SubItems.Add(dr("MisID").ToString)
                    lvi.SubItems.Add(dr("ColID").ToString)
                    lvi.SubItems.Add(dr("Gruppo").ToString)
                    ' The four fields are packed into one string, which DoWork splits back to look
                    ' the row up by its composite key.
                    Dim ArgStr As String = dr("ModID") & "|" & dr("MisID") & "|" & dr("ColID") & "|" & dr("Gruppo")
                    ArrList.Add(ArgStr)
                    idx += 1
                End If
            End If
        Next

        ' The lists stay detached and the buttons disabled until RunWorkerCompleted.
        BackgroundWorker1.RunWorkerAsync(ArrList)

    End Sub

    ''' <summary>
    ''' Returns False without touching the list when the worker is busy or the user answers No. An
    ''' empty Msg skips the question.
    ''' </summary>
    Private Function CercaSubArt(ByVal SubArt As String, ByVal Msg As String) As Boolean

        If BackgroundWorker1.IsBusy Then Return False

        If Msg <> "" Then
            ' Message and caption are built as one string and split on "|".
            Dim ar() As String = (Msg & _
                                vbCrLf & vbCrLf & _
                                "Alle Artikel '" & SubArt & "' anzeigen?|" & _
                                "suche Artikel").Split("|")
            ' Button2 makes No the default answer.
            Select Case MessageBox.Show(ar(0), ar(1), _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                Case Windows.Forms.DialogResult.No
                    Return False
            End Select
        End If

        ListViewArt.Items.Clear()
        ImageSmall.Images.Clear()
        ImageLarge.Images.Clear()
        ListViewArt.LargeImageList = Nothing
        ListViewArt.SmallImageList = Nothing

        DsBolle1.SelArt.Clear()
        Dim SaveSQL As String = SqlSelectCommand11.CommandText
        SqlSelectCommand11.CommandText &= " WHERE (ModID LIKE @SubArt) ORDER BY ModID, ColID, MisID"
        ' The trailing % turns the search into a prefix match, e.g. "AB" finds "AB12" and "AB-7".
        Dim SubArtParam As SqlParameter = SqlSelectCommand11.Parameters.AddWithValue("@SubArt", SubArt & "%")
        Try
            daSelArt.Fill(DsBolle1.SelArt)
        Finally
            SqlSelectCommand11.CommandText = SaveSQL
            ' The parameter is removed together with the text restore, so a later Fill does not
            ' carry an unused @SubArt.
            SqlSelectCommand11.Parameters.Remove(SubArtParam)
        End Try

        ' No worker is started here, so the image lists stay empty and detached after this search.
        Dim idx As Int16 = 0
        For Each dr As DataRow In DsBolle1.SelArt.Rows
            Dim objCodControl As New Config.CodControl(dr("CodControl"))
            If objCodControl.VisibileVendita Then
                Dim lvi As New ListViewItem(dr("ModID").ToString & " " & dr("Desc" & CliForLingua).ToString.Trim & " " & dr(CliForMisDesc).ToString & " " & dr("Col" & CliForLingua).ToString, idx)
                ListViewArt.Items.Add(lvi)
                lvi.SubItems.Add(dr("ModID").ToString)
                lvi.SubItems.Add(dr("MisID").ToString)
                lvi.SubItems.Add(dr("ColID").ToString)
                lvi.SubItems.Add(dr("Gruppo").ToString)
                idx += 1
            End If
        Next

        Return True

    End Function

    Private NoBildIma As Bitmap

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, _
                                         ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' Each entry is "ModID|MisID|ColID|Gruppo" as built in butSelArtOK_Click.
        Dim ArrList As ArrayList = e.Argument
        ' Loaded once, as a copy that leaves the file free, and shared by every article without a
        ' photo. The image lists keep referring to it, so it is not disposed here.
        If NoBildIma Is Nothing Then
            Using NoBildFile As Image = Image.FromFile(NoBild)
                NoBildIma = New Bitmap(NoBildFile)
            End Using
        End If
        For Each arg As String In ArrList
            Dim ar() As String = arg.Split("|")
            Dim dr As DataRow = DsBolle1.SelArt.FindByModIDMisIDColIDGruppo(ar(0), ar(1), ar(2), ar(3))
            LoadIco(dr, NoBildIma)
        Next
        ArrList = Nothing

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, _
                                                     ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' Reattaching only now lets the icons appear together once every image has been added.
        ListViewArt.LargeImageList = ImageLarge
        ListViewArt.SmallImageList = ImageSmall

        ' Re-enables the controls disabled in butSelArtOK_Click.
        butSelArtOK.Enabled = True
        ComboGruppo.Enabled = True
        ComboProdCat.Enabled = True

    End Sub

    ''' <summary>
    ''' Adds exactly one image to each list per call, the article's own or the placeholder, keeping
    ''' image indexes aligned with list items.
    ''' </summary>
    Private Sub LoadIco(ByVal dr As DataRow, ByVal NoBildIma As Bitmap)

        If dr IsNot Nothing Then
            ' FotoCol is tried first. FotoIco is used only when FotoCol is null or empty.
            Dim ar() As String = {"FotoCol", "FotoIco"}
            For i As Int16 = 0 To 1
                If Not dr(ar(i)) Is DBNull.Value Then
                    Dim data As Byte() = dr(ar(i))
                    If data.Length > 0 Then
                        Dim ms As New MemoryStream(data.Length)
                        ms.Write(data, 0, data.Length)

                        ' The same stream feeds both lists.
                        ImageLarge.Images.Add(Image.FromStream(ms))
                        ImageSmall.Images.Add(Image.FromStream(ms))
                        ms.Close()
                        ' Leaving here skips the placeholder, so only one image is added.
                        Exit Sub
                    End If
                End If
            Next

        End If

        ' Also reached when the row was not found, so a missing row still takes up one index.
        ImageLarge.Images.Add(NoBildIma)
        ImageSmall.Images.Add(NoBildIma)

    End Sub

    Private Sub LoadPibFoto(ByVal dr As DataRow, ByVal PicFoto As System.Windows.Forms.PictureBox)

        ' Same photo order as LoadIco: FotoCol, then FotoIco, then the image file at NoBild.
        Dim ar() As String = {"FotoCol", "FotoIco"}
        For i As Int16 = 0 To 1
            If Not dr(ar(i)) Is DBNull.Value Then
                Dim data As Byte() = dr(ar(i))
                If data.Length > 0 Then
                    Dim ms As New MemoryStream(data.Length)
                    ms.Write(data, 0, data.Length)

                    pibFoto.Image = Image.FromStream(ms)
                    ms.Close()
                    Exit Sub
                End If
            End If
        Next

        pibFoto.Image = Image.FromFile(NoBild)

    End Sub

    Private Sub butLVDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLVDetail.Click

        ListViewArt.View = View.Details

    End Sub

    Private Sub butLVImageLarge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butLVImageLarge.Click

        ListViewArt.View = View.LargeIcon

    End Sub

    Private Sub ListViewArt_MouseClick(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewArt.MouseClick

        If ListViewArt.SelectedItems.Count > 0 Then

            ' The current row of the detail view is the line last added or selected in the grid.
            Dim bm As BindingManagerBase = Me.BindingContext(DataViewDetail)
            If bm.Position > -1 Then
                Dim dr As DataRow = CType(bm.Current, DataRowView).Row
                Dim lvi As ListViewItem = ListViewArt.SelectedItems(0)
                Dim ArgArray() As String = {lvi.SubItems(1).Text, lvi.SubItems(2).Text, lvi.SubItems(3).Text, lvi.SubItems(4).Text}
                If dr IsNot Nothing Then
                    ' Click counting applies only to normal and grouped-article codes.
                    If New Config.CodControl(dr("CodControl")).CodNormale Or New Config.CodControl(dr("CodControl")).CodRaggrArticoli Then
                        ' The click counts only when the current detail line is the same article
                        ' as the selected list item.
                        If dr("ModID") = lvi.SubItems(1).Text AndAlso dr("MisID") = lvi.SubItems(2).Text AndAlso dr("ColID") = lvi.SubItems(3).Text Then
                            ' The click that selected the item already added the line, so it is
                            ' consumed here and only later clicks change the quantity.
                            If IsNewArtItem Then
                                IsNewArtItem = False
                                Exit Sub
                            Else
                                ' Left click adds one, any other button subtracts one. For
                                ' example, a line created with 2 becomes 3 after one further left
                                ' click.
                                If e.Button = Windows.Forms.MouseButtons.Left Then
                                    dr("Quantita") += 1
                                Else
                                    dr("Quantita") -= 1
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub ListViewArt_SelectedIndexChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) Handles ListViewArt.SelectedIndexChanged

        If ListViewArt.SelectedItems.Count > 0 Then

            IsNewArtItem = True
            Dim lvi As ListViewItem = ListViewArt.SelectedItems(0)
            Dim ArgArray() As String = {lvi.SubItems(1).Text, lvi.SubItems(2).Text, lvi.SubItems(3).Text, lvi.SubItems(4).Text}
            ' Find with a four-value array relies on SelArt's key being ModID, MisID, ColID,
            ' Gruppo in that order.
            Dim dr As DataRow = DsBolle1.SelArt.Rows.Find(ArgArray)
            If dr Is Nothing Then Exit Sub

            ' ****** Bloc text *********************************
            If New Config.CodControl(dr("CodControl")).CodBloccoTesto Then
                ' The document text is capped at 4000 characters. For example, 3990 existing plus
                ' a 15-character block would give 4005, so the block is refused.
                If txbTestoDoc.Text.Length + CStr(dr("Desc" & CliForLingua)).Length > 4000 Then
                    MsgBox("Textblock kann nicht eingefügt werden: " & _
                           "max. Länge von 4000 Zeichen würde überschritten.")
                Else
                    If Not PanelTestoDoc.Visible Then
                        PanelTestoDoc.Visible = True
                    End If
                    txbTestoDoc.Text &= CStr(dr("Desc" & CliForLingua)) & vbCrLf
                    ' Pushes the edited text into the current header row.
                    bmTblMain.EndCurrentEdit()
                End If
                ' Text blocks never create a detail line.
                Exit Sub
            End If
            ' **************************************************
            If CurrLayout = "universal" AndAlso (CStr(dr("MisID")) <> "-" Or CStr(dr("ColID")) <> "-") Then
                ' ********** nicht erlaubte Arikel *************
                Dim ar() As String = {"Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", _
                                      "Artikel Auswahl"}
                MessageBox.Show(ar(0), ar(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The A1 price is used when either A1 checkbox is ticked. The same test chooses the
            ' price read back below.
            Dim ChkPrezzoAnno As String = "Prezzo"
            If CheckPrezziA1_Comm.Checked Or CheckPrezziA1_Cash.Checked Then
                ChkPrezzoAnno = "PrezzoA1"
            End If
            ' ******* prezzo function *************************
            ' create new prezzo obj/struct class
            GetP = New GetPrezzi.GetPrezzi
            GetP.ConnStr = SqlConn.ConnectionString
            GetP.PrezziKeys.CodControl = dr("CodControl").ToString
            GetP.PrezziKeys.TabID = CliForListino
            GetP.PrezziKeys.ModID = dr("ModID").ToString
            GetP.PrezziKeys.MisID = dr("MisID").ToString
            GetP.PrezziKeys.ColID = dr("ColID").ToString
            GetP.ChkZeroInSammel = True
            GetP.ChkPrezzoAnno = ChkPrezzoAnno
            GetP.ChkCompoInAllMisure = CompoInAllMisure
            ' *** return prezzo info ***
            GetP.Prezzi()
            ' **************************

            If GetP.GPMessage <> "" Then
                ' GPReturn only picks the icon. In both cases the line is still added with the
                ' price returned.
                If GetP.GPReturn Then
                    MessageBox.Show(lvi.Text & ":" & vbCrLf & GetP.GPMessage, _
                                    "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(lvi.Text & ":" & vbCrLf & GetP.GPMessage, _
                                    "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            Dim CurrPrezzo As Decimal
            If CheckPrezziA1_Comm.Checked Or CheckPrezziA1_Cash.Checked Then
                CurrPrezzo = GetP.PrezziImporti.PrezzoA1
            Else
                CurrPrezzo = GetP.PrezziImporti.Prezzo
            End If
            ' *************************************************

            ' The discount box holds a percent, so "10" becomes 0.10. Non-numeric text makes the
            ' conversion throw, before the handlers are detached and the line is added.
            Dim ScontoInput As Single = CType(txbSconto.Text, Single) / 100
            ' The handlers are detached so the many column writes below do not trigger per-column
            ' recalculation. They are reattached once the line is complete.
            RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            Dim NewRow As DataRow = DsBolle1.BolleDetail.NewRow
            NewRow("BollaID") = SelectedBollaID
            NewRow("ModID") = dr("ModID")
            NewRow("MisID") = dr("MisID")
            NewRow("ColID") = dr("ColID")
            NewRow("DescMod") = dr("Desc" & CliForLingua)
            NewRow("DescMis") = dr(CliForMisDesc)
            NewRow("DescCol") = dr("Col" & CliForLingua)
            ' The quantity comes from the numeric pad.
            NewRow("Quantita") = CType(BelvevikNumPad1.Result, Single)
            NewRow("Prezzo") = CurrPrezzo
            NewRow("Sconto") = 0
            NewRow("Importo") = 0
            NewRow("Note") = DBNull.Value
            NewRow("Provvigione") = 0
            NewRow("QEvaso") = 0
            NewRow("QPreparato") = 0
            NewRow("CodControl") = dr("CodControl")
            NewRow("Gruppo") = dr("Gruppo")
            NewRow("OrdDetailID") = 0
            NewRow("OrdID") = 0
            NewRow("DescUnica") = ""
            ' In the universal layout the size and colour texts stay empty.
            If CurrLayout = "universal" Then
                NewRow("DescMis") = ""
                NewRow("DescCol") = ""
            End If
            DsBolle1.BolleDetail.Rows.Add(NewRow)

            Dim CodControl As String = NewRow("CodControl")
            ' The discount is set after the row is added, then overridden by the code-type rules
            ' below.
            NewRow("Sconto") = ScontoInput
            If New Config.CodControl(CodControl).CodTesto Then
                ' Text lines carry no quantity or discount. Measure-only lines keep their discount
                ' but have zero quantity.
                NewRow("Quantita") = 0 : NewRow("Sconto") = 0
            ElseIf New Config.CodControl(CodControl).CodImmMisure Then
                NewRow("Quantita") = 0
            ElseIf New Config.CodControl(CodControl).CodNoQtyPrezzo Then
                NewRow("Quantita") = New Config.CodControl(CodControl).QDefault : NewRow("Sconto") = 0
                ' For no-quantity codes a nonzero price becomes a fixed amount and Prezzo is
                ' cleared, so the formula below does not recompute it. A zero price takes the
                ' amount from ImportoPercentSuSomma.
                If Not CurrPrezzo = 0 Then
                    NewRow("Importo") = CurrPrezzo
                    NewRow("Prezzo") = 0
                Else
                    NewRow("Importo") = ImportoPercentSuSomma(CodControl)
                End If
            End If
            If NewRow("Prezzo") <> 0 Then
                ' Amount is price times (1 - discount) times quantity, rounded to 2 decimals. For
                ' example, 12.50 × 0.9 × 3 = 33.75.
                NewRow("Importo") = System.Math.Round(NewRow("Prezzo") * (1 - CDbl(NewRow("Sconto"))) * CDbl(NewRow("Quantita")), 2)
            ElseIf NewRow("Importo") Is DBNull.Value Then
                NewRow("Importo") = 0
            End If

            AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            LoadPibFoto(dr, pibFoto)
            Dim bm As BindingManagerBase = Me.BindingContext(DataViewDetail)
            ' Makes the last row of the detail view current, which is the row
            ' ListViewArt_MouseClick compares against.
            bm.Position = bm.Count - 1
        End If

    End Sub

    Private Sub BelvevikDataGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        'save the index of the first visible row
        Dim CountRowDisplay As Integer = TopRow()
        ' The first number is drawn 2 pixels below the top of the first visible row.
        Dim StartTop As Integer = DataGridBolleDetail.GetCellBounds(CountRowDisplay, 0).Top + 2

        'retrieve the currency manager
        Dim cm As CurrencyManager = CType(Me.BindingContext(DataGridBolleDetail.DataSource, DataGridBolleDetail.DataMember), CurrencyManager)
        Dim RowCellHeight As Integer
        'draw the numbers next to each row, in the space 
        'to the left of the data cells
        'while there are enough spaces for a full cell, display the numbers
        While StartTop < DataGridBolleDetail.Height - RowCellHeight And CountRowDisplay < cm.Count
            'get the list of cell boundaries for the current row 
            'the height is the same for each cell
            RowCellHeight = DataGridBolleDetail.GetCellBounds(CountRowDisplay, 0).Height + 1
            'string to draw
            Dim StringToDraw As String = String.Format("{0}", CountRowDisplay + 1)
            'draw the number at the left of the row
            e.Graphics.DrawString(StringToDraw, DataGridBolleDetail.Font, _
                Brushes.Black, 12, StartTop)
            'increment the displacement counter and increment 
            'the row counter
            StartTop += RowCellHeight
            CountRowDisplay += 1
        End While
    End Sub

    Public Function TopRow() As Integer

        Dim pt As Point = pointInCell00
        ' Hit-tests a point stored in pointInCell00 to find the index of the first visible row.
        TopRow = DataGridBolleDetail.HitTest(pt).Row

    End Function

    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' **********************************
        ' wird nicht ausgelöst in Addmode und Normale Mode
        ' deshalb wird es richtig in der Edit/Input Mode 
        ' subroutine SetLayout() ausgelöst
        If IsInEditMode Then
            OnTblMainPostionChanged()
        End If

    End Sub

    Private Sub OnTblMainPostionChanged()

        If bmTblMain.Count > 0 Then
            Dim drv As DataRowView = bmTblMain.Current
            ' Any change of header row discards the loaded detail lines.
            DsBolle1.BolleDetail.Clear()
            ' A header marked Evaso keeps ToolBarButton2 but disables ToolBarButton3.
            If drv("Evaso") Then
                ToolBarButton2.Enabled = True
                ToolBarButton3.Enabled = False
            Else
                ToolBarButton2.Enabled = True
                ToolBarButton3.Enabled = True
            End If
        End If

    End Sub

    Private Sub TblMain_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)

        If IsInEditInputMode Then ToolBarButton1.Enabled = True

        ' A new header date is copied to every PartiCli row.
        If e.Column.ColumnName = "Data" Then
            If DsBolle1.PartiCli.Rows.Count > 0 Then
                For Each dr As DataRow In DsBolle1.PartiCli.Rows
                    dr("Data") = e.Row("Data")
                Next
            End If
        End If

        If e.Column.ColumnName = "PoolCliID" Then
            Dim dr As DataRow = e.Row
            If Not dr("PoolCliID") Is DBNull.Value Then
                ' This handler writes columns of the same table, so it is detached to stop those
                ' writes from calling it again.
                RemoveHandler DsBolle1.Bolle.ColumnChanged, AddressOf TblMain_ColumnChanged
                If IsCliWithPool AndAlso bmTblMain.Count > 0 Then
                    ' It is for pool clients only
                    Dim drv As DataRow = DsBolle1.SelCliPool.FindByID(CType(dr("PoolCliID"), Integer))
                    dr.BeginEdit()
                    ' A combo value of 0 clears the shipping address. Any other value copies it
                    ' from the chosen SelCliPool row.
                    If ComboPoolCli.SelectedValue = 0 Then
                        dr("SpedNome") = DBNull.Value
                        dr("SpedInd") = DBNull.Value
                        dr("SpedLoc") = DBNull.Value
                        dr("SpedCap") = DBNull.Value
                        dr("SpedProv") = DBNull.Value
                    Else
                        dr("SpedNome") = drv("RagioneSoc")
                        dr("SpedInd") = drv("Indirizzo")
                        dr("SpedLoc") = drv("Localita")
                        dr("SpedCap") = drv("Cap")
                        dr("SpedProv") = drv("Provincia")
                    End If
                    dr.EndEdit()
                End If
                If IsDistributor Then
                    Dim drv As DataRow = GetPoolCliRow(dr("PoolCliID"))
                    If drv IsNot Nothing Then
                        dr("PoolCliDesc") = drv("RagioneSoc")
                        dr("PoolCliListino") = drv("Listino")
                        dr("SpedNome") = drv("RagioneSoc")
                        dr("SpedInd") = drv("Indirizzo")
                        dr("SpedLoc") = drv("Localita")
                        dr("SpedCap") = drv("Cap")
                        dr("SpedProv") = drv("Provincia")
                        ' The client price list follows the pool client's list. Exchange handling
                        ' starts only when a distributor list is set and differs from it.
                        CliForListino = dr("PoolCliListino")
                        If Not DistributorListino = "" And Not DistributorListino = CliForListino Then
                            SetCambioPerDiffValutaListe(dr("PoolCliID"))
                        End If
                    Else
                        dr("PoolCliDesc") = DBNull.Value
                        dr("PoolCliListino") = DBNull.Value
                    End If
                End If

                ' Reattached only on this path. When PoolCliID is null, no detaching was done.
                AddHandler DsBolle1.Bolle.ColumnChanged, AddressOf TblMain_ColumnChanged
            End If
        End If

    End Sub

End Class
