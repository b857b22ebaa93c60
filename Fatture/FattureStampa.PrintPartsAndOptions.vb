' Draws the shipping block, company logos and the page-number footer of an invoice page during a
' PrintPage event, and handles the form events that load the current invoice and its customer into
' the controls and drive filtering, sorting and the print, preview and PDF actions. SetTipoFattura
' runs RetriveCliente first; that call sets CliForLingua, CliForListino, CondizioTxt and
' ProdFieldWidth(6), which the drawing routines and ComboPorto then read. IsLoading is raised
' while the invoice's flags are copied into checkboxes, so their handlers don't write the values
' back to the row. When isFattDiretta is set, errors go to msgAvvisoFattDiretta instead of a
' message box.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports PDFCreator.ComWrapper

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws up to three rows of shipping data. Each row starts at PrtRect.Y and the next starts
    ''' one PrtRect.Height lower; PrtRect is passed ByVal, so the caller's rectangle does not move.
    ''' </summary>
    Private Sub PrtSped(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF)
        ' The labels use a font 3.5 units smaller than FontStd. It is disposed on both exit paths:
        ' the missing-carrier return and the normal end.
        Dim SpedFont As New Font(FontStd.FontFamily, FontStd.Size - 3.5)
        ' Small labels are drawn a quarter of a line higher than their cell, so they sit above the
        ' value text.
        Dim InterLineSpacing As Single = LineH / 4
        Dim LineRectF() As RectangleF
        Dim LineRect() As Rectangle
        Dim LineFieldsWidth() As Single
        ' first line ##################################################################

        If drM("VettoreID") IsNot DBNull.Value AndAlso drM("VettoreID") <> "-" Then
            Dim drVett As DataRow
            drVett = DsFatture1.TabVettori.FindByID(drM("VettoreID"))
            If drVett Is Nothing Then
                ' This return comes before any row is drawn, so rows two and three are missing
                ' from the page as well.
                Dim Msg As String = "Assertione failed(): vettore " & drM("VettoreID") & " not found in table vettori"
                SpedFont.Dispose()
                If (isFattDiretta) Then
                    msgAvvisoFattDiretta.Add("-> " & Msg)
                    Exit Sub
                Else
                    MsgBox(Msg)
                    Exit Sub
                End If
            End If
            ' These are relative cell widths. FitToWidth fits them to the printable width, and the
            ' cell rectangles are then built from the result.
            LineFieldsWidth = {680, 320}
            LineFieldsWidth = FitToWidth(LineFieldsWidth, PrtRect.Width)
            LineRectF = GetLineRectF(e, PrtRect, LineFieldsWidth)
            LineRect = GetLineRect(e, PrtRect, LineFieldsWidth)
            Dim VetTxt As String
            VetTxt = drVett("RagioneSoc") + " - " + drVett("Indirizzo") + " - " + drVett("Cap") + " " + drVett("Localita")
            ' The carrier is printed as name, address, then postal code and town, joined by " - "
            ' separators.
            e.Graphics.DrawString(SpedLine1Desc(0) & VetTxt, FontStd, Brushes.Black, LineRectF(0), FormatCenter)

            e.Graphics.DrawString(SpedLine1Desc(1), SpedFont, Brushes.Black, New RectangleF(LineRectF(1).X, LineRectF(1).Y - InterLineSpacing, LineRectF(1).Width, LineRectF(1).Height))
        End If

        ' The position moves down even when the carrier row was skipped, so rows two and three
        ' always print at the same height.
        PrtRect.Y += PrtRect.Height
        ' second line ##################################################################
        LineFieldsWidth = {120, 250, 290, 340}
        LineFieldsWidth = FitToWidth(LineFieldsWidth, PrtRect.Width)
        LineRectF = GetLineRectF(e, PrtRect, LineFieldsWidth)
        LineRect = GetLineRect(e, PrtRect, LineFieldsWidth)
        ' Cell borders are drawn only when PrintGraphics is on. Only the text is printed
        ' otherwise.
        If PrintGraphics Then
            For i As Int16 = 0 To LineFieldsWidth.Length - 1
                e.Graphics.DrawRectangle(PenStd, LineRect(i))
            Next
        End If
        e.Graphics.DrawString(SpedLine2Desc(0) & drM("Colli"), FontStd, Brushes.Black, LineRectF(0), FormatCenter)
        e.Graphics.DrawString(SpedLine2Desc(1) & drM("Peso") & " Kg.", FontStd, Brushes.Black, LineRectF(1), FormatCenter)
        e.Graphics.DrawString(SpedLine2Desc(2) & ComboAspettoColli.Text, FontStd, Brushes.Black, LineRectF(2), FormatCenter)
        ' The transport start is printed only when it has been entered. It is drawn without
        ' FormatCenter.
        If txbInizioTrasp.Text <> "" Then
            e.Graphics.DrawString(SpedLine2Desc(3) & txbInizioTrasp.Text, FontStd, Brushes.Black, LineRectF(3))
        End If
        PrtRect.Y += PrtRect.Height
        ' third line ##################################################################
        LineFieldsWidth = {320, 340, 340}
        LineFieldsWidth = FitToWidth(LineFieldsWidth, PrtRect.Width)
        LineRectF = GetLineRectF(e, PrtRect, LineFieldsWidth)
        LineRect = GetLineRect(e, PrtRect, LineFieldsWidth)
        ' The delivery-terms description is read from a column chosen by language: with
        ' CliForLingua "Deu" it reads "DescDeu".
        If drM("Porto") IsNot DBNull.Value AndAlso drM("Porto") <> "-" Then
            Dim drPorto As DataRow
            drPorto = DsFatture1.TabPorto.FindByID(drM("Porto"))
            e.Graphics.DrawString(SpedLine3Desc(0) & drPorto("Desc" & CliForLingua), FontStd, Brushes.Black, LineRectF(0), FormatCenter)
        End If
        e.Graphics.DrawString(SpedLine3Desc(1), SpedFont, Brushes.Black, New RectangleF(LineRectF(1).X, LineRectF(1).Y - InterLineSpacing, LineRectF(1).Width, LineRectF(1).Height))
        e.Graphics.DrawString(SpedLine3Desc(2), SpedFont, Brushes.Black, New RectangleF(LineRectF(2).X, LineRectF(2).Y - InterLineSpacing, LineRectF(2).Width, LineRectF(2).Height))
        SpedFont.Dispose()

    End Sub

    ''' <summary>
    ''' Tries a language-specific LogoPage image first, then the generic LogoPage.jpg. The image is
    ''' drawn at the page origin, using its pixel width and height as graphics units.
    ''' </summary>
    Private Sub PrtLogoDittaFullPage(ByVal e As PrintPageEventArgs)
        Dim PageFilename As String
        PageFilename = PicturePath & "\Logo" & DittaKeyNbr & "\LogoPage" & CliForLingua & ".jpg"

        'use this if Logo is a per language image:
        If Not File.Exists(PageFilename) Then
            PageFilename = PicturePath & "\Logo" & DittaKeyNbr & "\LogoPage" & ".jpg"
        End If

        ' Any failure to load or draw the image is reported as a missing page image. Nothing is
        ' drawn in that case.
        Try
            Dim PageImage As Image = Image.FromFile(PageFilename)
            e.Graphics.DrawImage(PageImage, New Rectangle(0, 0, PageImage.Width, PageImage.Height))
            PageImage.Dispose()
        Catch ex As Exception
            Dim msg = "Seitenbild " & PageFilename & " nicht vorhanden!"
            If (isFattDiretta) Then
                msgAvvisoFattDiretta.Add("-> " & msg)
                Exit Sub
            Else
                MsgBox(msg)
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Looks for the logo under three names, from most to least specific, and fits the first one
    ''' found into LogoRect.
    ''' </summary>
    Private Function PrtLogoDitta(ByVal e As PrintPageEventArgs, ByVal LogoRect As Rectangle) As Single
        Dim ContentH As Single = 0
        Dim LogoDim(1) As Single
        Dim LogoRectF As Rectangle
        Dim insegna As String = ""

        ' An insegna prefix is used only when insegna layouts are on and the current insegna
        ' differs from DittaKey; otherwise the prefix stays empty.
        If (InsegnaLayoutEnabled AndAlso CurrInsegna <> DittaKey) Then insegna = CurrInsegna

        Dim LogoFilename As String
        LogoFilename = PicturePath & "\Logo" & DittaKeyNbr & "\Logo" & insegna & CliForLingua & ".jpg"
        'Logo100 + language are filenames:
        If Not File.Exists(LogoFilename) Then
            LogoFilename = PicturePath & "\Logo" & DittaKeyNbr & "\Logo" & insegna & ".jpg"

            'also this is possible:
            If Not File.Exists(LogoFilename) Then
                LogoFilename = PicturePath & "\Logo" & DittaKeyNbr & "\Logo.jpg"
            End If
        End If

        Try
            Dim src_img As Image = Image.FromFile(LogoFilename)
            LogoDim(0) = src_img.Width
            LogoDim(1) = src_img.Height
            ' Center is False, so the scaled logo is anchored at the top-left corner of LogoRect.
            LogoRectF = ResizeLogo(LogoDim, LogoRect, False)
            e.Graphics.DrawImage(src_img, LogoRectF)
            src_img.Dispose()
        Catch ex As Exception
            Dim msg = "Bilddate " & LogoFilename & " nicht vorhanden!"
            If (isFattDiretta) Then
                msgAvvisoFattDiretta.Add("-> " & msg)
                Exit Function
            Else
                MsgBox(msg)
                Exit Function
            End If
        End Try

    End Function
    ''' <summary>
    ''' Shrinks a source size to fit inside ChkRect while keeping its aspect ratio. It never
    ''' enlarges. Height is limited first, then width is checked on the already reduced size, so
    ''' both limits hold. Example: an 800x400 source in a 300x200 box becomes 400x200, then 300x150.
    ''' With Center on, that result is placed 0 across and 25 down from the box corner.
    ''' </summary>
    Private Function ResizeLogo(ByVal SourceDim() As Single, ByVal ChkRect As Rectangle, ByVal Center As Boolean) As Rectangle
        Dim OutRect As New Rectangle
        OutRect.Width = CInt(SourceDim(0))
        OutRect.Height = CInt(SourceDim(1))
        If (OutRect.Height > ChkRect.Height) Then
            ' The quotient is a Double. Assigning it to the Integer Width rounds it.
            OutRect.Width = (OutRect.Width * ChkRect.Height) / OutRect.Height
            OutRect.Height = ChkRect.Height
        End If
        If (OutRect.Width > ChkRect.Width) Then
            OutRect.Height = (OutRect.Height * ChkRect.Width) / OutRect.Width
            OutRect.Width = ChkRect.Width
        End If
        If (Center) Then
            OutRect.X = CInt(ChkRect.X + (ChkRect.Width - OutRect.Width) / 2)
            OutRect.Y = CInt(ChkRect.Y + (ChkRect.Height - OutRect.Height) / 2)
        Else
            OutRect.X = CInt(ChkRect.X)
            OutRect.Y = CInt(ChkRect.Y)
        End If
        ResizeLogo = OutRect

    End Function

    'Spost-Nr
    Private Function PrtPageNumber(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SizeOnly As Boolean) As Single
        ' Draws or only measures the footer: the page number, a CONAI line for Italian packages,
        ' and the conditions text. It returns the height used. When SizeOnly is set, nothing is
        ' drawn and CurrPage is unchanged, so the caller can reserve the space first.
        Dim CondizioFont As New Font(FontStd.FontFamily, FontStd.Size - 3.5)
        Dim StartY As Single = PrtRect.Y
        Dim TxtConai As String
        Dim TxtPage As String
