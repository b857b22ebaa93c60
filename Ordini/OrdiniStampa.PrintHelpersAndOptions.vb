' Lays out printed order pages and drives the order list's filters, sort orders, print modes and
' output commands. The layout helpers work in page units: they fit a logo into a box, turn an
' array of column widths into side-by-side cells, scale those widths to the printable width, and
' either draw or only measure the page footer. The option handlers write shared form fields such
' as OptionFilter, CliFilter, ShowPrezzi, ShowQuantita and FontStd, which FilterChanged,
' LoadTblCompressa and the page printing then read. Printing, preview and PDF output all start by
' collecting the IDs of the selected grid rows into DocsIdToPrint and then hand PrintDoc on.
Imports System.Drawing.Printing
Imports System.IO
Imports Config

Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the company logo fitted into LogoRect at its top-left corner. The returned value is
    ''' always 0, so callers get no height from it.
    ''' </summary>
    Private Function PrtLogoDitta(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal LogoRect As Rectangle) As Single
        Dim PrtRectTmp As Rectangle
        Dim DimLogo() As Single = New Single(1) {}
        Dim LogoPath As String
        Dim InsegnaSuffix As String = ""
        Dim RetVal As Single = 0

        ' A store-specific logo is looked for only when the layout feature is on and the current
        ' store differs from the company key.
        If InsegnaLayoutEnabled AndAlso CurrInsegna <> DittaKey Then
            InsegnaSuffix = CurrInsegna
        End If

        ' Tries three files in turn, from most to least specific: logo for store plus customer
        ' language, logo for store only, then the plain company logo. The last candidate is used
        ' even if it does not exist either.
        LogoPath = PicturePath + "\Logo" + DittaKeyNbr + "\Logo" + InsegnaSuffix + CliForLingua + ".jpg"
        If Not File.Exists(LogoPath) Then
            LogoPath = PicturePath + "\Logo" + DittaKeyNbr + "\Logo" + InsegnaSuffix + ".jpg"
            If Not File.Exists(LogoPath) Then LogoPath = PicturePath + "\Logo" + DittaKeyNbr + "\Logo.jpg"
        End If

        ' While this flag is set, each call tries to draw. A failed load clears it, so the
        ' missing-file message appears once and no later page tries to draw the logo again.
        If isPrtLogoNoBildMessage Then
            Try
                Dim LogoImage As System.Drawing.Image = System.Drawing.Image.FromFile(LogoPath)
                DimLogo(0) = LogoImage.Width
                DimLogo(1) = LogoImage.Height
                ' Only the image size is passed on, so the logo is scaled to fit LogoRect with its
                ' aspect ratio kept and placed at the box's corner rather than centred.
                PrtRectTmp = ResizeLogo(DimLogo, LogoRect, False)
                e.Graphics.DrawImage(LogoImage, PrtRectTmp)
                ' Image.FromFile keeps the file open until the image is disposed, so it is
                ' released right after drawing.
                LogoImage.Dispose()
            Catch ex As Exception
                isPrtLogoNoBildMessage = False
                MsgBox("Bilddatei " + LogoPath + " nicht mehr vorhanden!")
            End Try
        End If

        Return RetVal
    End Function

    ''' <summary>
    ''' Returns the height the footer takes below PrtRect.Y: a quarter-line gap, a half-line for the
    ''' page number, and the conditions text when prices are shown. With SizeOnly set nothing is
    ''' drawn and CurrPage is not advanced, so the same call can reserve space before the page
    ''' content is laid out.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SizeOnly As Boolean) As Single
        ' The conditions text uses the standard font 3.5 points smaller. This font is disposed at
        ' the end of the method.
        Dim FontCondizio As Font = New Font(FontStd.FontFamily, FontStd.Size - 3.5F)
        Dim RetVal As Single = PrtRect.Y
        Dim PageTxt As String

        Select Case CliForLingua
            Case "Ita"
                PageTxt = "pagina "
            Case "Deu"
                PageTxt = "Seite "
            Case Else
                PageTxt = "page "
        End Select

        ' PrtRect is a value copy, so moving its Y here does not affect the caller's rectangle.
        ' The return value is worked out from these moves.
        PrtRect.Y = PrtRect.Y + LineH / 4
        If Not SizeOnly Then
            ' The page counter advances only on real drawing, so measuring calls do not skip page
            ' numbers.
            CurrPage += 1
            e.Graphics.DrawString(PageTxt + CurrPage.ToString, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, LineH / 2), FormatCenter)
        End If
        PrtRect.Y = PrtRect.Y + LineH / 2

        If ShowPrezzi Then
            'Stampa Condizioni
            Dim Rows As Integer = CInt(System.Math.Ceiling(e.Graphics.MeasureString(CondizioTxt, FontCondizio).Width / PrtRect.Width))
            Dim NewRectHeight As Single = FontCondizio.GetHeight(e.Graphics) * Rows

            If Not SizeOnly Then e.Graphics.DrawString(CondizioTxt, FontCondizio, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, NewRectHeight))
            PrtRect.Y = PrtRect.Y + NewRectHeight

        End If

        FontCondizio.Dispose()
        Return PrtRect.Y - RetVal
    End Function

    ''' <summary>
    ''' Builds one integer cell per column, all with PrtRect's Y and height. Each cell starts where
    ''' the previous one ends, so widths 100 and 200 from X = 50 give cells at X = 50 and X = 150.
    ''' The float values of PrtRect are narrowed to integers when the cells are built.
    ''' </summary>
    Private Function GetLineRect(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As Rectangle()
        Dim LineRect(LinePos.Length - 1) As Rectangle
        Dim i As Short

        For i = 0 To LinePos.Length - 1
            LineRect(i) = New Rectangle(PrtRect.X, PrtRect.Y, PrtRect.Width, PrtRect.Height)
            LineRect(i).Width = LinePos(i)
            If i > 0 Then LineRect(i).X = LineRect(i - 1).X + LineRect(i - 1).Width
        Next

        Return LineRect
    End Function

    ''' <summary>
    ''' Float version of the column cells. A NewRectHeight of 0 means one line of FontStd, moved
    ''' down half a line inside PrtRect. Any other value sets the cell height directly without
    ''' moving it.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single, ByVal NewRectHeight As Single) As RectangleF()
        Dim LineRect(LinePos.Length - 1) As RectangleF
        Dim i As Short

        For i = 0 To LinePos.Length - 1
            LineRect(i) = PrtRect

            If NewRectHeight = 0 Then
                LineRect(i).Y += FontStd.GetHeight(e.Graphics) / 2
                LineRect(i).Height = FontStd.GetHeight(e.Graphics)
            Else
                LineRect(i).Height = NewRectHeight
            End If


            LineRect(i).Width = LinePos(i)

            ' Cells are laid left to right with no gaps, so the widths in LinePos add up to the
            ' total row width.
            If i > 0 Then LineRect(i).X = LineRect(i - 1).X + LineRect(i - 1).Width
        Next

        Return LineRect
    End Function

    ''' <summary>
    ''' Overload for single-line rows: passes 0 so the cells get the default font-line height and
    ''' half-line offset.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As RectangleF()
        Return GetLineRectF(e, PrtRect, LinePos, 0)
    End Function

    ''' <summary>
    ''' Scales the column widths in place so they add up to RectWidth, and returns the same array.
    ''' Widths 10, 20 and 30 (total 60) with RectWidth 120 give a factor of 2, so they become 20, 40
    ''' and 60. LinePos must have a positive total width.
    ''' </summary>
    Private Function FitToWidth(ByVal LinePos() As Single, ByVal RectWidth As Single) As Single()
        Dim ColsWidth As Single = 0
        Dim i As Short
        Dim ScaleFact As Decimal

        For i = 0 To LinePos.Length - 1
            ColsWidth += LinePos(i)
        Next

        ScaleFact = RectWidth / ColsWidth

        For i = 0 To LinePos.Length - 1
            LinePos(i) *= ScaleFact
        Next

        Return LinePos
    End Function

    ''' <summary>
    ''' Shrinks a source size to fit inside ChkRect with its aspect ratio kept; sizes that already
    ''' fit are not enlarged. The function name is used as the result variable.
    ''' </summary>
    Private Function ResizeLogo(ByVal SourceDim() As Single, ByVal ChkRect As Rectangle, ByVal Center As Boolean) As Rectangle
        ResizeLogo.Width = SourceDim(0)
        ResizeLogo.Height = SourceDim(1)

        ' Height is limited first and width second, so a size that is too large in both directions
        ' ends up within both limits. For example, 400x200 into a 100x100 box becomes 200x100
        ' after the height step and 100x50 after the width step.
        If ResizeLogo.Height > ChkRect.Height Then
            ResizeLogo.Width = (ResizeLogo.Width * ChkRect.Height) / ResizeLogo.Height
            ResizeLogo.Height = ChkRect.Height
        End If
        If ResizeLogo.Width > ChkRect.Width Then
            ResizeLogo.Height = (ResizeLogo.Height * ChkRect.Width) / ResizeLogo.Width
            ResizeLogo.Width = ChkRect.Width
        End If

        ' When centred, the leftover space is split evenly. In the 100x50 example the logo moves 0
        ' across and 25 down inside the box.
        If Center Then
            ResizeLogo.X = ChkRect.X + (ChkRect.Width - ResizeLogo.Width) / 2
            ResizeLogo.Y = ChkRect.Y + (ChkRect.Height - ResizeLogo.Height) / 2
        Else
            ResizeLogo.X = ChkRect.X
            ResizeLogo.Y = ChkRect.Y
        End If

        Return ResizeLogo
    End Function


    ''' <summary>
    ''' Runs when the current order in the main list changes. It limits the detail view to that
    ''' order's lines and applies the order's store layout before LoadTblCompressa rebuilds the
    ''' compressed table. The caption shows number, date and company name.
    ''' </summary>
    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CurrRows As DataRow

        ' With an empty list there is no current row to read, so nothing is changed.
        If bmTblMain.Count > 0 Then
            CurrRows = CType(bmTblMain.Current, DataRowView).Row
            DataViewOrdiniDetail.RowFilter = "OrdineID=" + CurrRows.Item("ID").ToString
            SetCurrInsegnaLayout(CType(CurrRows("LayoutInsegna"), String))
            SetupControlsAccordingLayout()

            LoadTblCompressa()
            DataGridOrdiniDetail.CaptionText = "Bestellung Nr. " + CurrRows.Item("ID").ToString + " " + CType(CurrRows.Item("data"), Date).ToShortDateString + " " + CurrRows.Item("RagioneSoc")
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both on the button losing the check and on the one gaining it. The
    ''' Checked test makes only the newly selected option set the filter.
    ''' </summary>
    Private Sub RadioAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        If RadioAll.Checked Then
            ' An empty option filter leaves only the customer filter, if any, in place.
            ' FilterChanged combines the two.
            OptionFilter = ""
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked Then
            OptionFilter = "Evaso=False"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioPreparato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPreparato.CheckedChanged
        If RadioPreparato.Checked Then
            OptionFilter = "Preparato=True"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioEvaso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioEvaso.CheckedChanged
        If RadioEvaso.Checked Then
            OptionFilter = "Evaso=True"
            FilterChanged()
        End If
    End Sub

    ''' <summary>
    ''' Checking the box opens the customer picker and filters the list to that customer. Unchecking
    ''' removes the filter and restores the date range saved when the filter was set.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        Dim AnagId As Integer = 0

        If CheckCliente.Checked Then  ' solo Cliente filter
            'Select Client
            Dim CliQuery As CliForQuery.CliForQ1 = New CliForQuery.CliForQ1("Elriren")

            CliQuery.ChkLingua = True
            CliQuery.ChkListino = True
            ' Pool customers are offered when pool querying is enabled or this installation is a
            ' distributor.
            CliQuery.ShowQueryPoolCli = QueryPoolCli Or IsDistributor
            CliQuery.ShowDialog()
            AnagId = CliQuery.CliForID
            If (AnagId > 0) Then
                ' A distributor choice filters on the pool customer column, so orders placed for
                ' all of that distributor's customers are shown.
                If (CliQuery.DistributorID) Then
                    CliFilter = "PoolCliID =" + AnagId.ToString
                Else
                    CliFilter = "CliID =" + AnagId.ToString
                End If
                ' The visible date range is saved and then widened to cover every order, so a
                ' customer's whole history is shown. The saved values are restored when the filter
                ' is removed.
                SaveDateTimeDa = DateTimeDa.Value
                SaveDateTimeA = DateTimeA.Value
                DateTimeDa.Value = "#1/1/2000#"
                DateTimeA.Value = "#1/1/2100#"
                ' The widened range may need rows that have not been read yet, so the data is
                ' loaded unless everything is already in memory.
                If Not AllDataReaded Then LoadData()
            Else
                ' No customer chosen: unchecking the box runs this handler again through its else
                ' branch, which clears the filter and restores the dates.
                CheckCliente.Checked = False
            End If

        Else        'Remove Cliente filter
            CliFilter = ""
            ' The empty Catch leaves the date pickers as they are if the saved values cannot be
            ' assigned to them.
            Try
                DateTimeDa.Value = SaveDateTimeDa
                DateTimeA.Value = SaveDateTimeA
            Catch ex As Exception
            End Try

        End If

        FilterChanged()

        ' After the customer filter is removed, the list moves to its last row.
        If CliFilter = "" Then BindingContext(DataViewOrdini).Position = BindingContext(DataViewOrdini).Count - 1
    End Sub

    ''' <summary>
    ''' Joins the status filter and the customer filter into one RowFilter expression. For example,
    ''' "Evaso=False" and "CliID =12" give "Evaso=False AND CliID =12". Either one alone is used as
    ''' it is, and both empty clear the filter.
    ''' </summary>
    Private Sub FilterChanged()
        Dim Filter As String = OptionFilter

        ' A string compared as greater than "" is true for any non-empty value.
        If OptionFilter > "" Then
            If CliFilter > "" Then Filter += " AND " + CliFilter
        Else : Filter = CliFilter
        End If
        DataViewOrdini.RowFilter = Filter
    End Sub

    ''' <summary>
    ''' Each sort option reorders the detail rows and then rebuilds the compressed table under the
    ''' new order.
    ''' </summary>
    Private Sub RadioNoSortRighe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNoSortRighe.CheckedChanged
        If RadioNoSortRighe.Checked Then
            DataViewOrdiniDetail.Sort = "ID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortGruppoCol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortGruppoCol.CheckedChanged
        If RadioSortGruppoCol.Checked Then
            DataViewOrdiniDetail.Sort = "Gruppo, ModID, MisID, ColID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortGruppoMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortGruppoMod.CheckedChanged
        If RadioSortGruppoMod.Checked Then
            DataViewOrdiniDetail.Sort = "Gruppo, MisID, ColID, ModID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortColModMis_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortColModMis.CheckedChanged
        If RadioSortColModMis.Checked Then
            DataViewOrdiniDetail.Sort = "Gruppo, ModID, ColID, MisID"
            LoadTblCompressa()
        End If
    End Sub

    ''' <summary>
    ''' Order confirmation uses fixed settings: logo, full customer address placed for a window
    ''' envelope, no paper saving, prices shown and quantities hidden.
    ''' </summary>
    Private Sub RadioOrdineConferma_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioOrdineConferma.CheckedChanged
        If RadioOrdineConferma.Checked Then
            CheckLogoDitta.Checked = True
            CheckCliOnlyName.Checked = False
            CheckCliPosBusta.Checked = True
            CheckSavePaper.Checked = False
            ShowPrezzi = True
            ShowQuantita = False
            LoadTblCompressa()
        End If
    End Sub

    ''' <summary>
    ''' Customer order layouts take their checkbox defaults from the configuration. If a setting
    ''' cannot be read or converted, the error is shown, the checkboxes keep their current state,
    ''' and the price and quantity settings below still apply.
    ''' </summary>
    Private Sub RadioOrdineCliente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioOrdineCliente.CheckedChanged
        If RadioOrdineCliente.Checked Then
            Try
                CheckLogoDitta.Checked = CBool(Cfg.ReadCfg("OrdLogoDitta"))
                CheckCliOnlyName.Checked = CBool(Cfg.ReadCfg("OrdCliOnlyName"))
                CheckCliPosBusta.Checked = CBool(Cfg.ReadCfg("OrdCliPosBusta"))
                CheckSavePaper.Checked = CBool(Cfg.ReadCfg("OrdSavePaper"))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ShowPrezzi = True
            ShowQuantita = False
            LoadTblCompressa()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same configuration defaults as the customer order option, with prices shown and
    ''' quantities hidden.
    ''' </summary>
    Private Sub RadioRimanenzaCliente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioRimanenzaCliente.CheckedChanged
        If RadioRimanenzaCliente.Checked Then
            Try
                CheckLogoDitta.Checked = CBool(Cfg.ReadCfg("OrdLogoDitta"))
                CheckCliOnlyName.Checked = CBool(Cfg.ReadCfg("OrdCliOnlyName"))
                CheckCliPosBusta.Checked = CBool(Cfg.ReadCfg("OrdCliPosBusta"))
                CheckSavePaper.Checked = CBool(Cfg.ReadCfg("OrdSavePaper"))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ShowPrezzi = True
            ShowQuantita = False
            LoadTblCompressa()
        End If
    End Sub

    ''' <summary>
    ''' Work order layouts are for internal use: no logo, customer name only, paper saving on,
    ''' prices hidden and quantities shown.
    ''' </summary>
    Private Sub RadioOrdineLavoro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioOrdineLavoro.CheckedChanged
        If RadioOrdineLavoro.Checked Then
            CheckLogoDitta.Checked = False
            CheckCliOnlyName.Checked = True
            CheckCliPosBusta.Checked = False
            CheckSavePaper.Checked = True
            ShowPrezzi = False
            ShowQuantita = True
            LoadTblCompressa()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same settings as the work order option.
    ''' </summary>
    Private Sub RadioRimanenzaLavoro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioRimanenzaLavoro.CheckedChanged
        If RadioRimanenzaLavoro.Checked Then
            CheckLogoDitta.Checked = False
            CheckCliOnlyName.Checked = True
            CheckCliPosBusta.Checked = False
            CheckSavePaper.Checked = True
            ShowPrezzi = False
            ShowQuantita = True
            LoadTblCompressa()
        End If
    End Sub

    Private Sub ContextMenuOrdini_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuOrdini.Popup

        ' The menu is cleared before the item is added, so repeated pop-ups do not pile up
        ' duplicate entries.
        ContextMenuOrdini.MenuItems.Clear()
        ContextMenuOrdini.MenuItems.Add("Bestellung drucken", New EventHandler(AddressOf StampaOrdine_OnClick))

    End Sub

    Private Sub butSelData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelData.Click
        SetupControlsEnableState(False)

    End Sub

    ''' <summary>
    ''' Copies the lines of the detail view into a new detail table for the current order's customer
    ''' and closes the form. The customer ID and the table are left in CustomOrdiniCliID and
    ''' CustomOrdiniDetail. If there is no current row, CustomOrdiniCliID keeps the value it already
    ''' had.
    ''' </summary>
    Private Sub butNewOrdineFromView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewOrdineFromView.Click
        Dim d() As String = {"", "Neue Bestellung aus Abfrage"}
        Dim CurrRows As DataRow
        Dim DataRowCur As DataRow
        Dim RowDest As DataRow

        If bmTblMain.Count > 0 Then CurrRows = CType(bmTblMain.Current, DataRowView).Row

        If CurrRows IsNot Nothing Then
            CustomOrdiniCliID = CType(CurrRows("CliID"), Integer)
        End If
        If CustomOrdiniCliID > 0 Then
            CustomOrdiniDetail = New dsOrdini.OrdiniDetailDataTable
            For Each RowView As DataRowView In DataViewOrdiniDetail
                DataRowCur = RowView.Row
                RowDest = CustomOrdiniDetail.NewRow()
                ' Column 0 is skipped and the other values are copied by position, so
                ' CustomOrdiniDetail must have the same column order as DsOrdini1.OrdiniDetail.
                For i As Integer = 1 To DsOrdini1.OrdiniDetail.Columns.Count - 1
                    RowDest(i) = DataRowCur(i)
                Next
                CustomOrdiniDetail.Rows.Add(RowDest)
            Next

            Me.Close()
        Else
            d(0) = "Fehler: ungültige Kundennummer!"
            MessageBox.Show(d(0), d(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub butSelDataOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelDataOk.Click
        LoadData()
    End Sub

    Private Sub butPDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butPDF.Click

        CreaPDFAndMail(False)
    End Sub

    Private Sub butPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butPreview.Click
        StampaOrdine("Preview")
    End Sub

    Private Sub butStampa_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampa.Click
        StampaOrdine("Print")
    End Sub

    Private Sub StampaOrdine_OnClick(ByVal sender As Object, ByVal e As EventArgs)
        StampaOrdine("Print")
    End Sub

    Private Sub butPageSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butPageSetup.Click
        Dim PrintSet As New Config.Printing

        PrintDoc.DefaultPageSettings = PrintSet.BelvevikSetupPagina(PrintDoc.DefaultPageSettings)
    End Sub

    ''' <summary>
    ''' Takes the chosen font and color only when the size is 13 points or less. A larger choice is
    ''' dropped without a message.
    ''' </summary>
    Private Sub butFontSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butFontSetup.Click
        Dim result As DialogResult

        FontDialog1.ShowColor = True
        FontDialog1.Font = FontStd
        FontDialog1.Color = BrushStd.Color
        result = FontDialog1.ShowDialog

        If result <> Windows.Forms.DialogResult.Cancel Then
            If FontDialog1.Font.Size <= 13 Then
                FontStd = FontDialog1.Font
                BrushStd.Color = FontDialog1.Color
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects the first cell of every selected row in the order grid into DocsIdToPrint, then
    ''' shows a print preview or prints PrintDoc. The printed pages come from that shared list, so
    ''' it is rebuilt from the selection on each call.
    ''' </summary>
    Private Sub StampaOrdine(ByVal Mode As String)
        Dim bm As BindingManagerBase = Me.BindingContext(DataViewOrdini)
        Dim i As Integer

        DocsIdToPrint.Clear()
        For i = 0 To bm.Count - 1
            If DataGridOrdini.IsSelected(i) Then
                DocsIdToPrint.Add(DataGridOrdini.Item(i, 0))
            End If
        Next

        If DocsIdToPrint.Count > 0 Then

            ' The preview window opens without blocking, so the form stays usable while it is
            ' shown.
            If Mode = "Preview" Then
                Dim PrintFrm As PrintPreviewDialog = New PrintPreviewDialog


                PrintFrm.Document = PrintDoc
                PrintFrm.Size = New Size(768, 1024) : PrintFrm.Show()
            Else

                ' The copy count from the form is set on PrintDoc's settings before the dialog
                ' opens. The dialog is given the same settings, so changes made in it apply to the
                ' print.
                PrintDoc.PrinterSettings.Copies = CShort(NumericNbrOfCopies.Value)
                PrintDialog1.Document = PrintDoc
                PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings

                If (PrintDialog1.ShowDialog() = DialogResult.OK) Then
                    Dim PrintApri As New Config.Printing

                    ' Printing goes through the configuration helper with the German language code
                    ' instead of calling PrintDoc.Print directly.
                    PrintApri.PrintIncludeUnprintableBorders(PrintDoc, "Deu")

                End If

            End If
        Else
            MessageBox.Show("bitte ein oder mehere Dokumente wählen(clicke links auf den Dokumentkopf)", "Drucken", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Writes the single selected order to a PDF and, when e-mailing is on, opens the mail form
    ''' with that file attached. With CreatePDFonSave set, DocsIdToPrint is not cleared first, so
    ''' IDs already in it are kept, and the result ends with a saved message instead of the mail
    ''' form.
    ''' </summary>
    Private Sub CreaPDFAndMail(ByVal CreatePDFonSave As Boolean)
        Dim c() As String = {"", "PDF Ausagbe"}
        Dim i As Integer
        Dim bm As BindingManagerBase = Me.BindingContext(DataViewOrdini)

        Cursor.Current = Cursors.WaitCursor

        If Not CreatePDFonSave Then DocsIdToPrint.Clear()
        For i = 0 To bm.Count - 1
            If DataGridOrdini.IsSelected(i) Then
                DocsIdToPrint.Add(DataGridOrdini.Item(i, 0))
            End If
        Next

        ' Only one document per PDF: the order row is found by its key in DocsIdToPrint(0).
        If DocsIdToPrint.Count = 1 Then
            Dim CliForTable As String
            Dim CliForID As Integer
            Dim CliForRagioneSoc As String
            Dim CliForEmail As String

            i = 0

            drM = DsOrdini1.Ordini.Rows.Find(DocsIdToPrint(i))

            If Not drM Is Nothing Then
                Dim CliID As Integer = CType(drM("CliID"), Integer)
                Dim Intestazione As String
                Dim RagioneSoc As String = ""
                ' non esite nessuno troviamolo
                Dim EmailDitta As String = ""
                Dim CauPartiID As String
                Dim DocID As Integer
                Dim DocDate As Date
                Dim DocNumero As String = ""
                Dim CauParti As String
                Dim CauPartiNr As String = ""
                Dim CauPartiTesto As String = ""
                Dim PdfFileName As String
                Dim PdfFilePath As String
                Dim PdfSubDir As String = ""
                Dim PdfFileNrDoc As String
                Dim PdfFileNrDocArr() As String
                Dim PdfPath() As String
                Dim PdfFile As String

                ' An order with a non-zero pool customer is addressed to the pool customer, so
                ' that record supplies the language, e-mail and file name suffix.
                If Not drM("PoolCliID") Is DBNull.Value AndAlso drM("PoolCliID") <> 0 Then CliID = CType(drM("PoolCliID"), Integer)

                CliForTable = "Clienti"

                SqlSelectCommand3.Parameters.Item(0).Value = CliID

                ' The customer table is cleared and refilled through the parameter set just above,
                ' so it then holds the record for this ID before FindByID runs.
                DsOrdini1.Clienti.Clear()
                daClienti.Fill(DsOrdini1.Clienti)
                drCli = DsOrdini1.Clienti.FindByID(CliID)

                If Not drCli.Item("Intestazione") Is DBNull.Value Then Intestazione = drCli.Item("Intestazione")
                RagioneSoc = drCli.Item("RagioneSoc")
                ' Customers without a language are treated as German for the texts and file name
                ' tags below.
                If Not drCli.Item("Lingua") Is DBNull.Value Then CliForLingua = drCli.Item("Lingua") Else CliForLingua = "Deu"
                If Not drCli("EmailDitta") Is DBNull.Value Then
                    If drCli("EmailDitta") <> "" Then EmailDitta = drCli("EmailDitta")
                End If

                CauPartiID = Me.Termini(drCli)

                DocID = drM("ID")
                DocDate = drM("Data")
                DocNumero = ""
                If Not drM("Numero") Is DBNull.Value Then DocNumero = drM("Numero")

                CauParti = "ORDCLI"      'ORDCLI for ordini cliente
                ' The PDF is named after the order number when one exists, otherwise after its ID.
                ' The leading space added to DocNumero is used only in the mail subject.
                PdfFileNrDoc = DocID
                PdfFileNrDocArr = {CauParti, ""}
                If DocNumero <> "" Then PdfFileNrDoc = DocNumero
                If DocNumero <> "" Then DocNumero = " " & DocNumero    ' parts date and number in the mail subject

                Dim drCauParti As DataRow = DsOrdini1.TabCauParti.FindByID(CauPartiID)

                ' When a document type record exists, its text in the customer's language replaces
                ' "ORDCLI", and its first word becomes the file name prefix.
                If Not drCauParti Is Nothing Then
                    CauParti = drCauParti("Cau" & CliForLingua)
                    Dim CauPartitmp() As String = CauParti.Split(New Char() {" "})
                    PdfFileNrDocArr(0) = CauPartitmp(0)
                End If

                ' Builds the mail subject as type, a language-specific "of", the short date and,
                ' if present, the number, such as "ORDCLI vom <date> 123" for German.
                Select Case CliForLingua
                    Case "Ita"
                        CauPartiTesto = CauParti & " del " & DocDate.ToShortDateString & DocNumero
                    Case "Deu"
                        CauPartiTesto = CauParti & " vom " & DocDate.ToShortDateString & DocNumero
                    Case "Esp"
                        CauPartiTesto = CauParti & " del " & DocDate.ToShortDateString & DocNumero
                    Case "Fra"
                        CauPartiTesto = CauParti & " du " & DocDate.ToShortDateString & DocNumero
                    Case Else
                        CauPartiTesto = CauParti & " on " & DocDate.ToShortDateString & DocNumero
                End Select

                Select Case CliForLingua
                    Case "Ita"
                        PdfFileNrDocArr(1) = "_NC"
                    Case "Deu"
                        PdfFileNrDocArr(1) = "_KN"
                    Case Else
                        PdfFileNrDocArr(1) = "_CN"
                End Select
                ' The subfolder follows the program's culture setting, not the customer's
                ' language, so all order PDFs of one installation go to the same folder.
                Select Case VarCulture
                    Case "Ita"
                        PdfSubDir = "PDF_ordini"
                    Case Else
                        PdfSubDir = "PDF_Bestellungen"
                End Select

                Dim FileNrDoc As String = DocDate.Year.ToString & "-" & DocDate.Month.ToString & "-" & DocDate.Day.ToString

                ' Name pattern: prefix, date as year-month-day without zero padding, "#" plus the
                ' number, the language tag, then the customer ID. For example, number 123 for
                ' German customer 45 gives "ORDCLI_<y-m-d>_#123_KN45.pdf".
                PdfFileName = PdfFileNrDocArr(0) & "_" & FileNrDoc & "_#" & PdfFileNrDoc & PdfFileNrDocArr(1) & CliID & ".pdf"
                PdfPath = {PdfRootDirectory + "\" + PdfSubDir, PdfFileName}
                PdfFile = System.IO.Path.Combine(PdfRootDirectory + "\" + PdfSubDir, PdfFileName)

                ' The target folder is created on first use so that writing the PDF does not fail
                ' on a missing path.
                If Not Directory.Exists(PdfPath(0)) Then Directory.CreateDirectory(PdfPath(0))

                ' The mail or saved message follows only if StampaPDF reports success. Otherwise
                ' the method ends without a message.
                If StampaPDF(PdfFile, Me.PrintDoc) Then
                    Dim FormEmailTxt As EmailPdfDoc.EmailTextForm

                    ' The mail form is offered only when PDF e-mail is enabled and the call is not
                    ' the save-time PDF. A customer without an e-mail address gets an error
                    ' message instead.
                    If IsPdfEmailActive And Not CreatePDFonSave Then
                        If EmailDitta <> "" Then

                            ' The mail form gets the document type, order ID, store, customer and
                            ' subject so it can fill its text, plus the file name and full path of
                            ' the PDF to attach.
                            FormEmailTxt = New EmailPdfDoc.EmailTextForm("Elriren")
                            FormEmailTxt.CauPartiID = CauPartiID
                            FormEmailTxt.DocID = DocID
                            FormEmailTxt.DocInsegna = CurrInsegna
                            FormEmailTxt.CliForTable = "Clienti"
                            FormEmailTxt.CliForID = CliID
                            FormEmailTxt.Subject = CauPartiTesto
                            FormEmailTxt.PdfFileName = PdfPath(1)
                            FormEmailTxt.PdfFilePath = PdfPath(0) & "\" & PdfPath(1)
                            FormEmailTxt.ShowDialog()

                        Else
                            c(0) = RagioneSoc + ": ungültige oder fehlende Emailadresse!"
                            MessageBox.Show(c(0), c(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    Else
                        c(0) = PdfPath(1) & " in " & PdfPath(0) & " gespeichert!"
                        MessageBox.Show(c(0), c(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If


                End If

            Else
                MsgBox("Assertion failed: DocsIdToPrint returns an invalid Ordini row!")
            End If
        Else
            c(0) = "es wurde mehr als ein  Dokument gewählt! (wähle nur einen)"
            MessageBox.Show(c(0), c(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If



    End Sub
End Class
