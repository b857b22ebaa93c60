' Drives the price-list tab, the export tab and the printing of price sheets and price lists.
' Choosing a list in ComboListino loads its detail rows and copies default font, photo and margin
' settings into form fields. PrintPriceList then pages through those detail rows across repeated
' PrintPage calls, keeping its position in form fields that BeginPrint resets. Printing order is
' optional cover images, then each detail starting on a new page, then an optional closing image.
' Option strings from detail rows or text boxes are parsed into a Hashtable that the detail
' printing routines receive.
Imports System.Drawing.Printing
Imports System.IO
Imports GetPrezzi

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

#Region " Routines for Tab: Listini"

    ''' <summary>
    ''' Shows tooltips on the detail grid: fixed help text on two column headers, and for data cells
    ''' the content of column index 6 of the hovered row. HitRow remembers the row whose column-6
    ''' tooltip is showing, so moving within that row does not reassign it.
    ''' </summary>
    Private Sub DataGridListiniDetail_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridListiniDetail.MouseMove
        Dim myDataGrid As DataGrid = DataGridListiniDetail

        ' Create a HitTestInfo object using the HitTest method. 
        Dim hti As DataGrid.HitTestInfo = myDataGrid.HitTest(New Point(e.X, e.Y))

        ' Any header column other than 2 or 7 keeps this empty text, which clears the tooltip.
        Dim strToolTip As String = ""

        If hti.Type = DataGrid.HitTestType.ColumnHeader Then
            Select Case hti.Column
                Case 2
                    strToolTip = "wenn ein bestimmtes Mass angegeben wird," & vbCrLf & _
                                    "werden alle Artikel der gewählten Gruppe und Mass ausgedruckt"
                Case 7
                    strToolTip = "Mögliche Optionen:" & vbCrLf & _
                                    "'ColSizeW=nn' ändert Spaltenbreite Masse um nn Punkte:" & vbCrLf & _
                                    "'ColPriceW=nn' ändert Spaltenbreite Preise um nn Punkte" & vbCrLf & _
                                    "'ColModW=nn' ändert Spaltenbreite Modellkodex (nur bei Gruppenausdruck)" & vbCrLf & _
                                    "'ColDescW=nn' ändert Spaltenbreite Artikelbeschreibung (nur bei Gruppenausdruck)" & vbCrLf & _
                                    "Mehrere Optionen müssen mit ';' getrennt werden: (Z.B: ColSizeW=+50;ColPriceW=-20)"
            End Select

            SetToolTipChanged(ToolTip1, myDataGrid, strToolTip)

        Else

            SetToolTipChanged(ToolTip1, myDataGrid, "")

        End If

        ' The row count comes from the grid's binding manager, so hits on rows beyond the bound
        ' data, such as the new-row line, are ignored.
        Dim cm As BindingManagerBase
        cm = Me.BindingContext(myDataGrid.DataSource, myDataGrid.DataMember)

        If hti.Row < cm.Count Then

            If hti.Type = DataGrid.HitTestType.Cell Then

                ' A new row is handled only once; further moves over the same cached row fall
                ' through without touching the tooltip.
                If hti.Row <> Me.HitRow Then

                    ' When column 6 of the row is DBNull, the current tooltip and HitRow are left
                    ' as they are.
                    If myDataGrid.Item(hti.Row, 6) IsNot DBNull.Value Then

                        strToolTip = ""

                        ' Only the cell in column 6 shows the text; the row is cached and the
                        ' method returns so the clearing below is skipped.
                        If hti.Column = 6 Then
                            strToolTip = myDataGrid.Item(hti.Row, 6).ToString

                            SetToolTipChanged(ToolTip1, myDataGrid, strToolTip)

                            Me.HitRow = hti.Row
                            Exit Sub

                        End If

                        ' The pointer is on another column of a new row, so the tooltip is cleared
                        ' and the cache reset to -1, which no real row index matches.
                        SetToolTipChanged(ToolTip1, myDataGrid, "")
                        Me.HitRow = -1

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reassigns the tooltip text only when it differs from the current text, so the many MouseMove
    ''' events over the same spot do not reset it each time.
    ''' </summary>
    Private Sub SetToolTipChanged(ByVal MyToolTyp As System.Windows.Forms.ToolTip, ByVal g As Control, ByVal Msg As String)

        If String.Compare(MyToolTyp.GetToolTip(g), Msg) <> 0 Then
            MyToolTyp.SetToolTip(g, Msg)
        End If

    End Sub

    ''' <summary>
    ''' Finds the Listini row whose ID equals ComboListino.SelectedValue and moves the form's
    ''' binding position to it. PrintHeaderPages and PrintRetroPage later read the list ID from that
    ''' position. It then reloads ListiniDetail for the list and stores the list-level defaults used
    ''' while printing.
    ''' </summary>
    Private Sub RetriveListiniDetail()
        Dim cm As CurrencyManager
        Dim dr As DataRow = Nothing
        Dim IdxListino As Integer

        cm = CType(Me.BindingContext(DsPrezzi1.Listini), CurrencyManager)

        ' dr is set back to Nothing after each non-matching row, so after the loop it holds either
        ' the matching row or Nothing.
        For IdxListino = 0 To DsPrezzi1.Listini.DefaultView.Count - 1
            dr = DsPrezzi1.Listini.Rows(IdxListino)
            If dr("ID") = ComboListino.SelectedValue Then
                cm.Position = IdxListino
                Exit For
            End If
            dr = Nothing
        Next

        ' If no list matches, the detail table, the stored defaults and the print buttons all stay
        ' as they were.
        If dr IsNot Nothing Then
            DsPrezzi1.ListiniDetail.Clear()
            ' The first parameter of the detail select command takes the list ID, so Fill loads
            ' only that list's detail rows into the cleared table.
            SqlSelectCommand8.Parameters(0).Value = dr("ID")
            daListiniDetail.Fill(DsPrezzi1.ListiniDetail)

            ' Print and preview stay enabled only while the chosen list has at least one detail
            ' row.
            If DsPrezzi1.ListiniDetail.Rows.Count > 0 Then

                ' These list-level values act as fallbacks: PrintPriceList_PrintPage uses them
                ' whenever a detail row holds "-" in the matching column.
                SelFotoColID = dr("FotoColID").ToString
                SelResolution = dr("FotoResolution").ToString
                SelListinoFont = dr("Font").ToString

                ' A DBNull Margini column falls back to all four margins being zero before
                ' conversion into printer margins.
                Dim MyMargins As String = "0;0;0;0"
                If dr("Margini") IsNot DBNull.Value Then MyMargins = dr("Margini")

                PrintPriceList.DefaultPageSettings.Margins = (New Config.Printing).BelvevikMarginiToMargins(MyMargins)
                butPrtPriceList.Enabled = True
                butPreviewPriceList.Enabled = True
            Else
                butPrtPriceList.Enabled = False
                butPreviewPriceList.Enabled = False
            End If

        End If


    End Sub

    ''' <summary>
    ''' Prepares each tab when it becomes visible. Index 0 restores resolution, zoom and the
    ''' all-suppliers entry. Index 1 warns when no export code exists and loads the selected list's
    ''' details. Index 2 selects the supplier with ID 0 and loads customers once.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim drF As DataRow
        Dim drC As DataRow

        Select Case Me.TabControl1.SelectedIndex

            Case 0
                ' Zoom goes back to 1.0 here because PrintPriceList_PrintPage overwrites it from
                ' each detail row's FotoZoom.
                If Me.ComboResolution.Text <> "" Then SetResolution()
                Me.Zoom = 1.0F
                Me.ComboFornitore.SelectedIndex = Me.ComboFornitore.FindStringExact(Me.AllFornitori)

            Case 1
                ' An empty ComboForSigla only triggers the warning; the tab still opens.
                If Me.ComboForSigla.Items.Count = 0 Then
                    MessageBox.Show("Die Preise werden mit einem Hersteller oder Lieferantenkürzel exportiert." & vbCrLf & _
                                    "Es ist weder ein Hersteller noch Lieferantenkürzel definiert worden:" & vbCrLf & _
                                    "(Der Lieferantenkürzel wird in den Lieferantendaten im Abschnitt 'Finanzdaten-Verarbeitungen' definiert)" & vbCrLf & _
                                    "Die 'Preise Export' Funktion ist deshalb nicht aktiviert!", "Preise Export", System.Windows.Forms.MessageBoxButtons.OK _
                                     , System.Windows.Forms.MessageBoxIcon.Exclamation)
                End If

                ' Without a selected list there is nothing to load, so the detail button is
                ' disabled instead.
                If Me.ComboListino.SelectedValue IsNot Nothing Then
                    RetriveListiniDetail()
                    Me.butListiniDetail.Enabled = True
                Else
                    Me.butListiniDetail.Enabled = False
                End If

            Case 2

                drF = DsPrezzi1.Fornitori.FindByID(0)

                If drF IsNot Nothing Then
                    Me.ComboExpFornitore.SelectedIndex = Me.ComboExpFornitore.FindStringExact(drF("RagioneSoc"))
                End If

                ' Customers are loaded only while the table is empty, so later visits to this tab
                ' keep the rows and the placeholder added below.
                If DsPrezzi1.Clienti.Rows.Count = 0 Then
                    ' IsLoading stops ComboExpCliente_SelectedIndexChanged from reacting to the
                    ' index changes caused by filling the bound table.
                    Me.IsLoading = True
                    daClienti.Fill(DsPrezzi1.Clienti)
                    ' A placeholder row with ID -9 is appended; the customer handler recognises
                    ' that ID and ignores it.
                    drC = DsPrezzi1.Clienti.NewRow
                    drC.Item("ID") = -9
                    drC.Item("RagioneSoc") = " wähle Kunde"
                    DsPrezzi1.Clienti.Rows.Add(drC)
                    Me.IsLoading = False
                    Me.ComboExpCliente.SelectedIndex = 0
                End If

        End Select
    End Sub


    ''' <summary>
    ''' Picking a real customer presets the export price list and language from that customer's row.
    ''' </summary>
    Private Sub ComboExpCliente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboExpCliente.SelectedIndexChanged
        Dim dr As DataRow

        ' The guard skips events raised during loading, an empty selection and the -9 placeholder
        ' row.
        If Not IsLoading AndAlso Me.ComboExpCliente.SelectedValue IsNot Nothing AndAlso Me.ComboExpCliente.SelectedValue <> -9 Then
            dr = DsPrezzi1.Clienti.FindByID(Me.ComboExpCliente.SelectedValue)

            If dr IsNot Nothing Then
                ' The price list must match exactly, while the language only needs to be a prefix
                ' of a combo entry (FindString).
                Me.ComboExpListePrezzi.SelectedIndex = Me.ComboExpListePrezzi.FindStringExact(dr("Listino"))
                Me.ComboExpLingua.SelectedIndex = Me.ComboExpLingua.FindString(dr("Lingua"))
            End If
        End If

    End Sub

    Private Sub ComboListino_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboListino.SelectedIndexChanged
        RetriveListiniDetail()

    End Sub

    Private Sub ComboListePrezzi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboListePrezzi.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Keeps the first three characters of the language text, which are later appended to column
    ''' names; text starting "Ita" reads the column "GrupIta" in PrintPriceList_PrintPage.
    ''' SetLinguaVars runs even when the text is empty.
    ''' </summary>
    Private Sub ComboLingua_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboLingua.SelectedIndexChanged
        If Me.ComboLingua.Text <> "" Then SelectedLingua = Me.ComboLingua.Text.Substring(0, 3)
        SetLinguaVars()
    End Sub

    ''' <summary>
    ''' Maps the combo position to the price column name kept in Anno; index 0 here is "PrezzoElab".
    ''' </summary>
    Private Sub ComboAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAnno.SelectedIndexChanged
        Select Case Me.ComboAnno.SelectedIndex
            Case 0
                Anno = "PrezzoElab"
            Case 1
                Anno = "Prezzo"
            Case 2
                Anno = "PrezzoA1"
            Case 3
                Anno = "PrezzoA2"
        End Select
    End Sub