#Disable Warning BC42016 ' NOTE: Turn off this conversion warning only if using string! Otherwise avoid it by explicit adding a comment like: ' Conversion from string to double|integer|etc.. might lose data! 
        ' The page word depends on the language. Any language other than "Ita" or "Deu" gets the
        ' English word and the Italian CONAI text.
        Select Case CliForLingua
            Case "Ita"
                TxtPage = "pagina "
                TxtConai = "Contributo ambientale CONAI assolto ove dovuto"
            Case "Deu"
                TxtPage = "Seite "
                TxtConai = "CONAI Ökobeitrag entrichtet"
            Case Else
                TxtPage = "page "
                TxtConai = "Contributo ambientale CONAI assolto ove dovuto"
        End Select
#Enable Warning BC42016 ' Conversione from string to double|integer|etc.. might lose data!
        If Not SizeOnly Then
            ' The page counter advances only on a real drawing pass, so measuring calls don't skip
            ' page numbers.
            CurrPage += 1 'incremented before print TxtPage.
            e.Graphics.DrawString(TxtPage & CurrPage.ToString, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, LineH / 2), FormatCenter)
        End If
        PrtRect.Y += LineH / 2
        ' FATRIC documents skip both the CONAI line and the conditions text. Their footer is just
        ' LineH/2 high.
        If TipoFatturaID = "FATRIC" Then ' non c'è il conai!!!!
            GoTo NextSect
        End If

        If (PackageCountry = "IT") Then
            If Not SizeOnly Then
                e.Graphics.DrawString(TxtConai, FontStd, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, LineH / 2))
            End If
            PrtRect.Y += LineH / 2
        End If

        ' Estimates the number of wrapped rows as the single-line text width divided by the
        ' available width, rounded up. For example, text 1250 wide in a 500-wide area gives 3
        ' rows.
        Dim NbrRows As Integer = CInt(Math.Ceiling(e.Graphics.MeasureString(CondizioTxt, CondizioFont).Width / PrtRect.Width))
        Dim HeightCondText As Single = CondizioFont.GetHeight(e.Graphics) * NbrRows
        If Not SizeOnly Then
            e.Graphics.DrawString(CondizioTxt, CondizioFont, Brushes.Black, New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width, HeightCondText))
        End If
        PrtRect.Y += HeightCondText
