' Stand-in for the vendor's Config.Printing class (print helpers of the Config library): margins
' and font text forms, column cells for GDI+ pages, wrapped-row counts, picture resize/zoom, the
' page-setup dialog, and the print itself (PrintIncludeUnprintableBorders).
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Globalization

Namespace Config

    Public Class Printing

        Private Const MmPerInch As Double = 25.4

#Region " Margins "

        ''' <summary>
        ''' Reads margins written as "left;top;right;bottom" in millimetres (e.g. "6;6;6;6", "10;6;6;6";
        ''' a decimal comma or point is accepted) and gives them in hundredths of an inch, as
        ''' PageSettings.Margins holds them: 6 mm becomes 24.
        ''' </summary>
        Public Function BelvevikMarginiToMargins(ByVal Margini As String) As Margins
            Dim v() As String = Margini.Split(";"c)
            Return New Margins(MmToHundredths(v(0)), MmToHundredths(v(2)), MmToHundredths(v(1)), MmToHundredths(v(3)))
        End Function

        ''' <summary>Same as BelvevikMarginiToMargins (the other name the parts call).</summary>
        Public Function SimoMarginiToMargins(ByVal Margini As String) As Margins
            Return BelvevikMarginiToMargins(Margini)
        End Function

        ''' <summary>
        ''' Writes margins back in the "left;top;right;bottom" millimetre form that
        ''' BelvevikMarginiToMargins reads, in whole millimetres: 24 hundredths of an inch become "6".
        ''' </summary>
        Public Function MarginsToBelvevikMargini(ByVal PrtMargins As Margins) As String
            Return String.Join(";", New String() {HundredthsToMm(PrtMargins.Left), HundredthsToMm(PrtMargins.Top),
                                                  HundredthsToMm(PrtMargins.Right), HundredthsToMm(PrtMargins.Bottom)})
        End Function

        Private Shared Function MmToHundredths(ByVal s As String) As Integer
            Dim mm As Double = Double.Parse(s.Trim().Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture)
            Return CInt(Math.Round(mm * 100 / MmPerInch))
        End Function

        Private Shared Function HundredthsToMm(ByVal h As Integer) As String
            Return CInt(Math.Round(h * MmPerInch / 100)).ToString(CultureInfo.InvariantCulture)
        End Function

#End Region

#Region " Fonts "

        ''' <summary>
        ''' Reads a font written as "Name;Size;Style" (e.g. "Verdana;6,75;Regular", "Arial;8.25;Bold,
        ''' Italic"), the size with a decimal comma or point. Gives Nothing when the text is empty or
        ''' does not name a font in that form.
        ''' </summary>
        Public Function GetFontFromText(ByVal FontText As String) As Font
            If FontText Is Nothing OrElse FontText.Trim() = "" Then Return Nothing
            Dim v() As String = FontText.Split(";"c)
            If v.Length < 2 OrElse v(0).Trim() = "" Then Return Nothing
            Dim size As Single
            If Not Single.TryParse(v(1).Trim().Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, size) OrElse size <= 0 Then Return Nothing
            Dim style As FontStyle = FontStyle.Regular
            If v.Length > 2 AndAlso v(2).Trim() <> "" Then
                Try
                    style = CType([Enum].Parse(GetType(FontStyle), v(2).Trim(), True), FontStyle)
                Catch ex As ArgumentException
                    Return Nothing
                End Try
            End If
            Return New Font(v(0).Trim(), size, style)
        End Function

        ''' <summary>
        ''' Writes a font in the "Name;Size;Style" form that GetFontFromText reads, the size in the
        ''' current culture as the parts write it themselves (e.g. "Verdana;8,25;Bold" under de-DE).
        ''' </summary>
        Public Function SetFontInText(ByVal PrtFont As Font) As String
            Return PrtFont.Name & ";" & PrtFont.Size.ToString(CultureInfo.CurrentCulture) & ";" & PrtFont.Style.ToString()
        End Function

#End Region

#Region " Columns and rows "

        ''' <summary>
        ''' Scales the column widths in LinePos so that they add up to RectWidth and keep their
        ''' ratios (480, 320, 200 over 750 give 360, 240, 150). The array is changed in place and
        ''' returned. Widths that add up to 0 are returned as they are.
        ''' </summary>
        Public Function FitToWidth(ByVal LinePos() As Single, ByVal RectWidth As Single) As Single()
            Dim tot As Single = 0
            For i As Integer = 0 To LinePos.Length - 1
                tot += LinePos(i)
            Next
            If tot = 0 Then Return LinePos
            Dim factor As Single = RectWidth / tot
            For i As Integer = 0 To LinePos.Length - 1
                LinePos(i) *= factor
            Next
            Return LinePos
        End Function

        ''' <summary>
        ''' One cell per width, side by side from PrtRect.X, each with PrtRect's top and height, in
        ''' whole units for borders: each cell starts where the one before ends.
        ''' </summary>
        Public Function GetLineRect(ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As Rectangle()
            Dim cells(LinePos.Length - 1) As Rectangle
            For i As Integer = 0 To LinePos.Length - 1
                cells(i) = New Rectangle(CInt(PrtRect.X), CInt(PrtRect.Y), CInt(LinePos(i)), CInt(PrtRect.Height))
                If i > 0 Then cells(i).X = cells(i - 1).X + cells(i - 1).Width
            Next
            Return cells
        End Function

        ''' <summary>The cells of GetLineRect in Single precision, for text, with PrtRect's height.</summary>
        Public Function GetLineRectF(ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As RectangleF()
            Return GetLineRectF(PrtRect, LinePos, PrtRect.Height)
        End Function

        ''' <summary>
        ''' The cells of GetLineRect in Single precision, for text, starting at PrtRect's top with
        ''' the height given (e.g. one line of the heading font).
        ''' </summary>
        Public Function GetLineRectF(ByVal PrtRect As RectangleF, ByVal LinePos() As Single, ByVal RectHeight As Single) As RectangleF()
            Dim cells(LinePos.Length - 1) As RectangleF
            For i As Integer = 0 To LinePos.Length - 1
                cells(i) = New RectangleF(PrtRect.X, PrtRect.Y, LinePos(i), RectHeight)
                If i > 0 Then cells(i).X = cells(i - 1).X + cells(i - 1).Width
            Next
            Return cells
        End Function

        ''' <summary>
        ''' The cells of GetLineRectF with the height given; with VCenter the text cells stand in the
        ''' middle of PrtRect's height (a one-line cell in a two-line row starts half a line down).
        ''' </summary>
        Public Function GetLineRectF(ByVal PrtRect As RectangleF, ByVal LinePos() As Single, ByVal RectHeight As Single, ByVal VCenter As Boolean) As RectangleF()
            Dim cells() As RectangleF = GetLineRectF(PrtRect, LinePos, RectHeight)
            If VCenter Then
                For i As Integer = 0 To cells.Length - 1
                    cells(i).Y += (PrtRect.Height - RectHeight) / 2
                Next
            End If
            Return cells
        End Function

        ''' <summary>
        ''' The number of lines of PrtFont that the row needs: for each field FieldName(i), its text
        ''' wrapped into the column width FieldWidth(i) on the page's Graphics; the largest count, at
        ''' least 1. Columns of width 0 are hidden and do not count. FieldIdx holds the fields'
        ''' column numbers, which the caller has already used to fill FieldWidth; SizeOnly (measuring
        ''' or drawing pass) gives the same count.
        ''' </summary>
        Public Function GetFitRows(ByVal e As PrintPageEventArgs, ByVal PrtFont As Font, ByVal Row As DataRowView,
                                   ByVal FieldName() As String, ByVal FieldWidth() As Single, ByVal FieldIdx() As Integer,
                                   ByVal SizeOnly As Boolean) As Integer
            Dim rows As Integer = 1
            If FieldName Is Nothing OrElse FieldWidth Is Nothing Then Return rows
            For i As Integer = 0 To Math.Min(FieldName.Length, FieldWidth.Length) - 1
                If FieldWidth(i) <= 0 Then Continue For
                Dim value As Object = Row(FieldName(i))
                If value Is Nothing OrElse value Is DBNull.Value Then Continue For
                Dim text As String = value.ToString()
                If text = "" Then Continue For
                Dim chars, lines As Integer
                e.Graphics.MeasureString(text, PrtFont, New SizeF(FieldWidth(i), 1000000.0F), StringFormat.GenericDefault, chars, lines)
                If lines > rows Then rows = lines
            Next
            Return rows
        End Function

#End Region

#Region " Pictures "

        ''' <summary>
        ''' A new bitmap of the picture scaled by Zoom in both directions (1 gives a copy, so the
        ''' caller may dispose the original).
        ''' </summary>
        Public Function ZoomPicture(ByVal Picture As Image, ByVal Zoom As Single) As Bitmap
            Dim w As Integer = Math.Max(1, CInt(Math.Round(Picture.Width * Zoom)))
            Dim h As Integer = Math.Max(1, CInt(Math.Round(Picture.Height * Zoom)))
            Return Redraw(Picture, w, h)
        End Function

        ''' <summary>
        ''' A new bitmap of the picture scaled with its proportions kept: with FitSquare the longer
        ''' side becomes NewSize (the picture fits a NewSize square, as the article photos in a
        ''' detail row of NewSize height); else with ByHeight the height becomes NewSize; else the
        ''' width becomes NewSize.
        ''' </summary>
        Public Function ResizePicture(ByVal Picture As Image, ByVal NewSize As Integer, ByVal FitSquare As Boolean, ByVal ByHeight As Boolean) As Bitmap
            Dim factor As Double
            If FitSquare Then
                factor = NewSize / Math.Max(Picture.Width, Picture.Height)
            ElseIf ByHeight Then
                factor = NewSize / Picture.Height
            Else
                factor = NewSize / Picture.Width
            End If
            Dim w As Integer = Math.Max(1, CInt(Math.Round(Picture.Width * factor)))
            Dim h As Integer = Math.Max(1, CInt(Math.Round(Picture.Height * factor)))
            Return Redraw(Picture, w, h)
        End Function

        Private Shared Function Redraw(ByVal Picture As Image, ByVal w As Integer, ByVal h As Integer) As Bitmap
            Dim bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(Picture, 0, 0, w, h)
            End Using
            Return bmp
        End Function

#End Region

#Region " Page setup and print "

        ''' <summary>
        ''' Shows the page-setup dialog (paper, orientation, margins) for a copy of the page
        ''' settings. OK gives the changed copy; Cancel gives the settings passed in, unchanged.
        ''' </summary>
        Public Function BelvevikSetupPagina(ByVal PageSet As PageSettings) As PageSettings
            Dim copy As PageSettings = CType(PageSet.Clone(), PageSettings)
            Using dlg As New PageSetupDialog
                dlg.EnableMetric = True
                dlg.PageSettings = copy
                dlg.PrinterSettings = copy.PrinterSettings
                If dlg.ShowDialog() = DialogResult.OK Then Return copy
            End Using
            Return PageSet
        End Function

        ''' <summary>Same as BelvevikSetupPagina (the other name the parts call).</summary>
        Public Function SimoSetupPagina(ByVal PageSet As PageSettings) As PageSettings
            Return BelvevikSetupPagina(PageSet)
        End Function

        ''' <summary>
        ''' Prints the document on the printer that its PrinterSettings name (as the print dialog
        ''' left them). The document's margins count from the paper's edge, unprintable border
        ''' included: since a printer draws from the corner of its printable area, the margin box
        ''' is moved left and up by the printer's hard margins for the print, then put back.
        ''' True when the job went to the printer; otherwise a message in the language of
        ''' VarCulture ("Deu", "Ita", "Eng", ...) and False.
        ''' </summary>
        Public Function PrintIncludeUnprintableBorders(ByVal Doc As PrintDocument, ByVal VarCulture As String) As Boolean
            Dim printerName As String = Doc.PrinterSettings.PrinterName
            If Not Doc.PrinterSettings.IsValid Then
                MessageBox.Show(Text(VarCulture, 0) & " " & printerName, Text(VarCulture, 2), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim page As PageSettings = Doc.DefaultPageSettings
            Dim saved As Margins = CType(page.Margins.Clone(), Margins)
            Try
                Dim dx As Integer = CInt(Math.Min(saved.Left, Math.Max(0.0F, page.HardMarginX)))
                Dim dy As Integer = CInt(Math.Min(saved.Top, Math.Max(0.0F, page.HardMarginY)))
                page.Margins = New Margins(saved.Left - dx, saved.Right + dx, saved.Top - dy, saved.Bottom + dy)
                ' A preview of the same document leaves its own controller behind under Mono (also wrapped in
                ' a status-dialog controller): print on the printer.
                If Not TypeOf Doc.PrintController Is StandardPrintController Then Doc.PrintController = New StandardPrintController()
                Doc.Print()
                Return True
            Catch ex As Exception
                MessageBox.Show(Text(VarCulture, 1) & " " & printerName & ":" & vbCrLf & ex.Message, Text(VarCulture, 2), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Finally
                page.Margins = saved
            End Try
        End Function

        Private Shared Function Text(ByVal VarCulture As String, ByVal idx As Integer) As String
            Select Case VarCulture
                Case "Ita" : Return {"Stampante non trovata:", "Errore di stampa su", "Stampa"}(idx)
                Case "Deu" : Return {"Drucker nicht gefunden:", "Fehler beim Drucken auf", "Drucken"}(idx)
                Case Else : Return {"Printer not found:", "Error printing on", "Print"}(idx)
            End Select
        End Function

#End Region

    End Class

End Namespace
