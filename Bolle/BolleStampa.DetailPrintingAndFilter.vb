Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

#Region " Printing "

    ''' <summary>
    ''' Measures, and unless SizeOnly is set also draws, one line of the compressed detail table.
    ''' The return value is the height the line needs, so the same call serves both a measuring pass
    ''' and a drawing pass. PrtRect is passed by value, so the shifts made below stay local to this
    ''' call.
    ''' </summary>
    Private Function PrtDetail(ByVal e As PrintPageEventArgs, _
                               ByVal PrtRect As RectangleF, _
                               ByVal LineCounter As Integer, _
                               ByVal SizeOnly As Boolean) As Single
        ' CurrRowDetail is form-level state: it selects which row of TblCompressa's default view
        ' is printed, so the caller must advance it between calls.
        Dim drV As DataRowView = TblCompressa.DefaultView.Item(CurrRowDetail)
        ' GetFitRows reports how many text rows this line needs at FontStd; the fit column
        ' settings are passed along with the row.
        Dim Rows2Print As Integer = New Config.Printing().GetFitRows(e, FontStd, _
                                                              drV, ChkFitFieldName, ChkFitFieldWidth, ChkFitFieldIdx, SizeOnly)
        ' The height grows only when the measured text height times the row count exceeds it. For
        ' example, a 14-unit text height with 3 rows raises a 30-unit rectangle to 42.
        If e.Graphics.MeasureString(drV(DescFldName), FontStd, New PointF, New StringFormat).Height * Rows2Print > PrtRect.Height Then
            PrtRect.Height = e.Graphics.MeasureString(drV(DescFldName), FontStd, New PointF, New StringFormat).Height * Rows2Print
        End If
        ' An article line is one where none of the four CodControl flags are set; only such lines
        ' can carry a photo.
        Dim IsArt As Boolean = Not New Config.CodControl(drV.Item("CodControl")).CodTesto And _
                               Not New Config.CodControl(drV.Item("CodControl")).CancArticolo And _
                               Not New Config.CodControl(drV.Item("CodControl")).CodNoQtyPrezzo And _
                               Not New Config.CodControl(drV.Item("CodControl")).CodNoPrezzo
        ' With photos on, the height is replaced rather than enlarged: one text line for the
        ' caption plus FotoModelloSize, even if the text computed above was taller.
        If CheckFotoModello.Checked And IsArt Then
            PrtRect.Height = FotoModelloSize + e.Graphics.MeasureString("0", FontStd, New PointF, New StringFormat).Height
        End If
        ' In a measuring pass nothing is drawn, and only the height below is returned.
        If Not SizeOnly Then
            Dim ColWidthPixels() As Single = FitToWidth(ProdFieldWidth, PrtRect.Width)
            Dim ColHdr() As String = ProdFieldDesc
            ' Column headers and their underline are drawn only for the first line (LineCounter 0)
            ' and only when PrintGraphics is on.
            If LineCounter = 0 And PrintGraphics Then
                e.Graphics.DrawLine(PenStd, _
                                    PrtRect.X, PrtRect.Y + IntestazH, _
                                    PrtRect.X + PrtRect.Width, PrtRect.Y + IntestazH)
                ' SommaLn advances only past columns with a positive width, so hidden columns
                ' leave no gap between headers.
                Dim SommaLn As Single = 0
                For i As Short = 0 To ColWidthPixels.Length - 1
                    If ColWidthPixels(i) > 0 Then
                        e.Graphics.DrawString(ColHdr(i), FontIntestaz, Brushes.Black, _
                                              New RectangleF(PrtRect.X + SommaLn, PrtRect.Y, ColWidthPixels(i), IntestazH), FormatCenter)
                        SommaLn += ColWidthPixels(i)
                    End If
                Next
            End If
            ' Every line, not only the first, starts IntestazH lower. The returned height does not
            ' include this offset.
            PrtRect.Y += IntestazH
            ' The cells are placed side by side, each starting where the previous one ends. Widths
            ' 50, 0, 30 from X 10 give X 10, 60, 60, so a zero-width cell takes no space.
            Dim RectArr(ColWidthPixels.Length - 1) As RectangleF
            For i As Short = 0 To ColWidthPixels.Length - 1
                RectArr(i) = PrtRect
                RectArr(i).Width = ColWidthPixels(i)
                If i > 0 Then RectArr(i).X = RectArr(i - 1).X + RectArr(i - 1).Width
            Next
            Dim Separator As String = "/"
            ' IsTesto is True when CodTesto is False; the code, quantity, price, discount, amount
            ' and note cells are drawn only then.
            Dim IsTesto As Boolean = Not New Config.CodControl(drV.Item("CodControl")).CodTesto
            Dim IsCancArticolo As Boolean = New Config.CodControl(drV.Item("CodControl")).CancArticolo
            Dim IsCodNoQty As Boolean = New Config.CodControl(drV.Item("CodControl")).CodNoQtyPrezzo
            Dim IsCodNoPrezzo As Boolean = New Config.CodControl(drV.Item("CodControl")).CodNoPrezzo
            Dim FotoModello As Image = Nothing
            ' The photo sits in the first column, one text line below the top, at the size
            ' returned by PrtDetailFoto. It is disposed right after drawing because a new image is
            ' loaded for every line.
            If CheckFotoModello.Checked And IsArt Then
                FotoModello = PrtDetailFoto(drV)
                If FotoModello IsNot Nothing Then
                    e.Graphics.DrawImage(FotoModello, _
                                         New RectangleF(RectArr(0).X, RectArr(0).Y + _
                                          e.Graphics.MeasureString("0", FontStd, New PointF, New StringFormat).Height, _
                                          FotoModello.Width, FotoModello.Height))
                    FotoModello.Dispose()
                End If
            End If

            ' The indexes 0 to 8 used from here on need ProdFieldWidth to yield at least nine
            ' columns.
            If RectArr(0).Width > 0 Then
                If IsTesto AndAlso Not IsCancArticolo AndAlso New Config.CodControl(drV.Item("CodControl")).ArtModello Then

                    Dim ctrlCode As String

                    ' The code is built from ModID, and VendPrtCodiceArt sets how much follows it.
                    ' With ModID A10, MisID 38 and ColID 05, the value 3 gives "A10/38/05" and the
                    ' value 2 gives "A10/38", provided the matching CodControl flags are set.
                    ctrlCode = drV.Item("ModID")
                    If VendPrtCodiceArt > 1 Then
                        If New Config.CodControl(drV.Item("CodControl")).ArtMisura Then ctrlCode += Separator & drV.Item("MisID")
                    End If

                    If VendPrtCodiceArt > 2 Then
                        If New Config.CodControl(drV.Item("CodControl")).ArtColore Then ctrlCode += Separator & drV.Item("ColID")
                    End If

                    e.Graphics.DrawString(ctrlCode, FontStd, Brushes.Black, RectArr(0))

                End If
            End If
            If RectArr(1).Width > 0 Then
                e.Graphics.DrawString(drV.Item(DescFldName), FontStd, Brushes.Black, RectArr(1))
            End If
            If RectArr(2).Width > 0 Then
                If New Config.CodControl(drV.Item("CodControl")).ArtMisura Then e.Graphics.DrawString(drV.Item("DescMis"), FontStd, Brushes.Black, RectArr(2))
            End If
            If RectArr(3).Width > 0 Then
                If New Config.CodControl(drV.Item("CodControl")).ArtColore Then e.Graphics.DrawString(drV.Item("DescCol"), FontStd, Brushes.Black, RectArr(3))
            End If
            If RectArr(4).Width > 0 Then
                If IsTesto AndAlso Not IsCodNoQty Then e.Graphics.DrawString(drV.Item("Quantita").ToString, FontStd, Brushes.Black, RectArr(4), FormatCenter)
            End If
            If RectArr(5).Width > 0 Then
                ' A zero price leaves the cell blank instead of printing 0.
                If IsTesto AndAlso Not IsCodNoQty AndAlso Not IsCodNoPrezzo AndAlso drV.Item("Prezzo") <> 0 Then e.Graphics.DrawString(CDec(drV.Item("Prezzo")).ToString(FormatPrezzi), FontStd, Brushes.Black, RectArr(5), FormatRight)
            End If
            If RectArr(6).Width > 0 Then
                ' The discount is tested for DBNull before the comparison with 0. A stored 0.15
                ' prints as "15.0%".
                If IsTesto AndAlso Not IsCodNoQty AndAlso Not IsCodNoPrezzo AndAlso Not drV.Item("Sconto") Is DBNull.Value AndAlso drV.Item("Sconto") <> 0 Then
                    e.Graphics.DrawString(CSng(drV.Item("Sconto")).ToString("0.0%"), FontStd, Brushes.Black, RectArr(6), FormatRight)
                End If
            End If
            If RectArr(7).Width > 0 Then
                If IsTesto Then e.Graphics.DrawString(CDec(drV.Item("Importo")).ToString(FormatPrezzi), FontStd, Brushes.Black, RectArr(7), FormatRight)
            End If
            ' The note cell is skipped for null notes before IsTesto is checked.
            If RectArr(8).Width > 0 AndAlso drV.Item("Note") IsNot DBNull.Value Then
                If IsTesto Then e.Graphics.DrawString(drV.Item("Note").ToString, FontStd, Brushes.Black, RectArr(8), FormatRight)
            End If
        End If
        Return PrtRect.Height
    End Function

    ''' <summary>
    ''' Returns the footer height, LineH, for PREDIST, PRECOMM and PRECASH. For PRETRASP or any
    ''' other type nothing is assigned or drawn, so the result is 0.
    ''' </summary>
    Private Function PrtFooter(ByVal e As PrintPageEventArgs, _
                               ByVal PrtRect As Rectangle, _
                               ByVal SizeOnly As Boolean) As Single
        Dim TotaleDesc As String
        ' The label follows the client's language, CliForLingua, and falls back to English for any
        ' other value.
        Select Case CliForLingua
            Case "Deu" : TotaleDesc = "Summe"
            Case "Ita" : TotaleDesc = "Somma"
            Case Else : TotaleDesc = "Amount"
        End Select
        Dim Totale As Decimal = 0
        Dim drV As DataRowView
        ' The total covers every row of the default view of TblCompressa, not only the lines on
        ' the current page.
        For Each drV In TblCompressa.DefaultView
            Totale += drV.Item("Importo")
        Next
        Select Case TipoBollaID
            Case Is = "PREDIST", "PRECOMM", "PRECASH"
                PrtFooter = LineH
                If Not SizeOnly Then
                    Dim Formato As String = FormatTotali
                    ' The label and the total share one half-line rectangle, shifted down by half
                    ' a font height. The label is left-aligned and the total right-aligned, so
                    ' they sit on the same baseline.
                    PrtRect.Y += FontStd.GetHeight(e.Graphics) / 2
                    PrtRect.X += 16
                    ' Narrowing by 16 plus the width of column 8 makes the total end where the
                    ' note column begins, under the amount column.
                    PrtRect.Width -= 16 + ProdFieldWidth(8)
                    e.Graphics.DrawString(TotaleDesc, FontBold, Brushes.Black, _
                                          New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, LineH / 2))
                    e.Graphics.DrawString(Totale.ToString(Formato), FontBold, Brushes.Black, _
                                          New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, LineH / 2), FormatRight)
                End If
            Case Is = "PRETRASP"
        End Select
    End Function

    ''' <summary>
    ''' Returns the photo for the line's model and colour, resized through ResizePicture to
    ''' FotoModelloSize, or Nothing if no image is found. The caller owns the image and must dispose
    ''' it.
    ''' </summary>
    Private Function PrtDetailFoto(ByVal drV As DataRowView) As Image
        Dim objImg As Image = Nothing
        Dim stdPrint As New Config.Printing
        Dim cmdFoto As New SqlCommand, drFoto As SqlDataReader, firstPass As Boolean = True
        cmdFoto.Connection = SqlConn
        cmdFoto.CommandText = "SELECT FotoLow FROM ArtImage" & _
                              " WHERE (ModID=@ModID)" & _
                              " AND ColID=@ColID"
        cmdFoto.Parameters.AddWithValue("@ModID", CStr(drV("ModID")))
        cmdFoto.Parameters.AddWithValue("@ColID", CStr(drV("ColID")))
        ' There are at most two passes: first ArtImage by model and colour, then Modelli by model
        ' alone. firstPass stops the loop after the fallback.
        Do
            Try
                SqlConn.Open()
                ' SingleRow is enough, since only the first image is used.
                drFoto = cmdFoto.ExecuteReader(CommandBehavior.SingleRow)
                drFoto.Read()
                ' HasRows is checked after Read, so an empty result simply leaves objImg as
                ' Nothing and triggers the fallback.
                If drFoto.HasRows Then
                    If Not drFoto.Item("FotoLow") Is DBNull.Value Then
                        Dim DrawImg As Byte() = CType(drFoto.Item("FotoLow"), Byte())
                        If DrawImg.Length > 0 Then
                            Dim LowMs As New MemoryStream(DrawImg.Length)
                            LowMs.Write(DrawImg, 0, DrawImg.Length)
                            LowMs.Position = 0
                            Dim LowImg As Bitmap = Bitmap.FromStream(LowMs)
                            LowMs.Close()
                            objImg = stdPrint.ResizePicture(LowImg, FotoModelloSize, True, False)
                            LowImg.Dispose()
                        End If
                    End If
                End If
            Catch ex As Exception
                ' A query error is shown, and the loop still goes on to the fallback query,
                ' because objImg stays Nothing.
                MsgBox(ex.Message)
            Finally
                ' The shared connection is closed in Finally on every pass, so the next Open
                ' starts from a closed state.
                SqlConn.Close()
            End Try
            ' The parameters are cleared before the fallback, so the @ColID value from the first
            ' query is not carried over.
            If firstPass AndAlso objImg Is Nothing Then
                firstPass = False
                cmdFoto.CommandText = "SELECT FotoLow FROM Modelli" & _
                                       " WHERE (ID=@ModID)"
                cmdFoto.Parameters.Clear()
                cmdFoto.Parameters.AddWithValue("@ModID", CStr(drV("ModID")))
            Else
                Exit Do
            End If
        Loop
        Return objImg
    End Function

    ''' <summary>
    ''' Draws up to three bordered rows of shipping data, and only for PRETRASP documents: the
    ''' carrier, then parcels, weight, packaging and transport start, then carriage terms and two
    ''' caption cells. Each row has the height of PrtRect.
    ''' </summary>
    Private Sub PrtSped(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF)
        If TipoBollaID <> "PRETRASP" Then Exit Sub
        ' Captions use a font 3.5 points smaller, raised by a quarter line so they sit near the
        ' top of their cells.
        Dim FontNote As New Font(FontStd.FontFamily, FontStd.Size - 3.5)
        Dim NoteOffset As Single = LineH / 4
        Dim ColWidthPixels() As Single
        Dim RectArr() As RectangleF
        Dim RectArrInt() As Rectangle

        ' The carrier row is drawn only when VettoreID is set and not "-". An unknown carrier
        ' shows a message and ends the method before the other two rows are drawn, after disposing
        ' FontNote.
        If Not drM("VettoreID") Is DBNull.Value AndAlso drM("VettoreID") <> "-" Then
            Dim drV As DataRow = DsBolle1.TabVettori.FindByID(drM("VettoreID"))
            If drV Is Nothing Then MsgBox("Assertione failed(): vettore " & drM("VettoreID") & " not found in table vettori") : FontNote.Dispose() : Exit Sub
            ' The relative widths 680 and 320 are scaled by FitToWidth to the printable width.
            ColWidthPixels = New Single() {680, 320}
            ColWidthPixels = FitToWidth(ColWidthPixels, PrtRect.Width)
            RectArr = GetLineRectF(e, PrtRect, ColWidthPixels)
            RectArrInt = GetLineRect(e, PrtRect, ColWidthPixels)
            If PrintGraphics Then
                For i As Short = 0 To ColWidthPixels.Length - 1
                    e.Graphics.DrawRectangle(PenStd, RectArrInt(i))
                Next
            End If

            Dim VettoreDesc As String = drV.Item("RagioneSoc") + " - " + drV.Item("Indirizzo") + " - " + _
                                        drV.Item("Cap") + " " + drV.Item("Localita")

            e.Graphics.DrawString(SpedLine1Desc(0) & VettoreDesc, FontStd, Brushes.Black, RectArr(0), FormatCenter)
            e.Graphics.DrawString(SpedLine1Desc(1), FontNote, Brushes.Black, _
                                  New RectangleF(RectArr(1).X, _
                                                 RectArr(1).Y - NoteOffset, _
                                                 RectArr(1).Width, RectArr(1).Height))
        End If

        ' The move to the next row happens even when the carrier row was skipped, which leaves
        ' that row's space empty.
        PrtRect.Y += PrtRect.Height
        ColWidthPixels = New Single() {120, 250, 290, 340}
        ColWidthPixels = FitToWidth(ColWidthPixels, PrtRect.Width)
        RectArr = GetLineRectF(e, PrtRect, ColWidthPixels)
        RectArrInt = GetLineRect(e, PrtRect, ColWidthPixels)
        If PrintGraphics Then
            For i As Short = 0 To ColWidthPixels.Length - 1
                e.Graphics.DrawRectangle(PenStd, RectArrInt(i))
            Next
        End If
        e.Graphics.DrawString(SpedLine2Desc(0) & drM("Colli"), FontStd, Brushes.Black, RectArr(0), FormatCenter)
        e.Graphics.DrawString(SpedLine2Desc(1) & drM("Peso") & " Kg.", FontStd, Brushes.Black, RectArr(1), FormatCenter)
        e.Graphics.DrawString(SpedLine2Desc(2) & ComboAspettoColli.Text, FontStd, Brushes.Black, RectArr(2), FormatCenter)
        e.Graphics.DrawString(SpedLine2Desc(3) & txbInizioTrasp.Text, FontStd, Brushes.Black, RectArr(3), FormatCenter)

        PrtRect.Y += PrtRect.Height
        ColWidthPixels = New Single() {320, 340, 340}
        ColWidthPixels = FitToWidth(ColWidthPixels, PrtRect.Width)
        RectArr = GetLineRectF(e, PrtRect, ColWidthPixels)
        RectArrInt = GetLineRect(e, PrtRect, ColWidthPixels)
        If PrintGraphics Then
            For i As Short = 0 To ColWidthPixels.Length - 1
                e.Graphics.DrawRectangle(PenStd, RectArrInt(i))
            Next
        End If

        ' The carriage text comes from the TabPorto column that matches the client's language, for
        ' example DescDeu. An unknown code leaves the cell empty without a message.
        If Not drM("Porto") Is DBNull.Value AndAlso drM("Porto") <> "-" Then
            Dim drV As DataRow = DsBolle1.TabPorto.FindByID(drM("Porto"))
            If drV IsNot Nothing Then e.Graphics.DrawString(SpedLine3Desc(0) + drV.Item("Desc" & CliForLingua), FontStd, Brushes.Black, RectArr(0), FormatCenter)
        End If
        e.Graphics.DrawString(SpedLine3Desc(1), FontNote, Brushes.Black, _
                              New RectangleF(RectArr(1).X, _
                                             RectArr(1).Y - NoteOffset, _
                                             RectArr(1).Width, RectArr(1).Height))
        e.Graphics.DrawString(SpedLine3Desc(2), FontNote, Brushes.Black, _
                              New RectangleF(RectArr(2).X, _
                                             RectArr(2).Y - NoteOffset, _
                                             RectArr(2).Width, RectArr(2).Height))
        ' FontNote is disposed on this normal path as well as on the early exit for an unknown
        ' carrier.
        FontNote.Dispose()
    End Sub

    ''' <summary>
    ''' The page image depends only on CheckTraspLogoDitta. A language-specific LogoPage file, for
    ''' example LogoPageDeu.jpg under the Logo folder for DittaKeyNbr, is preferred over plain
    ''' LogoPage.jpg.
    ''' </summary>
    Private Sub PrtLogoDittaFullPage(ByVal e As PrintPageEventArgs)
        If Not CheckTraspLogoDitta.Checked Then Exit Sub
        Dim PictureFile As String = PicturePath & "\" & "Logo" & DittaKeyNbr & "\" & "LogoPage" & CliForLingua & ".jpg"
        If Not File.Exists(PictureFile) Then PictureFile = PicturePath & "\" & "Logo" & DittaKeyNbr & "\" & "LogoPage.jpg"
        Try
            Dim PictureLogo As Bitmap = Bitmap.FromFile(PictureFile)
            ' The bitmap is drawn at the page origin, and its pixel width and height are used
            ' directly as page units.
            e.Graphics.DrawImage(PictureLogo, New Rectangle(0, 0, PictureLogo.Width, PictureLogo.Height))
            PictureLogo.Dispose()
        Catch ex As Exception
            ' A missing or unreadable file only shows a message, so the page still prints without
            ' the image.
            MsgBox("Seitenbild " & PictureFile & " nicht vorhanden!")
        End Try

    End Sub

    ''' <summary>
    ''' PRETRASP documents use CheckTraspLogoDitta, and every other type uses CheckLogoDitta. No
    ''' height is assigned, so the result is always 0.
    ''' </summary>
    Private Function PrtLogoDitta(ByVal e As PrintPageEventArgs, _
                                  ByVal LogoRect As Rectangle) As Single
        Select Case TipoBollaID
            Case Is = "PRETRASP"
                If Not CheckTraspLogoDitta.Checked Then Exit Function
            Case Else
                If Not CheckLogoDitta.Checked Then Exit Function
        End Select
        GetLogoDitta(e, LogoRect)
    End Function

    Private Sub GetLogoDitta(ByVal e As PrintPageEventArgs, _
                             ByVal LogoRect As Rectangle)
        Dim PictureLogo As Bitmap
        Dim picDimPixels(1) As Single
        Dim picRect As Rectangle
        Dim CurrInseg As String = ""
        ' The shop-sign part of the name is used only when sign layouts are enabled and the
        ' current sign differs from DittaKey.
        If InsegnaLayoutEnabled AndAlso _
           CurrInsegna <> DittaKey Then CurrInseg = CurrInsegna

        ' The lookup runs from most to least specific. With sign B and language Ita, it tries
        ' LogoBIta.jpg, then LogoB.jpg, then Logo.jpg.
        Dim PictureFile = PicturePath & "\" & "Logo" & DittaKeyNbr & "\" & "Logo" & CurrInseg & CliForLingua & ".jpg"
        If Not File.Exists(PictureFile) Then
            PictureFile = PicturePath & "\" & "Logo" & DittaKeyNbr & "\" & "Logo" & CurrInseg & ".jpg"
            If Not File.Exists(PictureFile) Then
                ' The last name is not checked for existence. If it is missing, FromFile fails and
                ' the Catch below reports it.
                PictureFile = PicturePath & "\" & "Logo" & DittaKeyNbr & "\" & "Logo.jpg"
            End If
        End If
        Try
            PictureLogo = Bitmap.FromFile(PictureFile)
            picDimPixels(0) = PictureLogo.Width
            picDimPixels(1) = PictureLogo.Height
            ' The logo is fitted into LogoRect at its top-left corner, without centering.
            picRect = ResizeLogo(picDimPixels, LogoRect, False)
            e.Graphics.DrawImage(PictureLogo, picRect)
            PictureLogo.Dispose()
        Catch ex As Exception
            MsgBox("Bilddatei " & PictureFile & " nicht mehr vorhanden!")
        End Try
    End Sub

    ''' <summary>
    ''' Shrinks a width and height to fit inside ChkRect, keeping the aspect ratio; it never
    ''' enlarges. Height is fitted first, then width.
    ''' </summary>
    Private Function ResizeLogo(ByVal SourceDim() As Single, _
                                ByVal ChkRect As Rectangle, _
                                ByVal Center As Boolean) As Rectangle
        Dim NewDescPicture As Rectangle
        NewDescPicture.Width = SourceDim(0)
        NewDescPicture.Height = SourceDim(1)
        If NewDescPicture.Height > ChkRect.Height Then
            ' Example: 400x200 into 300x100. The height check gives width 400*100/200=200 and
            ' height 100, and the width check then leaves 200x100 unchanged.
            NewDescPicture.Width = NewDescPicture.Width * ChkRect.Height / NewDescPicture.Height
            NewDescPicture.Height = ChkRect.Height
        End If
        If NewDescPicture.Width > ChkRect.Width Then
            NewDescPicture.Height = NewDescPicture.Height * ChkRect.Width / NewDescPicture.Width
            NewDescPicture.Width = ChkRect.Width
        End If
        ' Centering splits the spare space evenly. Otherwise the image is anchored at ChkRect's
        ' top-left.
        If Center Then
            NewDescPicture.X = ChkRect.X + (ChkRect.Width - NewDescPicture.Width) / 2
            NewDescPicture.Y = ChkRect.Y + (ChkRect.Height - NewDescPicture.Height) / 2
        Else
            NewDescPicture.X = ChkRect.X
            NewDescPicture.Y = ChkRect.Y
        End If
        Return NewDescPicture
    End Function

    ''' <summary>
    ''' Returns the height of PrtRect as the space needed, and draws the page label centred in its
    ''' bottom half-line.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As PrintPageEventArgs, _
                                   ByVal PrtRect As RectangleF, _
                                   ByVal SizeOnly As Boolean) As Single
        Dim FontNote As New Font(FontStd.FontFamily, FontStd.Size - 3.5)
        Dim PrtY As Single = PrtRect.Y + PrtRect.Height - LineH / 2
        PrtPageNumber = PrtRect.Height
        If Not SizeOnly Then
            Dim Testo As String
            ' CurrPage advances only in drawing passes, so measuring the footer does not skip
            ' numbers.
            CurrPage += 1
            ' The label follows the program culture, VarCulture, not the client language used
            ' elsewhere on the page.
            Select Case VarCulture
                Case Is = "Ita" : Testo = "pagina "
                Case Is = "Deu" : Testo = "Seite "
                Case Else : Testo = "page "
            End Select
            e.Graphics.DrawString(Testo & CurrPage.ToString, _
                                  FontStd, Brushes.Black, _
                                  New RectangleF(PrtRect.X, PrtY, PrtRect.Width, LineH / 2), FormatCenter)
        End If
    End Function

    Private Sub TblMain_PositionChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs)
        ' An empty list has no current row, so the cast below would fail.
        If bmTblMain.Count <= 0 Then Exit Sub
        Dim drV As DataRow = CType(bmTblMain.Current, DataRowView).Row
        SetTipoBolla(drV)
    End Sub