NextSect:
        CondizioFont.Dispose()
        ' Returns the total downward advance. With LineH 40, an IT package and 3 condition rows of
        ' height 12, that is 20 + 20 + 36 = 76.
        Return PrtRect.Y - StartY
    End Function

    ''' <summary>
    ''' Ignores position changes when the binding is empty. Otherwise it reloads all
    ''' invoice-dependent state from the new current row.
    ''' </summary>
    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (bmTblMain.Count = 0) Then
            Return
        End If
        Dim drM As DataRow = CType(bmTblMain.Current, DataRowView).Row
        SetTipoFattura(drM)
    End Sub

    ''' <summary>
    ''' Loads one invoice into the form. ComboPorto's display column depends on CliForLingua, so it
    ''' must be set after RetriveCliente.
    ''' </summary>
    Private Sub SetTipoFattura(ByVal dr As DataRow)
        TipoFatturaID = dr("CauPartiID")
        ' Limits the detail grid to the lines of this invoice.
        DataViewFattureDetail.RowFilter = "FatturaID=" & dr("ID").ToString

        SetCurrInsegnaLayout(dr.Item("LayoutInsegna"))
        SetupControlsAccordingLayout()

        RetriveCliente(dr)
        LoadComboAspettoColli()

        'Compress#####################################################
        IsLoading = True
        ComboPorto.DisplayMember = "Desc" & CliForLingua
        ' A missing compression flag defaults to False, or to True for the woodcarvings layout
        ' when DefaultCompress is on. The default is written into the row, so it is found already
        ' set the next time.
        If (dr("IsCompress") Is DBNull.Value) Then
            dr("IsCompress") = False
            If DefaultCompress And CurrLayout = "woodcarvings" Then 'default is compressed for woodcarvings
                dr("IsCompress") = True
            End If
        End If
        If (dr("IsCompress")) Then
            CheckCompressione.Checked = True
        Else
            CheckCompressione.Checked = False
        End If

        'FattAcc#####################################################
        If (dr("IsFattAcc") Is DBNull.Value) Then
            ' A missing accompanying-invoice flag defaults to True only when the form was opened
            ' with a FatturaID above 0 and _FattAccompagna is on.
            dr("IsFattAcc") = False
            If _FatturaID > 0 And _FattAccompagna Then dr("IsFattAcc") = True
        End If
        ' Called here directly because IsLoading stops CheckFattAcc's handler from doing it when
        ' Checked is set below.
        SetAspettoColliInizioTrasporto(dr)
        If (dr("IsFattAcc")) Then
            CheckFattAcc.Checked = True
        Else
            CheckFattAcc.Checked = False
        End If
        IsLoading = False

        ' Rebuilds the compressed table after loading ends, once the current row's flags are
        ' final.
        LoadTblCompressa()
    End Sub

    ''' <summary>
    ''' For an accompanying invoice, fills an empty package appearance with the combo's second item,
    ''' so the combo needs at least two items, and an empty transport start with the current time.
    ''' Otherwise it clears both fields, so turning the flag off discards them.
    ''' </summary>
    Private Sub SetAspettoColliInizioTrasporto(ByVal dr As DataRow)
        If (dr("IsFattAcc")) Then
            If (dr("AspettoColli") Is DBNull.Value) Then dr("AspettoColli") = ComboAspettoColli.Items(1)
            If (dr("InizioTrasporto") Is DBNull.Value) Then dr("InizioTrasporto") = Date.Now
        Else
            dr("AspettoColli") = DBNull.Value
            dr("InizioTrasporto") = DBNull.Value
        End If
    End Sub
    ''' <summary>
    ''' Resets the customer settings to defaults, then loads the invoice's customer and derives the
    ''' price list, language, conditions text and discount-column width from it. It expects exactly
    ''' one customer row.
    ''' </summary>
    Private Sub RetriveCliente(ByVal drM As DataRow)
        CliForListino = ""
        CliForLingua = VarCulture
        IsNoNameRicevuta = False
        Try
            ' For FATRIC documents, the configured cash customer is loaded first. It supplies the
            ' ListinoCash price list and marks the receipt as no-name when the invoice belongs to
            ' that customer.
            If drM.Item("CauPartiID") = "FATRIC" Then
                Dim CliIDCash As Integer = New Config.Control().CtlRead("Int32CliCash")
                SqlSelectCommand1.Parameters(0).Value = CliIDCash
                DsFatture1.Clienti.Clear()
                daClienti.Fill(DsFatture1.Clienti) ' sales: cust. / purch.: for (ie)
                If DsFatture1.Clienti.Rows.Count > 0 Then
                    Dim drCli1 As DataRow
                    drCli1 = DsFatture1.Clienti.Rows(0)
                    CliForListino = Cfg.ReadCfg("ListinoCash")
                    If drM.Item("CliID") = CliIDCash Then IsNoNameRicevuta = True
                Else
                    ' A missing cash customer is reported, but the invoice's own customer is still
                    ' loaded below.
                    MsgBox("Barverkauf: es fehlt der Kunde 'Barverkauf'!")
                End If
            End If

            SqlSelectCommand1.Parameters(0).Value = drM.Item("CliID")
            DsFatture1.Clienti.Clear()
            daClienti.Fill(DsFatture1.Clienti) ' sales: cust. / purch.: for (ie)
            ' Zero or several rows stop here. The language stays VarCulture and CondizioTxt keeps
            ' its previous value.
            If DsFatture1.Clienti.Rows.Count <> 1 Then
                Dim NbrClientiMsg = "Assertion failed(PrintDoc_PrintPage): retrived " + DsFatture1.Clienti.Rows.Count.ToString + "Clienti rows!"
                If (isFattDiretta) Then
                    msgAvvisoFattDiretta.Add("-> " & NbrClientiMsg)
                    Exit Sub
                Else
                    MsgBox(NbrClientiMsg)
                    Exit Sub
                End If
            End If

            drCli = DsFatture1.Clienti.Rows(0)
            ' The customer's price list is used only when the cash path did not set one. A null
            ' value means "BASE".
            If CliForListino = "" Then
                If drCli.Item("Listino") Is DBNull.Value Then
                    CliForListino = "BASE"
                Else
                    CliForListino = drCli.Item("Listino")
                End If
            End If
            If drCli.Item("Lingua") Is DBNull.Value = False Then
                CliForLingua = drCli.Item("Lingua")
            End If
            ' The conditions text comes from a configuration key suffixed by the language, e.g.
            ' FattCondizioTxtDeu.
            CondizioTxt = Cfg.ReadCfg("FattCondizioTxt" & CliForLingua)

            Dim splitChars() As Char = {Chr(&H5BS)} ' == [
            ' "A[PRIVAT]B" splits on '[' into "A" and "PRIVAT]B". Substring(7) removes the seven
            ' characters "PRIVAT]", so customers whose Piva contains PRIVAT get "B" and the others
            ' get "A". Any other piece count leaves the text unchanged.
            If CondizioTxt.IndexOf("[PRIVAT]") > -1 Then
                Dim p As String() = CondizioTxt.Split(splitChars, StringSplitOptions.RemoveEmptyEntries)
                If p.Length = 2 Then
                    If drCli.Item("Piva").ToString().IndexOf("PRIVAT") > -1 Then
                        CondizioTxt = p(1).Substring(7)
                    Else
                        CondizioTxt = p(0)
                    End If
                End If
            End If

            ' When ScontoActive is above 2, the discount column shows only for customers with a
            ' non-zero discount. When it is 0, the column is always hidden. Values 1 and 2 leave
            ' the width unchanged.
            If ScontoActive > 2 Then
                If drCli("Sconto") IsNot DBNull.Value AndAlso drCli("Sconto") <> 0 Then
                    ProdFieldWidth(6) = ScontoProdFieldWidth
                Else
                    ProdFieldWidth(6) = 0
                End If
            ElseIf ScontoActive = 0 Then
                ProdFieldWidth(6) = 0
            End If
        Catch ex As Exception
            Dim msg = "Kundendaten konnten nicht ermittelt werden. "
            If (isFattDiretta) Then
                msgAvvisoFattDiretta.Add("! " & msg & " " & ex.Message)
                msgBloccoFattDiretta.Add("! " & msg & " " & ex.Message)
            Else
                MessageBox.Show(msg & vbNewLine & ex.Message, "PrintDoc_PrintPage", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' A user toggle is saved to the current row, but not while loading. Compression clears and
    ''' disables the article-info option.
    ''' </summary>
    Private Sub CheckCompressione_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCompressione.CheckedChanged
        If Not IsLoading Then
            Dim drM As DataRow = CType(bmTblMain.Current, DataRowView).Row
            If CheckCompressione.Checked Then
                drM("IsCompress") = True
            Else
                drM("IsCompress") = False
            End If
        End If

        LoadTblCompressa()
        If CheckCompressione.Checked Then
            CheckArtInfo.Checked = False
            CheckArtInfo.Enabled = False
        Else
            CheckArtInfo.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each radio raises CheckedChanged on both check and uncheck. The Checked test makes only the
    ''' newly selected one re-sort and rebuild.
    ''' </summary>
    Private Sub RadioNoSortRighe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioNoSortRighe.CheckedChanged
        If RadioNoSortRighe.Checked Then
            DataViewFattureDetail.Sort = "ID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortGruppoCol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortGruppoCol.CheckedChanged
        If RadioSortGruppoCol.Checked Then
            DataViewFattureDetail.Sort = "Gruppo, ColID, MisID, ModID"
            LoadTblCompressa()
        End If
    End Sub

    Private Sub RadioSortGruppoMod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSortGruppoMod.CheckedChanged
        If RadioSortGruppoMod.Checked Then
            DataViewFattureDetail.Sort = "Gruppo, ModID, ColID, MisID"
            LoadTblCompressa()
        End If
    End Sub

    ''' <summary>
    ''' These compression modes only need the compressed table rebuilt; the sort order stays the
    ''' same.
    ''' </summary>
    Private Sub RadioCompConMisCol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioCompConMisCol.CheckedChanged
        If RadioCompConMisCol.Checked Then
            LoadTblCompressa()
        End If
    End Sub
    Private Sub RadioCompSenzaMisCol_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioCompSenzaMisCol.CheckedChanged
        If RadioCompSenzaMisCol.Checked Then
            LoadTblCompressa()
        End If
    End Sub
    Private Sub RadioCompPrezzo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioCompPrezzo.CheckedChanged
        If RadioCompPrezzo.Checked Then
            LoadTblCompressa()
        End If
    End Sub

    Private Sub txbSelFatNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbSelFatNum.TextChanged
        ' Only a whole number goes into the RowFilter expression; other text sets no number filter.
        If txbSelFatNum.Text.Trim > "" AndAlso Long.TryParse(txbSelFatNum.Text.Trim, Nothing) Then
            FatNumFilter = "Numero = " & txbSelFatNum.Text.Trim
        Else
            FatNumFilter = ""
        End If
        ' The number filter is combined with the customer filter before it is applied.
        FilterChanged()
    End Sub

    ''' <summary>
    ''' A chosen customer filters by PoolCliID when the dialog returns a distributor, otherwise by
    ''' CliID. Unchecking restores the saved date range, ignores any error from the pickers, and
    ''' reloads all data.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        Dim cliID As Integer = 0
        If CheckCliente.Checked Then
            Dim SelCliFrm As New CliForQuery.CliForQ1("Elriren")
            SelCliFrm.ChkLingua = True
            SelCliFrm.ChkListino = True
            SelCliFrm.ShowQueryPoolCli = QueryPoolCli Or IsDistributor

            SelCliFrm.ShowDialog()
            cliID = SelCliFrm.CliForID
            If cliID > 0 Then
                If SelCliFrm.DistributorID <> 0 Then
                    CliFilter = "PoolCliID =" & cliID
                Else
                    CliFilter = "CliID =" & cliID
                End If
                LoadDataByCliente(cliID)
            Else
                ' Setting Checked to False raises this handler again, which runs the unchecked
                ' branch before this call reaches FilterChanged.
                CheckCliente.Checked = False
            End If
        Else
            CliFilter = ""
            Try
                DateTimeDa.Value = SaveDateTimeDa
                DateTimeA.Value = SaveDateTimeA
            Catch ex As Exception
            End Try
            LoadData()
        End If
        FilterChanged()
    End Sub
    ''' <summary>
    ''' Joins the two filters with AND when both are set. For example, "Numero = 12" and "CliID =5"
    ''' give "Numero = 12 AND CliID =5"; either one alone is used as is.
    ''' </summary>
    Private Sub FilterChanged()
        Dim fatFilter As String
        fatFilter = FatNumFilter
        If FatNumFilter > "" Then
            If CliFilter > "" Then
                fatFilter += " AND " & CliFilter
            End If
        Else
            fatFilter = CliFilter
        End If
        DataViewFatture.RowFilter = fatFilter
    End Sub

    ''' <summary>
    ''' The copy count comes from DocNbrOfCopies(1) for accompanying invoices and from
    ''' DocNbrOfCopies(0) otherwise.
    ''' </summary>
    Private Sub CheckFattAcc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckFattAcc.CheckedChanged
        If Not IsLoading Then
            Dim drM As DataRow = CType(bmTblMain.Current, DataRowView).Row
            If CheckFattAcc.Checked Then
                drM("IsFattAcc") = True
            Else
                drM("IsFattAcc") = False
            End If
            SetAspettoColliInizioTrasporto(drM)
        End If

        If CheckFattAcc.Checked Then
            GroupSpedizione.Visible = True
            GroupSpedizione.Enabled = True
            NumericNbrOfCopies.Value = DocNbrOfCopies(1)
        Else
            GroupSpedizione.SendToBack()
            GroupSpedizione.Visible = False
            GroupSpedizione.Enabled = False
            NumericNbrOfCopies.Value = DocNbrOfCopies(0)
        End If
    End Sub

    ''' <summary>
    ''' The detail grid gives up or takes back the shipping group's height, so the two stay matched.
    ''' This only applies after the form has loaded, so setup changes to visibility don't resize the
    ''' grid.
    ''' </summary>
    Private Sub GroupSpedizione_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GroupSpedizione.VisibleChanged
        If Not IsFormLoaded Then Exit Sub
        If GroupSpedizione.Visible Then
            DataGridFattureDetail.Height -= GroupSpedizione.Height
        Else
            DataGridFattureDetail.Height += GroupSpedizione.Height
        End If
    End Sub

    Private Sub butSelData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelData.Click
        SetupControlsEnableState(False)
    End Sub

    Private Sub butSelDataOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelDataOk.Click
        LoadData()
    End Sub

    Private Sub butPageSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butPageSetup.Click
        ' Replaces the default page settings with the result of SimoSetupPagina.
        PrintDoc.DefaultPageSettings = New Config.Printing().SimoSetupPagina(PrintDoc.DefaultPageSettings)
    End Sub

    Private Sub butFontSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFontSetup.Click
        Dim DrResult As DialogResult
        FontDialog1.ShowColor = True
        FontDialog1.Font = FontStd
        FontDialog1.Color = BrushStd.Color
        DrResult = FontDialog1.ShowDialog()
        If DrResult = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Fonts larger than 13 are silently ignored, and the previous font and color stay in use.
        If FontDialog1.Font.Size <= 13 Then
            FontStd = FontDialog1.Font
            BrushStd.Color = FontDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Unchecking reloads the current invoice through SetTipoFattura.
    ''' </summary>
    Private Sub CheckArtInfo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckArtInfo.CheckedChanged
        If (Not CheckArtInfo.Checked AndAlso bmTblMain.Count > 0) Then
            Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
            SetTipoFattura(dr)
        End If
    End Sub

    Private Sub butPacchiLista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPacchiLista.Click
        Dim PackageListForm As New PackageList.PackageListForm()
        PackageListForm.Show()
    End Sub

    ''' <summary>
    ''' Exactly one selected invoice is required; any other count shows the warning. After the PDF
    ''' is created and mailed, the transport data of the current position is saved.
    ''' </summary>
    Private Sub butPdfMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPdfMail.Click
        Dim NoRowsMsg(1) As String
        NoRowsMsg(1) = "PDF Ausagbe"
        NoRowsMsg(0) = ""
        Dim RowIdx As Integer
        Dim GridSelRows As New ArrayList
        For RowIdx = 0 To bmTblMain.Count - 1
            If DataGridFatture.IsSelected(RowIdx) Then
                GridSelRows.Add(RowIdx)
            End If
        Next
        If GridSelRows.Count = 1 Then
            CreaPDFAndMail(False, False)
            Dim SavedPos As Integer = bmTblMain.Position
            SaveDatiTrasporto(SavedPos)
        Else
            NoRowsMsg(0) = "es wurde mehr als ein Dokument gew" & ChrW(228) & "hlt! (w" & ChrW(228) & "hle nur einen)"
            MessageBox.Show(NoRowsMsg(0), NoRowsMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' NotifyCreaPdfCount is reset before the run, and the summary is shown only if it is above
    ''' zero afterwards.
    ''' </summary>
    Private Sub butPdfPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPdfPdf.Click
        Dim Msg(1) As String
        Msg(1) = "PDF Ausagbe"
        NotifyCreaPdfCount = 0
        CreaPDFAndMail(True, True)

        Me.BringToFront()

        If NotifyCreaPdfCount > 0 Then
            Msg(0) = "Es wurde(n) " & NotifyCreaPdfCount.ToString & " PDF-Datei(en) erzeugt"
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub butPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreview.Click
        StampaFatturePreview()
    End Sub

    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        StampaFatturePrint()
    End Sub


    ''' <summary>
    ''' Preview and print both go through StampaFatture; only the mode string differs.
    ''' </summary>
    Private Sub StampaFatturePreview()
        StampaFatture("Preview")
    End Sub
    Private Sub butHelpStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butHelpStampa.Click
        MessageBox.Show("PDF-Button: erzeugt eine PDF-Datei der gewählten Rechnungen" & vbNewLine + _
                    "PDF&Mail-Button: erstellt eine PDF-Datei und sendet sie per E-Mail. Es kann nur eine Rechnung gewählt werden" & vbNewLine + _
                    "Vorschau-Button: erstellt eine Vorschau einer oder mehrerer Rechnungen, je nach Auswahl" & vbNewLine + _
                    "Druck-Button: druckt eine oder mehrere Rechnungen, je nach Auswahl" & vbNewLine + _
                    "Speditionsdaten - wenn vorhanden - werden bei Klick auf jedem der 3 rechten Buttons gespeichert/aktualisiert (die erste Rechnung, wenn mehrere gewählt wurden) ", _
                    "Info über Print-Button Funktionen", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub StampaFatturePrint()
        StampaFatture("Print")
    End Sub

    Private Sub butStampaIndirizzi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampaIndirizzi.Click
        StampaIndirizzi()
    End Sub

    Private Sub butStampaEtichette_Click(sender As Object, e As EventArgs) Handles butStampaEtichette.Click
        Me.StampaEtichette()
    End Sub

End Class