#End Region

#Region " Routines for Tab: Listini Export"

    ''' <summary>
    ''' Same mapping for export, but in a different order: index 0 is "Prezzo" and "PrezzoElab"
    ''' comes last.
    ''' </summary>
    Private Sub ComboExpAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboExpAnno.SelectedIndexChanged
        Select Case Me.ComboExpAnno.SelectedIndex
            Case 0
                ExpAnno = "Prezzo"
            Case 1
                ExpAnno = "PrezzoA1"
            Case 2
                ExpAnno = "PrezzoA2"
            Case 3
                ExpAnno = "PrezzoElab"
        End Select
    End Sub

    ''' <summary>
    ''' The export language keeps only the first three characters, in the same way as ComboLingua.
    ''' </summary>
    Private Sub ComboExpLingua_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboExpLingua.SelectedIndexChanged
        If Me.ComboExpLingua.Text <> "" Then SelectedExpLingua = Me.ComboExpLingua.Text.Substring(0, 3)
    End Sub

    ''' <summary>
    ''' Saves the current list, price list and language as the default print selection.
    ''' </summary>
    Private Sub butStandardListino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStandardListino.Click
        Dim CfgParam() As String = {"DefPrtLayout", "DefPrtListino", "DefPrtLingua"}
        ' Values are matched to CfgParam by position, so both arrays must keep the same order and
        ' length.
        Dim CfgValue() As String = {ComboListino.Text, ComboListePrezzi.Text, ComboLingua.Text}

        If SaveClientServerConfig(CfgParam, CfgValue) Then
            ' A single literal is split on '|' into the message text (index 0) and the caption
            ' (index 1).
            Dim MessageItem As String() = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen als Standard speichern".Split("|"c)
            Dim MyInfoMsg As String = MessageItem(0)
            Dim MyInfoCaption As String = MessageItem(1)

            MessageBox.Show(MyInfoMsg, MyInfoCaption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

        End If


    End Sub

    ''' <summary>
    ''' Check boxes are saved as "1" or "0" through Convert.ToInt32 of the Boolean.
    ''' </summary>
    Private Sub butStandardLayoutOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStandardLayoutOptions.Click
        Dim CfgParam() As String = {"LayoutFotoTabOnly", "LayoutNoPageNbr", "Layout3LangDesc", "Layout3LangCol"}
        Dim CfgValue() As String = {Convert.ToInt32(CheckFotoTabOnly.Checked).ToString _
                        , Convert.ToInt32(CheckNoPageNbr.Checked).ToString _
                        , Convert.ToInt32(Check3LangDesc.Checked).ToString _
                        , Convert.ToInt32(Check3LangCol.Checked).ToString}

        If SaveClientServerConfig(CfgParam, CfgValue) Then
            Dim MessageItem As String() = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen als Standard speichern".Split("|"c)
            Dim MyInfoMsg As String = MessageItem(0)
            Dim MyInfoCaption As String = MessageItem(1)

            MessageBox.Show(MyInfoMsg, MyInfoCaption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

        End If


    End Sub

    ''' <summary>
    ''' Saves the export options: radio states as "1"/"0", the visibility combo index, the export
    ''' path and the split count.
    ''' </summary>
    Private Sub butStandardExportOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStandardExportOptions.Click
        Dim CfgParam() As String = {"ExpSelListino", "ExpSelFornitore", "ExpSelVisibilita", "ExpIndexVisibilita", "ExportFilePath" _
                            , "ExpFormatXml", "ExpFormatExcel", "ExpFormatJpg", "ExpExcel1SheetOnly", "ExpExcel1SheetXGruppo" _
                            , "ExpNoPicture", "ExpPictureXml", "ExpSplitExport"}
        ' Each value's position must match its key in CfgParam; an empty export path is not
        ' written, so the stored path is kept.
        Dim CfgValue() As String = {Convert.ToInt32(RadioSelListino.Checked).ToString _
                                    , Convert.ToInt32(RadioSelFornitore.Checked).ToString _
                                    , Convert.ToInt32(RadioSelVisibilita.Checked).ToString _
                                    , Me.ComboExpVisibilita.SelectedIndex.ToString _
                                    , Me.txbExportPath.Text _
                                    , Convert.ToInt32(RadioFormatXml.Checked).ToString _
                                    , Convert.ToInt32(RadioFormatExcel.Checked).ToString _
                                    , Convert.ToInt32(RadioFormatJpg.Checked).ToString _
                                    , Convert.ToInt32(Radio1SheetOnly.Checked).ToString _
                                    , Convert.ToInt32(Radio1SheetXGruppo.Checked).ToString _
                                    , Convert.ToInt32(RadioNoPictures.Checked).ToString _
                                    , Convert.ToInt32(RadioPictureXml.Checked).ToString _
                                    , Me.NumericSplitExport.Value.ToString}

        If SaveClientServerConfig(CfgParam, CfgValue) Then
            Dim MessageItem As String() = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen als Standard speichern".Split("|"c)
            Dim MyInfoMsg As String = MessageItem(0)
            Dim MyInfoCaption As String = MessageItem(1)

            MessageBox.Show(MyInfoMsg, MyInfoCaption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Merges the given key/value pairs into the configuration tables and writes them back,
    ''' returning the result of the write.
    ''' </summary>
    Private Function SaveClientServerConfig(ByVal CfgParam() As String, ByVal CfgValue() As String) As Boolean
        Dim RetStatus As Boolean = False
        Dim serialCfgDitta() As Hashtable
        Dim CfgAttr As Hashtable
        Dim CfgInx As Int16

        ' Index 0 of the returned array is always updated; index 1 only for keys whose attribute
        ' in xItemAttr is "server", and only when that table exists.
        serialCfgDitta = Cfg.ReadClientServerCfgItem()
        CfgAttr = Cfg.xItemAttr

        For CfgInx = 0 To CfgParam.Length - 1
            ' Empty values are skipped, so clearing a field never removes a stored setting.
            If CfgValue(CfgInx) <> "" Then
                serialCfgDitta(0)(CfgParam(CfgInx)) = CfgValue(CfgInx)
                If CStr(CfgAttr(CfgParam(CfgInx))) = "server" AndAlso serialCfgDitta(1) IsNot Nothing Then serialCfgDitta(1)(CfgParam(CfgInx)) = CfgValue(CfgInx)
            End If
        Next

        RetStatus = Cfg.WriteClientServerConfigItem(serialCfgDitta)

        Return RetStatus

    End Function

#End Region

#Region " Printing routines Price List "

    ''' <summary>
    ''' Resets the paging fields for a price-sheet print run, since a PrintDocument can run several
    ''' times (print and preview) with the same form.
    ''' </summary>
    Private Sub PrintPriceSheet_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintPriceSheet.BeginPrint
        IsPriceList = False

        CurrRow = 0
        CurrPage = 0
        ResetRiga()
        ErrMsgCount = 0

    End Sub

    ''' <summary>
    ''' Prints a price sheet page by page. The header is drawn first and the footer height is
    ''' measured to reserve space. The detail is then printed with width options taken from the two
    ''' column text boxes.
    ''' </summary>
    Private Sub PrintPriceSheet_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintPriceSheet.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Document
        ' Margin bounds are in hundredths of an inch and the Document unit is 1/300 inch, so
        ' multiplying by 3 converts them; a left margin of 100 becomes 300.
        Dim MyZoom As Integer = 3
        Dim leftmargin As Single = e.MarginBounds.Left * MyZoom
        Dim topmargin As Single = e.MarginBounds.Top * MyZoom
        Dim RectW As Integer = e.MarginBounds.Width * MyZoom
        Dim RectH As Integer = e.MarginBounds.Height * MyZoom
        Dim PosX As Single
        Dim PosY As Single
        Dim PageHeaderHeight As Single
        Dim PageFooterHeight As Single
        Dim OptHash As Hashtable
        Dim Options As String

        Me.PriceList = False

        PosX = leftmargin
        PosY = topmargin

        PageHeaderHeight = PrtPageHeader(e, New RectangleF(leftmargin, topmargin, RectW, RectH), False)
        PosY += PageHeaderHeight
        ' Called with True to get the footer height used to shrink the detail area; it is called
        ' again with False once the content is printed.
        PageFooterHeight = PrtPageFooter(e, New RectangleF(leftmargin, topmargin, RectW, RectH), True)

        'Analisys Options
        Options = ""
        ' Non-numeric text is left out. With widths "50" and "-20" and AllModelli false, Options
        ' becomes "ColSizeW=50;ColPriceW=-20".
        If txbColMisModWidth.Text <> "" AndAlso IsNumeric(txbColMisModWidth.Text) Then
            If TblPInfo.AllModelli Then
                Options &= "ColModW=" & txbColMisModWidth.Text
            Else
                Options &= "ColSizeW=" & txbColMisModWidth.Text
            End If
        End If

        If txbColPrezziWidth.Text <> "" AndAlso IsNumeric(txbColPrezziWidth.Text) Then
            If Options <> "" Then Options &= ";"
            Options &= "ColPriceW=" & txbColPrezziWidth.Text
        End If
        OptHash = HashOption(Options)

        ' Only the all-models branch sets HasMorePages, by comparing CurrRow with the price table
        ' row count. At the end CurrRow goes back to 0 for the next run.
        If Me.TblPInfo.AllModelli Then
            PrtDetailAllModelli(e, New RectangleF(PosX, PosY, RectW, RectH - PageHeaderHeight - PageFooterHeight) _
                                    , Me.pibFoto.Image, Me.txbFont.Text, OptHash)

            If CurrRow < TblPrezzi.Rows.Count Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                CurrRow = 0

            End If
        Else
            PrtDetailOneMod(e, New RectangleF(PosX, PosY, RectW, RectH - PageHeaderHeight - PageFooterHeight) _
                                    , Me.txbFont.Text, SelResolution, False, PosY, OptHash)
        End If

        PrtPageFooter(e, New RectangleF(leftmargin, topmargin, RectW, RectH), False)

    End Sub

    ''' <summary>
    ''' Shows all messages gathered in PrtErr during the run in a single warning box.
    ''' </summary>
    Private Sub PrintPriceList_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintPriceList.EndPrint
        If PrtErr <> "" Then
            MessageBox.Show(PrtErr, "Druckmeldungen", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Resets all paging state of PrintPriceList_PrintPage: cover page counter, detail index,
    ''' form-feed and closing-page flags, message text and the model ListView.
    ''' </summary>
    Private Sub PrintPriceList_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintPriceList.BeginPrint
        Dim i As Integer

        Me.IsPriceList = True
        Me.IsUserFoto = False
        CurrHeaderPage = 0
        CurrListiniDetail = 0
        CurrPage = 0
        IsToFormFeed = False
        IsRetroToPrint = True
        IsRetroChecked = False
        PrtErr = ""
        ResetRiga()
        Me.ListViewPrint.Items.Clear()

        ' Any selected grid row turns on selection mode. Only selected details are then printed,
        ' and the cover and closing images are skipped.
        Me.IsSelectedDetail = False
        For i = 0 To Me.BindingContext(DataViewListiniDetail).Count - 1
            If DataGridListiniDetail.IsSelected(i) Then Me.IsSelectedDetail = True
        Next

    End Sub

    ''' <summary>
    ''' Prints the price list one page per call. State kept in form fields decides what comes next:
    ''' cover images, detail rows, or the closing image. Each detail starts on a new page. Within a
    ''' detail, CurrRow tracks the next model or table row to print.
    ''' </summary>
    Private Sub PrintPriceList_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintPriceList.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Document
        Dim MyZoom As Integer = 3
        Dim leftmargin As Single = e.MarginBounds.Left * MyZoom
        Dim topmargin As Single = e.MarginBounds.Top * MyZoom
        Dim RectW As Integer = e.MarginBounds.Width * MyZoom
        Dim RectH As Integer = e.MarginBounds.Height * MyZoom
        Dim PosX As Single
        Dim PosTop As Single
        Dim PosY As Single
        Dim PosYNextMod As Single
        Dim PageHeaderHeight As Single
        Dim PageFooterHeight As Single
        Dim MaxRowCount As Integer
        Dim drListiniDetail As DataRow
        Dim MyResolution As String
        Dim MyFotoColId As String
        Dim MyPic As Image
        Dim drG As DataRow
        Dim OptHash As Hashtable
        Dim Options As String
        Dim Pmargins As New Printing.Margins(0, 0, 0, 0)
        ' The margins are all zero, so PrintArea covers the whole page in Document units and
        ' full-page images fill it.
        Dim PrintArea As New RectangleF(0, 0, (e.PageBounds.Width - Pmargins.Right) * MyZoom, (e.PageBounds.Height - Pmargins.Bottom) * MyZoom)
        Dim IsFirstPage As Boolean = True

        Me.PriceList = True

        PosX = leftmargin
        PosY = topmargin

        ' Cover images come first and each uses a page of its own, so the method returns as soon
        ' as PrintHeaderPages has drawn one.
        If Me.CurrListiniDetail < Me.DataViewListiniDetail.Count And Me.IsSelectedDetail = False And CurrHeaderPage < 4 Then

            If PrintHeaderPages(e, PrintArea) Then
                e.HasMorePages = True
                Exit Sub
            End If

        End If

        ' Header and footer are handled only while details remain; the page holding just the
        ' closing image gets neither.
        If Me.CurrListiniDetail < Me.DataViewListiniDetail.Count Then
            PageHeaderHeight = PrtPageHeader(e, New RectangleF(leftmargin, topmargin, RectW, RectH), False)
            PosY += PageHeaderHeight
            PageFooterHeight = PrtPageFooter(e, New RectangleF(leftmargin, topmargin, RectW, RectH), True)
        End If
        Do While Me.CurrListiniDetail < Me.DataViewListiniDetail.Count

            ' Outside selection mode every detail is printed; in selection mode only rows selected
            ' in the grid.
            If Not Me.IsSelectedDetail Or (Me.IsSelectedDetail And Me.DataGridListiniDetail.IsSelected(Me.CurrListiniDetail)) Then

                drListiniDetail = DsPrezzi1.ListiniDetail.Rows(Me.CurrListiniDetail)

                ' A detail value of "-" means use the list-level default stored by
                ' RetriveListiniDetail.
                MyResolution = SelResolution
                If drListiniDetail.Item("FotoResolution").ToString <> "-" Then
                    MyResolution = drListiniDetail.Item("FotoResolution").ToString
                End If

                MyFotoColId = SelFotoColID
                If drListiniDetail.Item("FotoColID").ToString <> "-" Then
                    MyFotoColId = drListiniDetail.Item("FotoColID").ToString
                End If

                ' FotoZoom is a percentage: 150 gives a zoom of 1.5.
                Me.Zoom = CInt(drListiniDetail.Item("FotoZoom")) / 100

                ' An empty ListView marks a detail that has not started yet. The group's models
                ' and the price table are loaded and CurrRow restarts at 0.
                If Me.ListViewPrint.Items.Count = 0 Then
                    Me.LoadListViewPrint(drListiniDetail("Gruppo").ToString)
                    Me.BuildTablePrezzi(Me.ListViewPrint, drListiniDetail("MisID").ToString, MyFotoColId, MyResolution)
                    CurrRow = 0

                End If


                Options = ""
                ' A DBNull Opzioni gives an empty string, which HashOption turns into an empty
                ' table.
                If drListiniDetail("Opzioni") IsNot DBNull.Value Then Options = drListiniDetail("Opzioni")
                OptHash = HashOption(Options)

                ' Content is checked by mode: one-model printing needs ListView items, all-models
                ' printing needs price table rows.
                If (Not Me.TblPInfo.AllModelli And ListViewPrint.Items.Count > 0) _
                Or (Me.TblPInfo.AllModelli And TblPrezzi.Rows.Count > 0) Then

                    ' The flag set after finishing the previous detail ends the page here, so the
                    ' next detail with content begins on a fresh page.
                    If Me.IsToFormFeed Then
                        Me.IsToFormFeed = False
                        e.HasMorePages = True
                        Exit Do
                    End If

                    ' The group header is printed once per page, and PosTop keeps the Y position
                    ' just below it for PrtDetailOneMod.
                    If IsFirstPage Then
                        PosYNextMod = PrtGruppoHeader(e, New RectangleF(PosX, PosY, RectW, RectH), drListiniDetail)
                        PosY += PosYNextMod
                        PosTop = PosY
                        IsFirstPage = False
                    End If

                    If Me.TblPInfo.AllModelli Then
                        MyPic = Nothing
                        ' A group picture that cannot be loaded is reported and printing goes on
                        ' with no picture; MyResolution is reused to hold the file path.
                        If drListiniDetail("FotoGruppoPath").ToString.Trim <> "" Then
                            MyResolution = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & drListiniDetail("FotoGruppoPath").ToString
                            Try
                                MyPic = Image.FromFile(MyResolution)
                            Catch ex As Exception
                                Me.MsgPicFileNotFound(BelvevikMsg.NoMyResImage, MyResolution)
                            End Try
                        End If

                        ' The group name is read in the chosen language plus all three languages,
                        ' using column names built from SelectedLingua.
                        drG = DsPrezzi1.TabArtGruppi.FindByID(drListiniDetail("Gruppo"))
                        If drG IsNot Nothing Then
                            TblPInfo.Gruppo = drG("Grup" & SelectedLingua)
                            TblPInfo.GruppoAdd = {drG("GrupDeu"), drG("GrupIta"), drG("GrupEng")}
                        End If

                        PosYNextMod = PrtDetailAllModelli(e, New RectangleF(PosX, PosY, RectW, RectH - PageFooterHeight - PosY) _
                                                        , MyPic, drListiniDetail("Font").ToString, OptHash)

                        If MyPic IsNot Nothing Then MyPic.Dispose()
                    Else
                        ' The current model's ListView item is selected only while its price table
                        ' is built and printed.
                        ListViewPrint.Items(CurrRow).Selected = True
                        Me.BuildTablePrezzi(Me.ListViewPrint, drListiniDetail("MisID").ToString, MyFotoColId, MyResolution)
                        PosYNextMod = PrtDetailOneMod(e, New RectangleF(PosX, PosY, RectW, RectH - PageFooterHeight - PosY) _
                                                            , drListiniDetail("Font"), MyResolution, True, PosTop, OptHash)
                        ListViewPrint.Items(CurrRow).Selected = False
                        ' A zero or negative result means the model is finished. CurrRow moves on
                        ' and the value is negated to get the height used; -420 advances PosY by
                        ' 420.
                        If PosYNextMod <= 0 Then
                            CurrRow += 1
                            PosYNextMod = PosYNextMod * -1
                        End If
                    End If

                    PosY += PosYNextMod

                    MaxRowCount = 0
                    If Me.TblPInfo.AllModelli Then
                        MaxRowCount = Me.TblPrezzi.Rows.Count
                    Else
                        MaxRowCount = ListViewPrint.Items.Count
                    End If

                    'tutte le righe stampate vanno al detail successivo
                    If CurrRow >= MaxRowCount Then
                        ' Every row of this detail is done: clearing the ListView makes the next
                        ' detail load its own models, and the form-feed flag ends the page before
                        ' it.
                        ListViewPrint.Items.Clear()
                        CurrListiniDetail += 1
                        ResetRiga()
                        'formfeed a seguire
                        Me.IsToFormFeed = True
                        Continue Do

                    End If

                    ' Once PosY passes the space above the footer, the page ends and the loop
                    ' resumes from the same detail and CurrRow on the next call.
                    If (PosY > (RectH - PageFooterHeight)) Then

                        e.HasMorePages = True
                        Exit Do
                    End If

                Else
                    ' A detail without prices is noted in PrtErr, shown by EndPrint, and skipped
                    ' without using a page.
                    PrtErr &= vbCrLf & "Keine Preise unter der Gruppe '" & drListiniDetail("Gruppo").ToString & "' - " _
                                    & "Mass '" & drListiniDetail("MisID").ToString & "'"
                    ListViewPrint.Items.Clear()
                    CurrListiniDetail += 1

                End If

            Else
                CurrListiniDetail += 1
            End If

        Loop


        ' After the last detail, outside selection mode, the closing image is first only checked.
        ' If it exists, one more page is requested and the next call draws it and exits before the
        ' footer.
        If Me.CurrListiniDetail = Me.DataViewListiniDetail.Count _
        AndAlso Not IsSelectedDetail _
        AndAlso IsRetroToPrint Then

            If IsRetroChecked Then
                PrintRetroPage(e, PrintArea, False)
                Exit Sub

            Else
                IsRetroToPrint = PrintRetroPage(e, PrintArea, True)

                If IsRetroToPrint Then
                    e.HasMorePages = True
                    IsRetroChecked = True
                End If

            End If
        End If

        ' Draws the footer on every page that reaches here, using the height reserved earlier.
        PrtPageFooter(e, New RectangleF(leftmargin, topmargin, RectW, RectH), False)

    End Sub

    ''' <summary>
    ''' Turns "Key=value;Key=value" text into a Hashtable of keys and integer values; empty input
    ''' returns an empty table.
    ''' </summary>
    Private Function HashOption(ByVal DetailOptions As String) As Hashtable
        Dim MyHash As New Hashtable
        Dim MyOptLis() As String

        ' For strings, > "" holds for any non-empty text.
        If DetailOptions > "" Then
            ' A single option without ';' is wrapped in a one-element array so both cases use
            ' SubHashOption.
            If DetailOptions.IndexOf(";"c) > -1 Then
                MyOptLis = DetailOptions.Split(";"c)
                MyHash = SubHashOption(MyOptLis)
            Else
                ReDim MyOptLis(0)
                MyOptLis(0) = DetailOptions
                MyHash = SubHashOption(MyOptLis)
            End If

        End If

        Return MyHash
    End Function

    ''' <summary>
    ''' Parses each "Key=value" entry: "ColSizeW=+50" stores ColSizeW with 50. Entries that do not
    ''' split into exactly two parts on '=' are skipped.
    ''' </summary>
    Private Function SubHashOption(ByVal DetOption() As String) As Hashtable
        Dim Options As New Hashtable
        Dim Idx As Integer
        Dim OptSplit() As String
        Dim ValInt As Integer

        For Idx = 0 To DetOption.Length - 1
            OptSplit = DetOption(Idx).Split("="c)
            If OptSplit.Length = 2 Then
                ValInt = 0
                ' A non-numeric value triggers a warning, yet the key is still added with 0.
                If IsNumeric(OptSplit(1)) Then
                    ValInt = CInt(OptSplit(1))
                Else
                    MessageBox.Show("die Option " & OptSplit(1) & " ist im falschen Format!" & vbCrLf & "Option wird ignoriert!" _
                                        , "Kontrolle der Optionen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                ' Hashtable.Add raises an ArgumentException when the same key appears twice in one
                ' option string.
                Options.Add(OptSplit(0), ValInt)
            End If
        Next

        Return Options
    End Function

    ''' <summary>
    ''' Draws at most one cover image per call and returns True if one was drawn. Missing or
    ''' unreadable images are skipped by moving CurrHeaderPage on, so four slots are tried in total.
    ''' </summary>
    Private Function PrintHeaderPages(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal RectFullPage As RectangleF) As Boolean
        Dim rVal As Boolean
        Dim MyPic As Image
        Dim MyListinoId As String
        Dim MyResolution As String

        MyListinoId = CType(Me.BindingContext(Me.DsPrezzi1.Listini).Current, DataRowView)("ID")
        ' The index is shifted by one so that 0 stays free for the language-neutral image used as
        ' fallback.
        LinguaIdx = Me.ComboLingua.SelectedIndex + 1

        ' Each pass tries slot CurrHeaderPage + 1; the file name is built from the current list ID
        ' and FotoLocal.
        Do While CurrHeaderPage <> 4

            MyResolution = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & MyListinoId & Me.FotoLocal(LinguaIdx, CurrHeaderPage + 1) & ".jpg"

            ' If no image exists for the chosen language, the same slot is tried with index 0.
            If Not File.Exists(MyResolution) Then MyResolution = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & MyListinoId & Me.FotoLocal(0, CurrHeaderPage + 1) & ".jpg"

            If File.Exists(MyResolution) Then

                Try
                    MyPic = Image.FromFile(MyResolution)

                    e.Graphics.DrawImage(MyPic, RectFullPage)

                    ' The counter moves on before Exit Do, so the next call starts with the
                    ' following slot.
                    CurrHeaderPage += 1
                    MyPic.Dispose()

                    rVal = True

                Catch ex As Exception
                    Me.MsgPicFileNotFound(BelvevikMsg.NoHeaderPageImage, MyResolution)
                    ' A load or draw failure is reported and jumps to the increment below, so the
                    ' loop tries the next slot on the same page.
                    GoTo Exit_PrintHeaderPages
                End Try

                Exit Do

            End If

' A slot without a usable image is skipped; when the counter reaches 4 the loop ends and False is
' returned.
Exit_PrintHeaderPages:
            CurrHeaderPage += 1
        Loop

        Return rVal

    End Function

    ''' <summary>
    ''' Handles the closing image in slot 5 with the same language fallback. With CheckOnly it only
    ''' loads the image to confirm it is readable; otherwise it draws it over the whole page. It
    ''' returns True when the image loaded.
    ''' </summary>
    Private Function PrintRetroPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal RectFullPage As RectangleF _
                                    , ByVal CheckOnly As Boolean) As Boolean
        Dim rVal As Boolean
        Dim MyPic As Image
        Dim MyListinoId As String
        Dim MyResolution As String

        MyListinoId = CType(Me.BindingContext(Me.DsPrezzi1.Listini).Current, DataRowView)("ID")
        LinguaIdx = Me.ComboLingua.SelectedIndex + 1

        rVal = False
        MyResolution = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & MyListinoId & Me.FotoLocal(LinguaIdx, 5) & ".jpg"

        If Not File.Exists(MyResolution) Then MyResolution = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & MyListinoId & Me.FotoLocal(0, 5) & ".jpg"

        If File.Exists(MyResolution) Then

            Try
                MyPic = Image.FromFile(MyResolution)

                ' In check mode nothing is drawn, so the calling page is unchanged and only the
                ' result decides whether another page is requested.
                If Not CheckOnly Then e.Graphics.DrawImage(MyPic, RectFullPage)
                MyPic.Dispose()
                rVal = True
            Catch ex As Exception
                Me.MsgPicFileNotFound(BelvevikMsg.NoHeaderPageImage, MyResolution)
            End Try

        End If

        Return rVal

    End Function


#End Region

End Class