#End Region

#Region " Filter "

    ''' <summary>
    ''' Shrinks (ShiftUp True) or restores (False) the detail grid by the height of GroupSpedizione.
    ''' IsControlShifted makes each direction act once: two calls in a row with True change the size
    ''' only the first time.
    ''' </summary>
    Private Sub ControlsShiftUp(ByVal ShiftUp As Boolean)
        Dim GroupShift As Integer = GroupSpedizione.Size.Height
        Dim ActionAmount As Short = 0
        If ShiftUp Then
            If Not IsControlShifted Then ActionAmount = -1
            IsControlShifted = True
        Else
            If IsControlShifted Then ActionAmount = 1
            IsControlShifted = False
        End If
        If ActionAmount <> 0 Then
            DataGridBolleDetail.Size = New Size(DataGridBolleDetail.Size.Width, _
                                                DataGridBolleDetail.Size.Height + GroupShift * ActionAmount)
        End If
    End Sub

    ''' <summary>
    ''' These option handlers act only for the radio being checked, since CheckedChanged also fires
    ''' on the one being cleared.
    ''' </summary>
    Private Sub RadioAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        If RadioAll.Checked Then
            OptionFilter = ""
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked Then
            ' OptionFilter holds a DataView RowFilter expression that FilterChanged combines with
            ' the client filter.
            OptionFilter = "Evaso=False"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioEvaso_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioEvaso.CheckedChanged
        If RadioEvaso.Checked Then
            OptionFilter = "Evaso=True"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaFatturare_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDaFatturare.CheckedChanged
        If RadioDaFatturare.Checked Then
            OptionFilter = "FatturaID=0"
            FilterChanged()
        End If
    End Sub

    Private Sub DateTimeA_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeA.ValueChanged
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeDa.ValueChanged
    End Sub

    ''' <summary>
    ''' Checking opens the client query. A chosen ID sets CliFilter and widens the date range
    ''' through LoadDataAll, and the previous range is saved first.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        Dim CliForID As Integer = 0
        If CheckCliente.Checked Then
            Dim frmCliforQ As New CliForQuery.CliForQ1("Elriren")
            frmCliforQ.ChkLingua = True
            frmCliforQ.ChkListino = True
            frmCliforQ.ShowQueryPoolCli = QueryPoolCli Or IsDistributor
            frmCliforQ.ShowDialog()
            CliForID = frmCliforQ.CliForID
            If CliForID > 0 Then
                ' The distributor result decides whether documents are matched by pool client or
                ' by their own client.
                If frmCliforQ.DistributorID Then
                    CliFilter = "PoolCliID =" & CliForID
                Else
                    CliFilter = "CliID =" & CliForID
                End If
                SaveDateTimeDa = DateTimeDa.Value
                SaveDateTimeA = DateTimeA.Value
                LoadDataAll()
            Else
                ' On cancel the box is unchecked, which re-enters this handler with Checked False
                ' and clears the filter. FilterChanged therefore runs both in that inner call and
                ' again below.
                CheckCliente.Checked = False
            End If
        Else
            CliFilter = ""
            ' If the saved dates still hold the default Date, they are below the picker's minimum
            ' and the assignment throws. The Catch keeps the current range.
            Try
                DateTimeDa.Value = SaveDateTimeDa
                DateTimeA.Value = SaveDateTimeA
            Catch ex As Exception
                'non lo faccio
            End Try
        End If
        FilterChanged()
        If CliFilter = "" Then
            ' After the client filter is removed, the last row becomes current.
            BindingContext(DataViewBolle).Position = BindingContext(DataViewBolle).Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Sets a range from 2000 to 2100. LoadData is called only while AllDataReaded is False.
    ''' </summary>
    Private Sub LoadDataAll()
        DateTimeDa.Value = CDate("#1/1/2000#")
        DateTimeA.Value = CDate("#1/1/2100#")
        If AllDataReaded Then Exit Sub
        LoadData()
    End Sub

    Private Sub FilterChanged()
        Dim Filtro As String = OptionFilter
        ' OptionFilter > "" is True for any non-empty string, so the two parts are joined with AND
        ' only when both exist. For example, "Evaso=False" and "CliID =17" give "Evaso=False AND
        ' CliID =17".
        If OptionFilter > "" Then
            If CliFilter > "" Then Filtro += " AND " & CliFilter
        Else
            Filtro = CliFilter
        End If

        ' Without the password state, only documents with Preparato = 0 are listed, and this
        ' condition is appended after any other filter.
        If Not _IsPwd Then
            If Filtro > "" Then Filtro += " AND "
            Filtro += "(Preparato = 0)"
        End If

        DataViewBolle.RowFilter = Filtro
        ' The detail view is reset to a BollaID of -1, which empties the detail grid after every
        ' filter change as long as no document has that ID.
        DataViewBolleDetail.RowFilter = "BollaID=-1"
    End Sub

    Private Sub RadioNoSortRighe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioNoSortRighe.CheckedChanged
        If RadioNoSortRighe.Checked Then
            DataViewBolleDetail.Sort = "ID"
            ' Each sort option sets the order of the detail view and then rebuilds TblCompressa
            ' through LoadTblCompressa, the table that PrtDetail and PrtFooter read.
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortGruppoCol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSortGruppoCol.CheckedChanged
        If RadioSortGruppoCol.Checked Then
            DataViewBolleDetail.Sort = "Gruppo, ColID, MisID, ModID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortGruppoMod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioSortGruppoMod.CheckedChanged
        If RadioSortGruppoMod.Checked Then
            DataViewBolleDetail.Sort = "Gruppo, ModID, ColID, MisID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub ContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuBolleSta.Popup
        ' The menu is cleared and rebuilt on each popup, so items never pile up. It stays empty
        ' when there are no detail rows.
        ContextMenuBolleSta.MenuItems.Clear()
        Dim bmDet As BindingManagerBase = BindingContext(DataViewBolleDetail)
        If bmDet.Count <= 0 Then Exit Sub
        Dim drV As DataRowView = CType(bmDet.Current, DataRowView)
        ' The order entry is offered only for a detail line linked to an order, meaning OrdID is
        ' non-zero.
        If drV.Item("OrdID") <> 0 Then ContextMenuBolleSta.MenuItems.Add("Bestellung Abrufen-Drucken", AddressOf OrdineStampa)
    End Sub

    Private Sub OrdineStampa(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bmDet As BindingManagerBase = BindingContext(DataViewBolleDetail)
        ' The current detail row is read again at click time, and its OrdID is the order opened in
        ' the modal dialog.
        Dim drV As DataRowView = CType(bmDet.Current, DataRowView)
        Dim frmO As New Ordini.OrdiniStampa()
        frmO.OrdineID = drV.Item("OrdID")
        frmO.ShowDialog()
    End Sub

    Private Sub txbPwd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbPwd.TextChanged
        ' The check runs on every keystroke. Empty passwords never match, and PwdNumber must be
        ' positive. The first match unlocks the form, and each later change that still matches
        ' reloads again.
        If PwdNumber > 0 AndAlso ((txbPwd.Text = Pwd1 And Pwd1 <> "") _
           Or (txbPwd.Text = Pwd2 And Pwd2 <> "") _
           Or (txbPwd.Text = Pwd3 And Pwd3 <> "")) Then
            ' _IsPwd takes effect in FilterChanged, which then no longer adds the (Preparato = 0)
            ' condition.
            _IsPwd = True
            LoadDataAll()
            ShowPreparato()
            DataGridBolle.Focus()
        End If
    End Sub

    Private Sub butPwd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPwd.Click
        ' The button sets the same state as a matching password, without checking the text in
        ' txbPwd.
        _IsPwd = True
        LoadDataAll()
        ShowPreparato()
    End Sub

#End Region

End Class
