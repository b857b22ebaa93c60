' Renders archive query results onto printed pages and wires the form's cancel, preview and print
' buttons for three report kinds. A button handler sets TipoStampa, PrintDocBindingSource and the
' page orientation, then opens a preview or a print dialog on PrintDoc, and page rendering later
' reads those fields. PrtDetail draws one data row per call and advances CurrRow, PrtFooter draws
' a shaded totals band taken from the form's total labels, and PrtPageNumber draws the page number
' at the bottom. The Save* fields carry the last printed value from row to row, so repeated values
' in grouping columns are left blank.
Imports Config

Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form

#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles
#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles


    'fonts which will be used for printing
    'StringFormats 


#Region "Stampa"

    ''' <summary>
    ''' Draws the row at CurrRow as one line of cells, one per entry of LinePos, where the field for
    ''' each cell comes from FldPropName at the same index.
    ''' </summary>
    Private Function PrtDetail(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As Drawing.RectangleF, ByVal HeightToBottom As Integer, ByVal MainRectHeight As Integer) As Single

        ' LinePos is passed through FitToWidth with the printable width, and the result is stored
        ' back in the shared field, so both rectangle arrays below are built from the same
        ' positions.
        LinePos = (New Printing).FitToWidth(LinePos, PrtRectF.Width)
        ' The integer rectangles are used for the borders and the float ones for the text; because
        ' both come from PrtRectF and LinePos, index LineIdx means the same cell in each.
        Dim LnRect() As Drawing.Rectangle = (New Printing).GetLineRect(PrtRectF, LinePos)
        Dim LnRectF() As Drawing.RectangleF = (New Printing).GetLineRectF(PrtRectF, LinePos)
        ' CurrRow must be below the row count of PrintDocBindingSource. It advances by one per
        ' call, at the end of this method.
        Dim RowV As DataRowView = PrintDocBindingSource.Item(CurrRow)
        ' The border is drawn before any test, so every cell keeps its outline even when its value
        ' is DBNull or is skipped by Continue For, which only suppresses the text.
        For LineIdx As Integer = 0 To LinePos.Length - 1
            e.Graphics.DrawRectangle(PenStd, LnRect(LineIdx))
            ' A DBNull cell stays empty, and the Save* marker for that column is not updated.
            If Not RowV.Item(FldPropName(LineIdx)) Is DBNull.Value Then
                Dim FldValue As Object = RowV.Item(FldPropName(LineIdx))
                ' TipoStampa selects the rule set; a value outside the three cases leaves the cell
                ' with a border only.
                Select Case TipoStampa
                    Case "generale"
                        ' In the general report, dates and amounts use the format of the matching
                        ' grid column, found through FldIndex, so the printout follows the
                        ' on-screen format.
                        Dim ColStyle As DataGridViewCellStyle = DataGridViewArchivio.Columns(FldIndex(LineIdx)).DefaultCellStyle
                        Select Case FldPropName(LineIdx)

                            ' The text prints only when it differs from the last printed value;
                            ' rows A, A, B print A, blank, B. CauDeu and CauIta share the
                            ' SaveDocumento marker.
                            Case "CauDeu", "CauIta"
                                If CStr(FldValue) = SaveDocumento Then Continue For
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                                SaveDocumento = CStr(FldValue)

                            Case "NumDoc"
                                ' Document numbers of zero or below are left blank.
                                If CInt(FldValue) <= 0 Then Continue For
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))

                            Case "DataOperaz", "DataDoc"
                                ' Dates are grouped the same way, and DataOperaz and DataDoc share
                                ' the single SaveDataDoc marker.
                                If CDate(FldValue) = SaveDataDoc Then Continue For
                                e.Graphics.DrawString(CDate(FldValue).ToString(ColStyle.Format), FontStd, Brushes.Black, LnRectF(LineIdx))
                                SaveDataDoc = CDate(FldValue)

                            Case "Quantita"
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx), FormatCenter)

                            Case "Prezzo", "Importo"
                                e.Graphics.DrawString(CDec(FldValue).ToString(ColStyle.Format), FontStd, Brushes.Black, LnRectF(LineIdx), FormatRight)

                            Case "CliID"
                                ' A repeat of the previous id is skipped. An id of zero or below
                                ' is not drawn but still becomes the marker, so a run of such rows
                                ' stays blank.
                                If CInt(FldValue) = SaveCliID Then Continue For
                                If CInt(FldValue) > 0 Then
                                    e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx), FormatRight)
                                End If
                                SaveCliID = CInt(FldValue)

                            Case "RagioneSoc"
                                If CStr(FldValue) = SaveRagioneSoc Then Continue For
                                ' The name is drawn only for rows with a positive CliID, but the
                                ' marker updates either way, so the next row with the same name
                                ' stays blank too.
                                If RowV.Item("CliID") > 0 Then
                                    e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                                End If
                                SaveRagioneSoc = CStr(FldValue)

                            Case Else
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                        End Select

                    ' In the client report, zero quantities and amounts are left blank, Importo is
                    ' bold, and amounts use FormatTotali instead of a grid column format.
                    Case "clienti"

                        Select Case FldPropName(LineIdx)

                            Case "CliID"
                                If CInt(FldValue) = SaveCliID Then Continue For
                                If CInt(FldValue) > 0 Then
                                    e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx), FormatRight)
                                End If
                                SaveCliID = CInt(FldValue)

                            Case "RagioneSoc"
                                If CStr(FldValue) = SaveRagioneSoc Then Continue For
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                                SaveRagioneSoc = CStr(FldValue)

                            Case "Quantita"
                                ' FldValue is an Object, so this comparison with 0 is resolved at
                                ' run time from the value's actual type.
                                If FldValue <> 0 Then
                                    e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx), FormatCenter)
                                End If

                            Case "Importo"
                                If FldValue <> 0 Then
                                    e.Graphics.DrawString(CDec(FldValue).ToString(FormatTotali), FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)
                                End If

                            Case "Prezzo", "ImportoA1", "ImportoA2", "ImportoA3", "ImportoA4"
                                If FldValue <> 0 Then
                                    e.Graphics.DrawString(CDec(FldValue).ToString(FormatTotali), FontStd, Brushes.Black, LnRectF(LineIdx), FormatRight)
                                End If

                            Case Else
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                        End Select

                    ' In the article report, ModID is grouped like the other repeat columns,
                    ' QuantitaA0 is bold, and the other quantity columns are left blank when zero.
                    Case "articoli"
                        Select Case FldPropName(LineIdx)
                            Case "ModID"
                                If CStr(FldValue) = SaveModID Then Continue For
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                                SaveModID = CStr(FldValue)

                            Case "QuantitaA0"
                                e.Graphics.DrawString(CStr(FldValue), FontBold, Brushes.Black, LnRectF(LineIdx), FormatCenter)

                            Case "QuantitaA1", "QuantitaA2", "QuantitaA3", "QuantitaA4"
                                If CSng(FldValue) = 0 Then Continue For
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx), FormatCenter)

                            Case "Prezzo", "Importo"
                                If FldValue <> 0 Then
                                    e.Graphics.DrawString(CDec(FldValue).ToString(FormatTotali), FontStd, Brushes.Black, LnRectF(LineIdx), FormatRight)
                                End If

                            Case "Percent1", "Percent2", "Percent3", "Percent4"
                                ' Positive values get an explicit plus sign: 0.15 prints "+15%",
                                ' -0.1 prints "-10%" and 0 prints "0%".
                                If CSng(FldValue) > 0 Then
                                    FldValue = CSng(FldValue).ToString("+0%")
                                Else
                                    FldValue = CSng(FldValue).ToString("0%")
                                End If
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))

                            Case Else
                                e.Graphics.DrawString(CStr(FldValue), FontStd, Brushes.Black, LnRectF(LineIdx))
                        End Select
                End Select
            End If
        Next
        ' CurrRow advances once per call, whether or not any cell text was drawn.
        CurrRow += 1
    End Function

    ''' <summary>
    ''' Fills and outlines PrtRectF in light grey, then writes the row count and totals into the
    ''' same cell layout as the detail lines. The values are read from the total labels' Text, so
    ''' they show what those labels hold at print time.
    ''' </summary>
    Private Function PrtFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As Drawing.RectangleF) As Single
        e.Graphics.FillRectangle(Brushes.LightGray, CInt(PrtRectF.X), CInt(PrtRectF.Y), CInt(PrtRectF.Width), CInt(PrtRectF.Height))
        e.Graphics.DrawRectangle(PenStd, CInt(PrtRectF.X), CInt(PrtRectF.Y), CInt(PrtRectF.Width), CInt(PrtRectF.Height))
        ' Only the text area moves down, by a quarter of the band height; a band at Y 500 and 40
        ' high puts the text rectangles at Y 510.
        PrtRectF.Y = PrtRectF.Y + (PrtRectF.Height * 0.25)
        LinePos = (New Printing).FitToWidth(LinePos, PrtRectF.Width)
        Dim LnRectF() As Drawing.RectangleF = (New Printing).GetLineRectF(PrtRectF, LinePos)
        For LineIdx As Integer = 0 To LinePos.Length - 1
            Select Case TipoStampa
                Case "generale"

                    Select Case FldPropName(LineIdx)
                        ' The row count label spans its own cell plus the next one, so this column
                        ' needs a following column in LinePos.
                        Case "CauDeu", "CauIta"
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx + 1).Width
                            End With
                            e.Graphics.DrawString("Datensätze: " & labTotRigheVisualGen.Text, FontBold, Brushes.Black, LnRectF(LineIdx))

                        Case "Quantita"
                            ' Each total spans two cells. The rectangle moves to the previous
                            ' cell's X and grows by its width: previous X 300 W 80 and this X 380
                            ' W 60 give X 300 W 140, so right-aligned text ends at 440. This
                            ' column can't be the first.
                            LnRectF(LineIdx).X = LnRectF(LineIdx - 1).X
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx - 1).Width
                            End With
                            e.Graphics.DrawString(labTotQuantitaGen.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)

                        Case "Importo"
                            LnRectF(LineIdx).X = LnRectF(LineIdx - 1).X
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx - 1).Width
                            End With
                            e.Graphics.DrawString(labTotImportiGen.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)

                    End Select

                Case "clienti"

                    Select Case FldPropName(LineIdx)
                        Case "CliID"
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx + 1).Width
                            End With
                            e.Graphics.DrawString("Datensätze: " & labTotRigheVisualCli.Text, FontBold, Brushes.Black, LnRectF(LineIdx))

                        Case "Quantita"
                            ' With all clients shown, the quantity total spans two cells and is
                            ' right aligned; for one client it stays centered in its own cell,
                            ' like the detail values.
                            If ComboClientiClienti.Text = AllClienti Then
                                LnRectF(LineIdx).X = LnRectF(LineIdx - 1).X
                                With LnRectF(LineIdx)
                                    .Width += LnRectF(LineIdx - 1).Width
                                End With
                                e.Graphics.DrawString(labTotQuantitaCli.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)
                            Else
                                e.Graphics.DrawString(labTotQuantitaCli.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatCenter)
                            End If

                        Case "Importo"
                            ' Importo is widened only for the all-clients view but is right
                            ' aligned in both cases.
                            If ComboClientiClienti.Text = AllClienti Then
                                LnRectF(LineIdx).X = LnRectF(LineIdx - 1).X
                                With LnRectF(LineIdx)
                                    .Width += LnRectF(LineIdx - 1).Width
                                End With
                            End If
                            e.Graphics.DrawString(labTotImportiCli.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)
                    End Select


                Case "articoli"
                    Select Case FldPropName(LineIdx)
                        ' In the article report the row count goes in the Rank cell and spills
                        ' into the next one.
                        Case "Rank"
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx + 1).Width
                            End With
                            e.Graphics.DrawString("Datensätze: " & labTotRigheVisualArt.Text, FontBold, Brushes.Black, LnRectF(LineIdx))

                        Case "QuantitaA0"
                            LnRectF(LineIdx).X = LnRectF(LineIdx - 1).X
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx - 1).Width
                            End With
                            e.Graphics.DrawString(labTotQuantitaArt.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)

                        Case "Importo"
                            LnRectF(LineIdx).X = LnRectF(LineIdx - 1).X
                            With LnRectF(LineIdx)
                                .Width += LnRectF(LineIdx - 1).Width
                            End With
                            e.Graphics.DrawString(labTotImportiArt.Text, FontBold, Brushes.Black, LnRectF(LineIdx), FormatRight)
                    End Select
            End Select
        Next

    End Function

    ''' <summary>
    ''' Increments CurrPage and draws only when SizeOnly is False, so a sizing call uses up no page
    ''' number; both kinds of call return the height of PrtRectF.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRectF As Drawing.RectangleF, ByVal SizeOnly As Boolean) As Single
        'riporta nella parte inferiore della pagina

        Dim PageH As Single = PrtRectF.Y + PrtRectF.Height - (LineH / 2)
        Dim FooterH As Single = PrtRectF.Height
        If SizeOnly = False Then
            CurrPage += 1
            Dim PageText As String
            ' VarCulture picks the label, and any value other than Ita or Deu gets "page ".
            Select Case VarCulture
                Case "Ita"
                    PageText = "pagina "
                Case "Deu"
                    PageText = "Seite "
                Case Else
                    PageText = "page "
            End Select
            e.Graphics.DrawString(PageText & CurrPage.ToString, FontStd, Brushes.Black, New RectangleF(PrtRectF.X, PageH, PrtRectF.Width, LineH / 2), FormatCenter)
        End If
        Return FooterH
    End Function

    ''' <summary>
    ''' Opens a modeless preview of PrintDoc at 768 by 1024, so the handler returns at once. Errors
    ''' such as a missing printer are caught and shown with the exception text.
    ''' </summary>
    Private Sub Preview()
        Try
            Dim PdiaPrnPrev As New PrintPreviewDialog()
            PdiaPrnPrev.Document = PrintDoc
            PdiaPrnPrev.Size = New Point(768, 1024)
            PdiaPrnPrev.Show()
        Catch ex As Exception
            MessageBox.Show("Druckfehler oder kein Drucker installiert (siehe folgende Fehlermeldung)" + Chr(13) & Chr(10) & ex.Message, "Drucke", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Stampa()
        Try
            PrintDialog1.Document = PrintDoc
            ' The dialog is handed PrintDoc's own PrinterSettings object, so printer choices made
            ' in the dialog apply to PrintDoc.
            PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ' Printing runs only when the user confirms with OK, and goes through
                ' PrintIncludeUnprintableBorders with the current culture.
                Call (New Printing).PrintIncludeUnprintableBorders(PrintDoc, VarCulture)
            End If
        Catch ex As Exception
            MessageBox.Show("Druckfehler oder kein Drucker installiert (siehe folgende Fehlermeldung)" + Chr(13) & Chr(10) & ex.Message, "Drucke", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

#Region "Cancel-Preview-Stampa"

    Private Sub butCancelGen_Click(sender As System.Object, e As System.EventArgs) Handles butCancelGen.Click
        ' Cancel empties the general result table and turns its dependent controls off.
        DsStat1.SelArchivio.Clear()
        Call GeneraleEnableControls(False)
    End Sub
    Private Sub butPreviewGen_Click(sender As System.Object, e As System.EventArgs) Handles butPreviewGen.Click
        ' TipoStampa and PrintDocBindingSource must be set before the preview, because page
        ' rendering reads both to choose columns and rows.
        TipoStampa = "generale"
        PrintDocBindingSource = SelArchivioBindingSource
        ' The general report always prints landscape, while the client report below always prints
        ' portrait.
        PrintDoc.DefaultPageSettings.Landscape = True
        Call Preview()
    End Sub
    Private Sub butStampaGen_Click(sender As System.Object, e As System.EventArgs) Handles butStampaGen.Click
        TipoStampa = "generale"
        PrintDocBindingSource = SelArchivioBindingSource
        PrintDoc.DefaultPageSettings.Landscape = True
        Call Stampa()
    End Sub

    Private Sub butCancelClienti_Click(sender As System.Object, e As System.EventArgs) Handles butCancelClienti.Click
        DsStat1.SelArcClienti.Clear()
        Call ClientiEnableControls(False)
    End Sub
    Private Sub ButPreviewClienti_Click(sender As System.Object, e As System.EventArgs) Handles ButPreviewClienti.Click
        TipoStampa = "clienti"
        PrintDocBindingSource = SelArcClientiBindingSource
        PrintDoc.DefaultPageSettings.Landscape = False
        Call Preview()
    End Sub
    Private Sub butStampaClienti_Click(sender As System.Object, e As System.EventArgs) Handles butStampaClienti.Click
        TipoStampa = "clienti"
        PrintDocBindingSource = SelArcClientiBindingSource
        PrintDoc.DefaultPageSettings.Landscape = False
        Call Stampa()
    End Sub

    Private Sub butCancelArticoli_Click(sender As System.Object, e As System.EventArgs) Handles butCancelArticoli.Click
        DsStat1.SelArcArticoli.Clear()
        Call ArticoliEnableControls(False)
    End Sub
    Private Sub butPreviewArticoli_Click(sender As System.Object, e As System.EventArgs) Handles butPreviewArticoli.Click
        TipoStampa = "articoli"
        PrintDocBindingSource = SelArcArticoliBindingSource
        ' The article report is landscape when NumericNumAnniArt is above 1 and portrait
        ' otherwise; the print handler repeats the same rule, so the two must be kept in step.
        If NumericNumAnniArt.Value > 1 Then
            PrintDoc.DefaultPageSettings.Landscape = True
        Else
            PrintDoc.DefaultPageSettings.Landscape = False
        End If
        Call Preview()
    End Sub
    Private Sub butStampaArticoli_Click(sender As System.Object, e As System.EventArgs) Handles butStampaArticoli.Click
        TipoStampa = "articoli"
        ' Same setup as the preview handler, so preview and printout share columns, rows and
        ' orientation.
        PrintDocBindingSource = SelArcArticoliBindingSource
        If NumericNumAnniArt.Value > 1 Then
            PrintDoc.DefaultPageSettings.Landscape = True
        Else
            PrintDoc.DefaultPageSettings.Landscape = False
        End If
        Call Stampa()
    End Sub

#End Region


End Class
