' Draws printed price-list pages for the prices form: a page header with logo picture and optional
' title, coloured group title bands, a footer with optional text and page number, and one model's
' block of photo and price grid. Each routine draws into the rectangle it is given and returns the
' height it uses, and the header and footer only measure when SizeOnly is True. The model routine
' places successive models across a row. It keeps the running layout in the shared fields
' TipoStampa, LastPrezziRectF, LastFotoRectF and StampatoH, which ResetRiga clears when a row
' closes. The current Listini row supplies fonts and texts for price lists.
Imports System.IO
Imports System.Drawing.Printing
Imports ModelliMisure

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the header height. With SizeOnly True nothing is drawn, so a caller can reserve
    ''' exactly the space it will later print. The picture height is counted first and the title
    ''' text is placed under it.
    ''' </summary>
    Private Function PrtPageHeader(e As PrintPageEventArgs, Bounds As RectangleF, SizeOnly As Boolean) As Single
        Dim HeightPrinted As Single = 0
        Dim PictureName As String
        Dim PriListID As String

        ' For a price list the logo file is named after the current list ID plus a per-language
        ' suffix from FotoLocal, falling back to the row 0 suffix when the language-specific file
        ' does not exist; otherwise StandardHeader.jpg in the same company folder is used.
        If PriceList = True Then
            PriListID = CType(Me.BindingContext.Item(DsPrezzi1.Listini).Current, DataRowView).Row("ID")
            LinguaIdx = ComboLingua.SelectedIndex + 1
            PictureName = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & PriListID & FotoLocal(LinguaIdx, 0) & ".jpg"
            If File.Exists(PictureName) = False Then
                PictureName = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & PriListID & FotoLocal(0, 0) & ".jpg"
            End If
        Else
            PictureName = PicturePath & "\Pricelist" & DittaKeyNbr & "\StandardHeader.jpg"
        End If
        Dim verifypicfile As String = ""
        ' verifypicfile stays empty when the file is missing, so a missing picture just
        ' contributes no height.
        If File.Exists(PictureName) = True Then verifypicfile = PictureName

        'verifica presenza immagine header
        If verifypicfile.Trim <> "" Then
            Try
                Dim Foto As Image = Image.FromFile(verifypicfile)
                Dim FotoW As Single = Foto.Width
                Dim FotoH As Single = Foto.Height
                ' Only price-list logos are capped at LogoMaxH, keeping the aspect ratio; the
                ' backslash operator does integer division, e.g. an 800x300 logo with LogoMaxH 150
                ' becomes 400x150.
                If PriceList = True AndAlso FotoH > LogoMaxH Then
                    FotoW = (Foto.Width * LogoMaxH) \ FotoH
                    FotoH = LogoMaxH
                End If
                ' Centres the picture horizontally: with a Bounds width of 700 and a 400-wide logo
                ' it starts 150 units in from Bounds.X.
                Dim FotoRectF As New RectangleF(Bounds.X + (Bounds.Width - FotoW) \ 2, Bounds.Y, FotoW, FotoH)
                If SizeOnly = False Then e.Graphics.DrawImage(Foto, FotoRectF)
                ' Disposing right after drawing releases the file that Image.FromFile keeps open.
                Foto.Dispose()
                HeightPrinted = FotoH
            Catch ex As Exception
                ' A picture that exists but cannot be loaded is reported, and the header continues
                ' with zero picture height.
                MsgPicFileNotFound(BelvevikMsg.NoHeaderImage, verifypicfile)
            End Try
        End If

        If IsPriceList = True Then
            ' The title joins the language-specific HText column of the current list with the
            ' selected value of ComboListePrezzi and is drawn centred below the picture in the
            ' list's FooterFont.
            Dim Row As DataRowView = Me.BindingContext.Item(DsPrezzi1.Listini).Current, TestoHeader As String
            If Row.Item("HText" & SelectedLingua) IsNot DBNull.Value Then
                Try
                    TestoHeader = Row.Item("HText" & SelectedLingua) & " - " & ComboListePrezzi.SelectedValue.ToString
                    Dim StrFont As New Config.Printing
                    Dim PrtFont As Font = StrFont.GetFontFromText(Row.Item("FooterFont"))
                    ' A band of 1.5 line heights is reserved around the text, and the same amount
                    ' is added to the returned height whether or not it is drawn.
                    Dim FontHeight As Single = PrtFont.GetHeight(e.Graphics) * 1.5
                    If SizeOnly = False Then
                        Dim LogoRectF As New RectangleF(Bounds.X, Bounds.Y + HeightPrinted, Bounds.Width, FontHeight)
                        Dim LogoStringFormat As New StringFormat
                        LogoStringFormat.Alignment = StringAlignment.Center
                        e.Graphics.DrawString(TestoHeader, PrtFont, Brushes.Black, LogoRectF, LogoStringFormat)
                    End If
                    HeightPrinted += FontHeight
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

        Return HeightPrinted
    End Function

    ''' <summary>
    ''' Draws a full-width band for the product group of a detail row and returns its height plus
    ''' 30% spacing, e.g. a 20-unit font yields 26. A Nothing row draws nothing and returns 0.
    ''' </summary>
    Private Function PrtGruppoHeader(e As PrintPageEventArgs, Bounds As RectangleF, drListiniDetail As DataRow) As Single
        Dim HeightPrinted As Single = 0
        Dim StrFont As New Config.Printing
        Dim PrtFont As Font
        Dim StringFormatC As New StringFormat

        StringFormatC.Alignment = StringAlignment.Center

        If drListiniDetail IsNot Nothing Then
            Dim Row As DataRowView = Me.BindingContext.Item(DsPrezzi1.Listini).Current
            Dim TitoloGrup As String = ""
            ' The title is looked up by the row's Gruppo ID and read from the Grup column for the
            ' selected language; an unknown group leaves it empty, but the band is still drawn.
            Dim drArtGruppi As DataRow = DsPrezzi1.TabArtGruppi.FindByID(drListiniDetail.Item("Gruppo"))

            If drArtGruppi IsNot Nothing Then
                TitoloGrup = drArtGruppi.Item("Grup" & SelectedLingua)
            End If

            ' When all models are printed together, the measurement description is appended to the
            ' title.
            If TblPInfo.AllModelli = True Then
                TitoloGrup &= " - " & TblPInfo.MisDesc
            End If

            PrtFont = StrFont.GetFontFromText(Row.Item("HeaderFont"))
            HeightPrinted = PrtFont.GetHeight(e.Graphics)

            Dim GruppoRectF As New RectangleF(Bounds.X, Bounds.Y, Bounds.Width, HeightPrinted)

            ' The band takes the colour picked in txbColorGruppiHeader, and the title is written
            ' over it in white, centred.
            Using GruppoBrush As New SolidBrush(txbColorGruppiHeader.BackColor)
                e.Graphics.FillRectangle(GruppoBrush, GruppoRectF)
            End Using
            e.Graphics.DrawString(TitoloGrup, PrtFont, Brushes.White, GruppoRectF, StringFormatC)

            HeightPrinted += HeightPrinted * 0.3
        End If

        Return HeightPrinted
    End Function

    ''' <summary>
    ''' Returns the height the footer takes from the bottom of Bounds: the page-number line plus the
    ''' optional footer text stacked directly above it. A call with SizeOnly False also advances
    ''' CurrPage, so measuring calls must pass True to keep the numbering right.
    ''' </summary>
    Private Function PrtPageFooter(e As PrintPageEventArgs, Bounds As RectangleF, SizeOnly As Boolean) As Single
        Dim StrFont As New Config.Printing
        Dim FooterFont As Font = StrFont.GetFontFromText(txbFont.Text)
        Dim FooterTextFont As Font
        Dim PrintedHeight As Single
        Dim StringFormatC As New StringFormat

        StringFormatC.Alignment = StringAlignment.Center

        Dim RowListini As DataRowView = Nothing
        ' The page-number font defaults to the form's font box; for price lists both it and the
        ' footer-text font come from the current Listini row.
        If PriceList = True Then
            RowListini = Me.BindingContext.Item(DsPrezzi1.Listini).Current
            FooterFont = StrFont.GetFontFromText(RowListini.Item("Font"))
            FooterTextFont = StrFont.GetFontFromText(RowListini.Item("FooterFont"))
        End If

        'pagenbr
        PrintedHeight = FooterFont.GetHeight(e.Graphics)
        ' With page numbers switched off, that line takes no height and the footer text drops to
        ' the bottom edge.
        If CheckNoPageNbr.Checked = True Then PrintedHeight = 0

        'footer text
        Dim StampatoH As Single = 0
        If PriceList = True Then
            If RowListini.Item("FText" & SelectedLingua) IsNot DBNull.Value Then

                FooterTextFont = StrFont.GetFontFromText(RowListini.Item("FooterFont"))
                ' The footer text gets 1.2 line heights just above the page-number band, e.g. with
                ' the bottom at 1000, a 15-unit page line and a 12-unit text band, it spans 973 to
                ' 985.
                StampatoH = FooterTextFont.GetHeight(e.Graphics) * 1.2
                If SizeOnly = False Then
                    Dim FooterText As New RectangleF(Bounds.X, (Bounds.Y + Bounds.Height - (PrintedHeight + StampatoH)), Bounds.Width, StampatoH)
                    e.Graphics.DrawString(RowListini.Item("FText" & SelectedLingua), FooterTextFont, Brushes.Black, FooterText, StringFormatC)
                End If
            End If
        End If

        'print pagenbr
        If SizeOnly = False And CheckNoPageNbr.Checked = False Then
            Dim Seite As String = ""
            ' The page-number prefix follows the selected language code; any other code leaves it
            ' empty and only the number prints.
            Select Case SelectedLingua
                Case "Deu"
                    Seite = "Seite "
                Case "Ita"
                    Seite = "pagina "
                Case "Eng"
                    Seite = "page "
                Case "Esp"
                    Seite = "página "
                Case "Fra"
                    Seite = "page "
            End Select
            ' CurrPage is incremented before drawing, so a counter starting at 0 prints page 1
            ' first.
            CurrPage += 1
            Dim FooterRectF As New RectangleF(Bounds.X, Bounds.Y + Bounds.Height - PrintedHeight, Bounds.Width, PrintedHeight)
            e.Graphics.DrawString(Seite & CurrPage.ToString, FooterFont, Brushes.Black, FooterRectF, StringFormatC)
        End If

        Return PrintedHeight + StampatoH
    End Function

    ''' <summary>
    ''' Returns a 1-based Collection with the regular font at item 1 and a bold variant at item 2.
    ''' FontP is split on FLDSEP into name, size and style name; a style without Bold gets Bold ORed
    ''' in, e.g. Italic at size 10 yields a bold italic second font, while a style already
    ''' containing Bold reuses the same font. An empty description falls back to Verdana 8.25
    ''' regular and bold.
    ''' </summary>
    Private Function SetPrtFont(FontP As String) As Collection
        Dim StrFont As New Config.Printing
        Dim PrintFont, BoldFont As Font
        Dim CollFont As New Collection

        If FontP.Trim <> "" Then
            PrintFont = StrFont.GetFontFromText(FontP)
            CollFont.Add(PrintFont)

            Dim Attributi() As String = Split(FontP, FLDSEP)
            If Attributi(2).IndexOf("Bold") = -1 Then
                BoldFont = New Font(Attributi(0), CSng(Attributi(1)), CType(CInt([Enum].Parse(GetType(FontStyle), Attributi(2))) Or FontStyle.Bold, FontStyle))
                CollFont.Add(BoldFont)
            Else
                BoldFont = StrFont.GetFontFromText(FontP)
                CollFont.Add(BoldFont)
            End If
        Else
            CollFont.Add(New Font("Verdana", 8.25, FontStyle.Regular))
            CollFont.Add(New Font("Verdana", 8.25, FontStyle.Bold))
        End If

        Return CollFont
    End Function

    ''' <summary>
    ''' Clears the shared row state, so the next model starts a new row at the left edge with no
    ''' pending row height.
    ''' </summary>
    Private Sub ResetRiga()
        LastPrezziRectF = New RectangleF(0, 0, 0, 0)
        LastFotoRectF = New RectangleF(0, 0, 0, 0)
        TipoStampa = ""
        StampatoH = 0
    End Sub

    ''' <summary>
    ''' Draws one model's photo and price grid next to the previous models on the current row, or
    ''' decides it cannot. A positive return means nothing of this model was drawn and carries the
    ''' closed row height and/or the height the block needs. A zero or negative return means it was
    ''' drawn: the magnitude is the height to advance now, while an open side-by-side row keeps its
    ''' height in StampatoH until it closes.
    ''' </summary>
    Private Function PrtDetailOneMod(e As PrintPageEventArgs, ByVal Bounds As RectangleF, FontP As Object, Resolution As String,
                           IsPriceList As Boolean, yCurrStart As Single, HashDetOption As Hashtable) As Single
        Dim PrintedHeight As Single      'Ritorno

        Dim LeftFoto As Single, TopFoto As Single, NewHFoto As Single, NewWFoto As Single
        Dim FotoRectF As RectangleF
        Dim foto As Image = Nothing
        Dim FotoFromFile As Boolean = False
        Dim FotoGap As Single = 0

        Dim BoundX As Single = Bounds.X
        Dim BoundY As Single = Bounds.Y
        Dim NeededHeight As Single, i As Integer
        Dim Gap As Integer = 6
        Dim BorderW As Integer = 1
        Dim PrintFont, BoldFont As Font
        Dim CollFont As Collection
        Dim PrtFontHeight As Integer, FontRigaSingleHeight As Single
        Dim RigaIntestaz As ArrayList
        Dim RigaFont() As Integer
        Dim RigaIntestazLinesN As Integer
        Dim N3LinguaDesc As Integer
        Dim RigaIntest3Langh As Single

        ' A user-set photo on the form wins; otherwise the requested resolution is used, "-"
        ' meaning the form's selection. Low resolution comes from memory, while middle and high
        ' resolution are loaded from the MidRes and HigRes folders and flagged with FotoFromFile
        ' so they are disposed after use.
        If IsUserFoto = True Then
            foto = pibFoto.Image
        Else
            If Resolution = "-" Then Resolution = SelResolution
            Select Case Resolution
                Case "FotoLow"
                    If TblPInfo.FotoLow IsNot Nothing Then
                        foto = TblPInfo.FotoLow
                    End If
                Case "FotoMid"
                    If TblPInfo.FotoMidPath <> "" Then
                        Dim FMidPath = PicturePath & "\MidRes" & DittaKeyNbr & "\" & TblPInfo.FotoMidPath
                        Try
                            foto = Image.FromFile(FMidPath)
                            FotoFromFile = True
                        Catch ex As Exception
                            MsgPicFileNotFound(BelvevikMsg.NoMyResImage, FMidPath)
                        End Try
                    End If
                Case "FotoHig"
                    If TblPInfo.FotoHigPath <> "" Then
                        Dim FHigPath = PicturePath & "\HigRes" & DittaKeyNbr & "\" & TblPInfo.FotoHigPath
                        Try
                            foto = Image.FromFile(FHigPath)
                            FotoFromFile = True
                        Catch ex As Exception
                            MsgPicFileNotFound(BelvevikMsg.NoMyResImage, FHigPath)
                        End Try
                    End If
            End Select
        End If

        ' The drawing size is the image size times Zoom, e.g. 400x300 at Zoom 0.5 gives 200 wide
        ' and 150 high; with no photo both stay 0.
        If foto IsNot Nothing Then
            NewHFoto = CInt(foto.Height * Zoom)
            NewWFoto = CInt(foto.Width * Zoom)
        End If

        If FontP Is DBNull.Value Then FontP = SelListinoFont
        CollFont = SetPrtFont(FontP)
        PrintFont = CollFont.Item(1)
        BoldFont = CollFont.Item(2)

        ' PrtFontHeight is one text line plus 2 units of padding and is the height of every grid
        ' row and of the model title band.
        PrtFontHeight = PrintFont.GetHeight(e.Graphics) + 2
        FontRigaSingleHeight = PrintFont.GetHeight(e.Graphics)

        Dim TotColW As Single = 0
        RigaIntestaz = New ArrayList
        ' Each RigaIntestaz entry is an Integer array whose element 0 names a TblPrezzi column and
        ' element 1 gives its width; TotColW is the whole grid width.
        RigaIntestaz = SetTabColW(FontRigaSingleHeight, HashDetOption)
        For i = 0 To RigaIntestaz.Count - 1
            RigaFont = RigaIntestaz.Item(i)
            TotColW += RigaFont(1)
        Next

        ' When photo and grid fit side by side across the full width, the photo width is widened
        ' by InterlineX as a gap; FotoGap remembers it, so the drawn picture leaves the gap out
        ' while layout widths include it.
        If NewWFoto > 0 And Bounds.Width >= NewWFoto + TotColW Then
            NewWFoto += InterlineX
            FotoGap = InterlineX
        End If

        RigaIntestazLinesN = SetRigaIntestazLines(e.Graphics, RigaIntestaz, PrintFont)

        Is3LangDesc = False
        N3LinguaDesc = 0
        RigaIntest3Langh = 0
        ' The three-language option adds two lines to the title band for the additional
        ' descriptions.
        If Check3LangDesc.Checked = True Then
            N3LinguaDesc = 2
            RigaIntest3Langh = PrintFont.GetHeight(e.Graphics) * N3LinguaDesc
            Is3LangDesc = True
        End If

        ' The column header is tall enough for the most wrapped caption plus the extra description
        ' lines, but never less than one grid row. RigheTotH adds the title band and one row per
        ' price row, e.g. 3 rows of 16 with a 28-unit header give 4*16+28 = 92.
        Dim RigaIntestazMaxH As Single = Math.Max(CInt(PrintFont.GetHeight(e.Graphics)) * (RigaIntestazLinesN + N3LinguaDesc), PrtFontHeight)
        Dim RigheTotH As Integer = ((TblPrezzi.Rows.Count + 1) * PrtFontHeight) + RigaIntestazMaxH
        PrintedHeight = 0
        ' The start offset depends on how the previous model was placed. A new row starts at the
        ' origin, and LastTab+Foto starts Gap units right of whichever previous photo or table
        ' reaches further. LastFoto+Tab starts half an interline below the previous table,
        ' right-aligned with it when narrower but never left of it. TabSottoFoto is consumed here
        ' and resets to a new row.
        Select Case TipoStampa
            Case ""
                LeftFoto = 0
                TopFoto = 0
            Case "LastTab+Foto"
                LeftFoto = Math.Max(LastPrezziRectF.X + LastPrezziRectF.Width, LastFotoRectF.X + LastFotoRectF.Width) + Gap
                TopFoto = 0
            Case "LastFoto+Tab"
                LeftFoto = LastPrezziRectF.X + LastPrezziRectF.Width
                TopFoto = LastPrezziRectF.Y + InterlineY / 2
                Dim TestoMinL = LeftFoto - TotColW
                LeftFoto = Math.Max(LastPrezziRectF.X, TestoMinL)
                TopFoto += LastPrezziRectF.Height
            Case "TabSottoFoto"
                LeftFoto = 0
                TopFoto = InterlineY / 2
                TipoStampa = ""
        End Select

        Dim ModID As String = TblPInfo.ModID & " " & TblPInfo.ModDesc
        ' If the remaining width cannot hold the photo, the grid and a gap of at most InterlineX,
        ' the current row is closed: its StampatoH height is counted and the area below it becomes
        ' the new Bounds.
        If Bounds.Width - LeftFoto < NewWFoto + TotColW + Math.Min(NewWFoto, InterlineX) Then
            PrintedHeight += StampatoH
            ResetRiga()
            Bounds.Y += PrintedHeight
            Bounds.Height -= PrintedHeight
            LeftFoto = 0
            TopFoto = 0
            ' Even a full-width row is too narrow for side by side, so the grid goes centred under
            ' the photo; away from the page top an interline of spacing comes first.
            If Bounds.Width < NewWFoto + TotColW + Math.Min(NewWFoto, InterlineX) Then
                TipoStampa = "TabSottoFoto"
                If Bounds.Y <> yCurrStart Then
                    TopFoto = InterlineY
                    PrintedHeight += InterlineY
                End If
                If NewWFoto > Bounds.Width Or NewHFoto + RigheTotH + InterlineY > Bounds.Height Then
                    ' Only at the very top of a page is the photo shrunk, first to leave height
                    ' for the grid and then to the page width, keeping its aspect ratio. E.g. with
                    ' 500 available, a 92-unit grid and InterlineY 10, the cap is 397, so a
                    ' 450x600 photo becomes about 298x397.
                    If Bounds.Y = yCurrStart And PrintedHeight = 0 Then
                        ' ridimensiona le foto per prolungarle nella pagina successiva, togliendo un pò di testo
                        Dim FotoMaxH As Single = Bounds.Height - RigheTotH - InterlineY - 1
                        If NewHFoto > FotoMaxH Then
                            NewWFoto *= FotoMaxH / NewHFoto
                            NewHFoto = FotoMaxH
                        End If
                        Dim FotoMaxW As Single = Bounds.Width
                        If NewWFoto > FotoMaxW Then
                            NewHFoto *= FotoMaxW / NewWFoto
                            NewWFoto = FotoMaxW
                        End If
                    Else
                        ' Lower on the page, a block that is too tall returns its full height
                        ' without drawing, and the layout goes back to a new row.
                        If NewHFoto + RigheTotH + InterlineY > Bounds.Height Then
                            PrintedHeight = NewHFoto + RigheTotH + InterlineY
                        End If
                        TipoStampa = ""
                    End If
                End If
            End If
            ' Except in the under-photo case, closing the row ends the call without drawing; the
            ' photo is disposed when loaded from file or when IsPriceList is set.
            If TipoStampa <> "TabSottoFoto" Then
                If foto IsNot Nothing And (IsPriceList = True Or FotoFromFile = True) Then foto.Dispose()
                Return PrintedHeight
            End If
        End If
        ' NeededHeight is the vertical room of the chosen layout: photo and grid stacked, the
        ' taller of grid and photo side by side, or, under a previous grid, the offset plus the
        ' grid or plus half of each when the photo is centred on it.
        Select Case TipoStampa
            Case "TabSottoFoto"
                NeededHeight = NewHFoto + RigheTotH + InterlineY
                If Bounds.Y <> yCurrStart Then
                    NeededHeight += InterlineY
                End If
            Case "", "LastTab+Foto"
                NeededHeight = Math.Max(RigheTotH + InterlineY, NewHFoto)
            Case "LastFoto+Tab"
                NeededHeight = Math.Max(TopFoto + RigheTotH, TopFoto + RigheTotH / 2 + NewHFoto / 2)
        End Select
        ' When the block does not fit in what is left of the page, nothing is drawn, the row state
        ' is cleared and the needed height is added to the return value.
        If Bounds.Height < NeededHeight Then
            If foto IsNot Nothing And (IsPriceList = True Or FotoFromFile = True) Then foto.Dispose()
            PrintedHeight += NeededHeight
            ResetRiga()
            Return PrintedHeight
        End If

        ' When the borders option is checked, the available area is outlined in blue.
        If CheckBordi.Checked = True Then e.Graphics.DrawRectangle(New Pen(Brushes.Blue), Bounds.X, Bounds.Y, Bounds.Width, Bounds.Height)

        ' The previous rectangles are kept because the row height worked out at the end may also
        ' take in the model placed before this one.
        Dim LastFotoRectFPrev As RectangleF = LastFotoRectF
        Dim LastPrezziRectFPrev As RectangleF = LastPrezziRectF

        BoundX = LeftFoto + Bounds.X
        BoundY = TopFoto + Bounds.Y
        Dim FotoDrawnRectF As New RectangleF(0, 0, 0, 0)
        ' The photo is centred when stacked above the grid. In LastFoto+Tab it sits right of the
        ' grid with InterlineX between them, centred vertically when taller. Otherwise it stays at
        ' the start position left of the grid. The whole source image is scaled into the drawn
        ' rectangle.
        If foto IsNot Nothing Then
            Select Case TipoStampa
                Case "TabSottoFoto"
                    BoundX += (Bounds.Width - NewWFoto) / 2     'centrato
                Case "LastFoto+Tab"
                    BoundX += TotColW + InterlineX           'tabella + foto
                    If NewHFoto > RigheTotH Then BoundY -= (NewHFoto - RigheTotH) / 2
            End Select
            FotoRectF = New RectangleF(0, 0, foto.Width, foto.Height)
            FotoDrawnRectF = New RectangleF(BoundX, BoundY, NewWFoto - FotoGap, NewHFoto)
            e.Graphics.DrawImage(foto, FotoDrawnRectF, FotoRectF, GraphicsUnit.Pixel)
            ' LastFotoRectF is stored relative to the Bounds origin and includes the gap width, so
            ' the next model's offset can be derived from it.
            LastFotoRectF = New RectangleF(BoundX - Bounds.X, BoundY - Bounds.Y, NewWFoto, NewHFoto)
            If IsPriceList = True Or FotoFromFile = True Then foto.Dispose()
        End If

        BoundX = LeftFoto + Bounds.X
        BoundY = TopFoto + Bounds.Y
        ' The grid is centred below the photo when stacked. Side by side it starts after the
        ' photo's width including its gap and is centred vertically on a taller photo, while in
        ' LastFoto+Tab it starts at the computed offset.
        Select Case TipoStampa
            Case "TabSottoFoto"
                BoundX += Math.Max(0, (Bounds.Width - TotColW) / 2)
                BoundY += NewHFoto + InterlineY
            Case "", "LastTab+Foto"
                BoundX += NewWFoto  'tabella + foto
                If RigheTotH < NewHFoto Then BoundY += (NewHFoto - RigheTotH) / 2
        End Select

        Dim TabStartX = BoundX
        For i = 0 To RigaIntestaz.Count - 1
            RigaFont = RigaIntestaz.Item(i)
            Dim StringFormat As New Drawing.StringFormat
            Dim Area As RectangleF
            ' Column captions sit below the title band. With Is3LangCol each caption is split on
            ' "|" and its parts drawn on successive lines; otherwise the caption fills the header
            ' height. The first column is left-aligned and the price columns right-aligned.
            If Is3LangCol = True Then
                Area = New RectangleF(BoundX, BoundY + PrtFontHeight + RigaIntest3Langh, RigaFont(1), PrintFont.GetHeight(e.Graphics))
            Else
                Area = New RectangleF(BoundX, BoundY + PrtFontHeight + RigaIntest3Langh, RigaFont(1), RigaIntestazMaxH - RigaIntest3Langh)
            End If
            BoundX += RigaFont(1)

            If i > 0 Then
                StringFormat.Alignment = StringAlignment.Far
            Else
                StringFormat.Alignment = StringAlignment.Near
            End If
            If Is3LangCol = True Then
                Dim Testo() As String = TblPrezzi.Columns.Item(RigaFont(0)).Caption.Split("|")
                For n As Integer = 0 To Testo.Length - 1
                    Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                        e.Graphics.FillRectangle(DescBrush, Area)
                    End Using
                    e.Graphics.DrawString(Testo(n), PrintFont, Brushes.Black, Area, StringFormat)
                    Area.Y += PrintFont.GetHeight(e.Graphics)
                Next
            Else
                Using DescBrush As New SolidBrush(txbColorTabPrezziDesc.BackColor)
                    e.Graphics.FillRectangle(DescBrush, Area)
                End Using
                e.Graphics.DrawString(TblPrezzi.Columns.Item(RigaFont(0)).Caption, PrintFont, Brushes.Black, Area, StringFormat)
            End If
        Next

        ' The title band spans one grid row plus the extra description lines. It shows, in white
        ' bold, the model ID with the first additional description and two more lines in
        ' three-language mode, or otherwise the model ID and description.
        Dim PrZoneRectF As New RectangleF(TabStartX, BoundY, TotColW, PrtFontHeight + RigaIntest3Langh)
        Dim PrZoneModRectF As New RectangleF(TabStartX, BoundY, TotColW, PrtFontHeight)
        Dim stringFormat2 As New StringFormat()
        stringFormat2.Alignment = StringAlignment.Center
        Using HeaderBrush As New SolidBrush(txbColorTabPrezziHeader.BackColor)
            e.Graphics.FillRectangle(HeaderBrush, PrZoneRectF)
        End Using
        If Is3LangDesc = True Then
            e.Graphics.DrawString(TblPInfo.ModID & " - " & TblPInfo.ModDescAdd(0), BoldFont, Brushes.White, PrZoneModRectF, stringFormat2)
            PrZoneModRectF.Y += BoldFont.GetHeight(e.Graphics)
            e.Graphics.DrawString(TblPInfo.ModDescAdd(1), BoldFont, Brushes.White, PrZoneModRectF, stringFormat2)
            PrZoneModRectF.Y += BoldFont.GetHeight(e.Graphics)
            e.Graphics.DrawString(TblPInfo.ModDescAdd(2), BoldFont, Brushes.White, PrZoneModRectF, stringFormat2)
        Else
            e.Graphics.DrawString(TblPInfo.ModID & " - " & TblPInfo.ModDesc, BoldFont, Brushes.White, PrZoneModRectF, stringFormat2)
        End If

        For nrow = 0 To TblPrezzi.Rows.Count - 1
            BoundX = TabStartX
            For i = 0 To RigaIntestaz.Count - 1
                RigaFont = RigaIntestaz.Item(i)
                ' Data row n starts after the title band and column header, at BoundY +
                ' RigaIntestazMaxH + PrtFontHeight * (n + 1).
                Dim RigaRectF As New RectangleF(BoundX, BoundY + RigaIntestazMaxH + (PrtFontHeight * (nrow + 1)), RigaFont(1), PrtFontHeight)
                BoundX += RigaFont(1)
                Dim txtcol As String = ""
                Dim StringFormat As New StringFormat

                If i > 0 Then
                    ' Price cells stay blank when null or zero; otherwise they are formatted with
                    ' FormatPrezziTot in LocCultureInfo and right-aligned.
                    If TblPrezzi.Rows(nrow).Item(RigaFont(0)) IsNot DBNull.Value Then
                        If CDec(TblPrezzi.Rows(nrow).Item(RigaFont(0))) <> 0 Then
                            txtcol = CDec(TblPrezzi.Rows(nrow).Item(RigaFont(0))).ToString(FormatPrezziTot, LocCultureInfo)
                            StringFormat.Alignment = StringAlignment.Far
                        End If
                    End If
                Else
                    txtcol = TblPrezzi.Rows(nrow).Item(RigaFont(0)).ToString
                    ' For inch measurements the text is lower-cased and " inch" is replaced by a
                    ' double-quote mark, e.g. 10 Inch prints as 10".
                    If FieldMis = "MisInch" Then txtcol = txtcol.ToLower.Replace(" inch", Chr(34))
                    StringFormat.Alignment = StringAlignment.Near
                End If

                e.Graphics.DrawString(txtcol, PrintFont, Brushes.Black, RigaRectF, StringFormat)
            Next
        Next

        Dim RectanglePen As New Pen(Color.Black, BorderW)
        ' Horizontal rules run from the top of the first data row to the bottom of the last.
        ' Column separators stop before the last column's right edge, which the frame supplies.
        For nrow = 1 To TblPrezzi.Rows.Count + 1
            e.Graphics.DrawLine(RectanglePen, TabStartX, BoundY + RigaIntestazMaxH + (PrtFontHeight * nrow), _
                                TabStartX + TotColW, BoundY + RigaIntestazMaxH + (PrtFontHeight * nrow))
        Next
        BoundX = TabStartX
        For i = 0 To RigaIntestaz.Count - 2
            RigaFont = RigaIntestaz.Item(i)
            BoundX += RigaFont(1)
            e.Graphics.DrawLine(RectanglePen, BoundX, BoundY + PrtFontHeight + RigaIntest3Langh, BoundX, BoundY + ((TblPrezzi.Rows.Count + 1) * PrtFontHeight) + RigaIntestazMaxH)
        Next

        Dim TabDimRectF As New RectangleF(TabStartX, BoundY, TotColW, RigheTotH)
        ' The outer frame uses a pen Gap units wide around the title, header and rows.
        Dim TabGroupRectPen As New Pen(Color.Black, Gap)
        e.Graphics.DrawRectangle(TabGroupRectPen, TabStartX, BoundY, TotColW, RigheTotH)

        RectanglePen.Dispose()
        TabGroupRectPen.Dispose()

        ' The grid rectangle is stored relative to Bounds with half an interline added below,
        ' which is where a following LastFoto+Tab grid starts.
        LastPrezziRectF = New RectangleF(TabStartX - Bounds.X, BoundY - Bounds.Y, TotColW, RigheTotH + InterlineY / 2)

        ' In the stacked layout the whole block height is returned negated and no row stays open.
        ' Otherwise the next placement is chosen: to the right when only side by side is allowed,
        ' or when there was no photo or it stood right of the grid; under this grid in other
        ' cases. The lowest row bottom is kept in StampatoH and 0 is returned.
        Select Case TipoStampa
            Case "TabSottoFoto"
                PrintedHeight += LastFotoRectF.Height + InterlineY + LastPrezziRectF.Height
                StampatoH = 0
            Case Else
                If CheckFotoTabOnly.Checked = True Then
                    TipoStampa = "LastTab+Foto"
                    PrintedHeight += Math.Max(LastFotoRectF.Y + LastFotoRectF.Height, LastPrezziRectF.Y + LastPrezziRectF.Height)
                Else
                    If FotoDrawnRectF.Width = 0 Or FotoDrawnRectF.X > TabDimRectF.X Then
                        TipoStampa = "LastTab+Foto"
                        ' Moving right, the previous model's rectangles are included too, so the
                        ' row height covers both.
                        PrintedHeight += Math.Max(Math.Max(LastFotoRectF.Y + LastFotoRectF.Height, LastPrezziRectF.Y + LastPrezziRectF.Height),
                                                  Math.Max(LastFotoRectFPrev.Y + LastFotoRectFPrev.Height, LastPrezziRectFPrev.Y + LastPrezziRectFPrev.Height))
                    Else
                        TipoStampa = "LastFoto+Tab"
                        PrintedHeight += Math.Max(LastFotoRectF.Y + LastFotoRectF.Height, LastPrezziRectF.Y + LastPrezziRectF.Height)
                    End If
                End If
                StampatoH = Math.Max(PrintedHeight, StampatoH)
                PrintedHeight = 0
        End Select

        ' The sign is flipped, so a drawn block returns zero or a negative height, unlike the
        ' positive values from the paths that draw nothing.
        Return PrintedHeight * -1
    End Function

End Class
