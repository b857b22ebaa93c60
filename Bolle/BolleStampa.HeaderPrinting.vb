' Draws the top of a printed delivery document with GDI+, choosing a layout from TipoBollaID
' ("PREDIST", "PRECOMM", "PRETRASP" or "PRECASH"). PrtHeader splits each header row into columns:
' relative widths go through FitToWidth to fill the printable width, then GetLineRect gives
' integer boxes for frames and GetLineRectF gives float boxes for text. PrtCliente prints the
' customer block one line at a time, moving PrtRect down by its own height per line, and can add a
' shipping block read from drM. Both methods rely on form state (drCli, FontStd, FontBold, PenStd,
' the Is* flags), and PrtRect is passed by value, so the caller's rectangle never moves.
Imports System.Drawing.Printing

Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

    'Font e Pen


    Private Sub PrtCliente(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal SpedDiffRagSoc As Boolean, ByVal SpedTelefonoEmail As Boolean)
        Dim FontUnderline As New Font(FontStd, FontStyle.Underline Or FontStyle.Bold)
        Dim Cap As String
        Dim Prov As String

        ' Only PRECOMM and PRETRASP print a customer block; PREDIST, PRECASH and any other type
        ' value fall through without drawing.
        Select Case TipoBollaID
            Case "PREDIST"

            Case "PRECOMM"

                'Disegna mittente
                e.Graphics.DrawString("" & drCli.Item("Intestazione"), FontStd, Brushes.Black, PrtRect)
                ' PrtRect.Height is the line pitch: each printed line moves Y down by exactly one
                ' rectangle height.
                PrtRect.Y += PrtRect.Height
                ' RagioneSoc has no "" prefix, so this field must not be DBNull here.
                e.Graphics.DrawString(drCli.Item("RagioneSoc"), FontBold, Brushes.Black, PrtRect)

                ' In name-only mode the customer ID goes on the same line as the company name,
                ' right-aligned and inset 8 units from the right edge. The address lines below are
                ' skipped.
                If CheckCliOnlyName.Checked Then
                    e.Graphics.DrawString("(#" & drCli("ID") & ")", FontBold, Brushes.Black,
                                          New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=PrtRect.Width - 8, height:=PrtRect.Height),
                                          FormatRight)
                End If

                If Not CheckCliOnlyName.Checked Then

                    If IsDocsNomeCognome Then
                        PrtRect.Y += PrtRect.Height
                        e.Graphics.DrawString(drCli.Item("Nome") & " " & drCli.Item("Cognome"), FontStd, Brushes.Black, PrtRect)
                    End If

                    PrtRect.Y += PrtRect.Height
                    e.Graphics.DrawString("" & drCli.Item("Indirizzo"), FontStd, Brushes.Black, PrtRect)

                    ' The town line joins optional parts. Cap "20100", Localita "Milano",
                    ' Provincia "MI" gives "20100 - Milano (MI)". If Cap and Provincia are both
                    ' null, it gives just "Milano".
                    PrtRect.Y += PrtRect.Height
                    Cap = ""
                    If drCli.Item("Cap") IsNot DBNull.Value Then
                        Cap = drCli.Item("Cap") & " - "
                    End If
                    Prov = ""
                    If drCli.Item("Provincia") IsNot DBNull.Value Then
                        Prov = " (" & drCli.Item("Provincia") & ")"
                    End If
                    e.Graphics.DrawString(Cap & "" & drCli.Item("Localita") & Prov, FontBold, Brushes.Black, PrtRect)

                    PrtRect.Y += PrtRect.Height
                    e.Graphics.DrawString("" & drCli.Item("Nazione"), FontStd, Brushes.Black, PrtRect)

                    ' Phone and email share one row: the phone is left-aligned and the email is
                    ' right-aligned, 10 units in. The row is used up even when both values turn
                    ' out empty.
                    If IsTelefonoCliente Or IsEmailCliente Then
                        PrtRect.Y += PrtRect.Height

                        ' AndAlso checks DBNull before String.IsNullOrEmpty is reached, so that
                        ' call never gets a DBNull to convert.
                        If IsTelefonoCliente AndAlso drCli.Item("Telefono") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli.Item("Telefono")) Then e.Graphics.DrawString("(" & drCli.Item("Telefono") & ")", FontStd, Brushes.Black, PrtRect)

                        If IsEmailCliente AndAlso drCli.Item("EmailDitta") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli.Item("EmailDitta")) Then
                            e.Graphics.DrawString("(" & drCli.Item("EmailDitta") & ")", FontStd, Brushes.Black,
                                                  New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=PrtRect.Width - 10, height:=PrtRect.Height),
                                                  FormatRight)

                        End If
                    End If
                End If
                ' The shipping destination comes from drM, the form-level row, not from a
                ' parameter.
                If SpedDiffRagSoc Then
                    If Not CheckCliOnlyName.Checked Then
                        ' Two steps leave one blank line between the customer block and the
                        ' shipping label CliBoxDesc(0).
                        PrtRect.Y += PrtRect.Height
                        PrtRect.Y += PrtRect.Height

                        e.Graphics.DrawString(CliBoxDesc(0), FontStd, Brushes.Black, PrtRect)

                        PrtRect.Y += PrtRect.Height
                        e.Graphics.DrawString("" & drM.Item("SpedNome"), FontBold, Brushes.Black, PrtRect)

                        PrtRect.Y += PrtRect.Height
                        e.Graphics.DrawString("" & drM.Item("SpedInd"), FontStd, Brushes.Black, PrtRect)

                        PrtRect.Y += PrtRect.Height
                        Cap = ""
                        If drM.Item("SpedCap") IsNot DBNull.Value Then
                            Cap = drM.Item("SpedCap") & " - "
                        End If
                        Prov = ""
                        If drM.Item("SpedProv") IsNot DBNull.Value Then
                            Prov = " (" & drM.Item("SpedProv") & ")"
                        End If
                        e.Graphics.DrawString(Cap & drM.Item("SpedLoc") & Prov, FontBold, Brushes.Black, PrtRect)

                        PrtRect.Y += PrtRect.Height
                        e.Graphics.DrawString("" & drM.Item("SpedNaz"), FontStd, Brushes.Black, PrtRect)

                        ' Y moves on before SpedTelefonoEmail is tested, so this row is reserved
                        ' either way. Here SpedTel and SpedEmail are checked only for DBNull.
                        PrtRect.Y += PrtRect.Height
                        If SpedTelefonoEmail Then
                            If drM.Item("SpedTel") IsNot DBNull.Value Then
                                e.Graphics.DrawString("(" & drM.Item("SpedTel") & ")", FontStd, Brushes.Black, PrtRect)
                            End If
                            If drM.Item("SpedEmail") IsNot DBNull.Value Then
                                e.Graphics.DrawString("(" & drM.Item("SpedEmail") & ")", FontStd, Brushes.Black,
                                                      New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=PrtRect.Width - 10, height:=PrtRect.Height),
                                                      FormatRight)
                            End If

                        End If

                    Else
                        ' In name-only mode the shipping block is just the label and the recipient
                        ' name, with no blank line in front.
                        PrtRect.Y += PrtRect.Height

                        e.Graphics.DrawString(CliBoxDesc(0), FontStd, Brushes.Black, PrtRect)

                        PrtRect.Y += PrtRect.Height
                        e.Graphics.DrawString("" & drM.Item("SpedNome"), FontBold, Brushes.Black, PrtRect)

                    End If
                End If

            Case "PRETRASP"

                ' Only the heading line is narrowed by 10 units on the right. The lines below use
                ' the full PrtRect width.
                Dim IntestRect As New RectangleF(PrtRect.X, PrtRect.Y, PrtRect.Width - 10, PrtRect.Height)
                e.Graphics.DrawString("" & drCli.Item("Intestazione"), FontStd, Brushes.Black, IntestRect)
                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString(drCli.Item("RagioneSoc"), FontBold, Brushes.Black, PrtRect)

                ' This step is always taken. The Nome/Cognome line adds its own step only when
                ' printed, so the address lands one or two rows below the company name.
                PrtRect.Y += PrtRect.Height
                If IsDocsNomeCognome Then
                    e.Graphics.DrawString(drCli.Item("Nome") & " " & drCli.Item("Cognome"), FontStd, Brushes.Black, PrtRect)
                    PrtRect.Y += PrtRect.Height
                End If

                e.Graphics.DrawString("" & drCli.Item("Indirizzo"), FontStd, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height
                Cap = ""
                If drCli.Item("Cap") IsNot DBNull.Value Then
                    Cap = drCli.Item("Cap") & " - "
                End If
                Prov = ""
                If drCli.Item("Provincia") IsNot DBNull.Value Then
                    Prov = " (" & drCli.Item("Provincia") & ")"
                End If
                e.Graphics.DrawString(Cap & "" & drCli.Item("Localita") & Prov, FontBold, Brushes.Black, PrtRect)

                PrtRect.Y += PrtRect.Height
                e.Graphics.DrawString("" & drCli.Item("Nazione"), FontStd, Brushes.Black, PrtRect)

                If IsTelefonoCliente Or IsEmailCliente Then
                    PrtRect.Y += PrtRect.Height

                    If IsTelefonoCliente AndAlso drCli.Item("Telefono") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli.Item("Telefono")) Then e.Graphics.DrawString("(" & drCli.Item("Telefono") & ")", FontStd, Brushes.Black, PrtRect)

                    If IsEmailCliente AndAlso drCli.Item("EmailDitta") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(drCli.Item("EmailDitta")) Then
                        e.Graphics.DrawString("(" & drCli.Item("EmailDitta") & ")", FontStd, Brushes.Black,
                                              New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=PrtRect.Width - 10, height:=PrtRect.Height),
                                              FormatRight)
                    End If
                End If

                ' Same shipping layout as the full PRECOMM branch, but PRETRASP has no name-only
                ' variant.
                If SpedDiffRagSoc Then
                    PrtRect.Y += PrtRect.Height
                    PrtRect.Y += PrtRect.Height

                    e.Graphics.DrawString(CliBoxDesc(0), FontStd, Brushes.Black, PrtRect)

                    PrtRect.Y += PrtRect.Height
                    e.Graphics.DrawString("" & drM.Item("SpedNome"), FontBold, Brushes.Black, PrtRect)

                    PrtRect.Y += PrtRect.Height
                    e.Graphics.DrawString("" & drM.Item("SpedInd"), FontStd, Brushes.Black, PrtRect)

                    PrtRect.Y += PrtRect.Height
                    Cap = ""
                    If drM.Item("SpedCap") IsNot DBNull.Value Then
                        Cap = drM.Item("SpedCap") & " - "
                    End If
                    Prov = ""
                    If drM.Item("SpedProv") IsNot DBNull.Value Then
                        Prov = " (" & drM.Item("SpedProv") & ")"
                    End If
                    e.Graphics.DrawString(Cap & drM.Item("SpedLoc") & Prov, FontBold, Brushes.Black, PrtRect)

                    PrtRect.Y += PrtRect.Height
                    e.Graphics.DrawString("" & drM.Item("SpedNaz"), FontStd, Brushes.Black, PrtRect)

                    PrtRect.Y += PrtRect.Height
                    If SpedTelefonoEmail Then
                        If drM.Item("SpedTel") IsNot DBNull.Value Then
                            e.Graphics.DrawString("(" & drM.Item("SpedTel") & ")", FontStd, Brushes.Black, PrtRect)
                        End If
                        If drM.Item("SpedEmail") IsNot DBNull.Value Then
                            e.Graphics.DrawString("(" & drM.Item("SpedEmail") & ")", FontStd, Brushes.Black,
                                                  New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=PrtRect.Width - 10, height:=PrtRect.Height),
                                                  FormatRight)
                        End If
                    End If
                End If

            Case "PRECASH"

        End Select
        FontUnderline.Dispose()
    End Sub

    Private Sub PrtHeader(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal drM As DataRow)
        Dim LineRect() As Rectangle
        Dim LineRectF() As RectangleF
        Dim LinePos() As Single
        Dim newFont As Font
        Dim drTab As DataRow

        Select Case TipoBollaID

            Case "PREDIST"
                ' LinePos holds relative column weights, not positions. A single weight of 1000
                ' becomes one column as wide as PrtRect.
                ReDim LinePos(0)
                LinePos(0) = 1000
                LinePos = FitToWidth(LinePos, PrtRect.Width)
                LineRect = GetLineRect(e, PrtRect, LinePos)
                LineRectF = GetLineRectF(e, PrtRect, LinePos)
                ' The title font is the standard family, 7 points larger and bold.
                newFont = New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)
                ' Frames are drawn only when PrintGraphics is set. The text below prints either
                ' way.
                If PrintGraphics Then
                    For i As Int16 = 0 To LinePos.Length - 1
                        e.Graphics.DrawRectangle(PenStd, LineRect(i))
                    Next
                End If

                ' The title is looked up by CauPartiID. The column name "Cau" & CliForLingua
                ' selects the text for the customer's language. If no row matches, no title is
                ' printed.
                drTab = DsBolle1.TabCauParti.FindByID(drM.Item("CauPartiID"))
                If drTab IsNot Nothing Then
                    e.Graphics.DrawString(drTab.Item("Cau" & CliForLingua), newFont, Brushes.Black,
                                          New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=LinePos(0), height:=PrtRect.Height))
                End If

            Case "PRECOMM"
                ' Weights 480/320/200 add up to 1000. With a printable width of 700, the scale is
                ' 0.7, giving columns of 336, 224 and 140.
                ReDim LinePos(2)
                LinePos(0) = 480
                LinePos(1) = 320
                LinePos(2) = 200
                LinePos = FitToWidth(LinePos, PrtRect.Width)
                LineRect = GetLineRect(e, PrtRect, LinePos)
                LineRectF = GetLineRectF(e, PrtRect, LinePos)
                newFont = New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)
                If PrintGraphics Then
                    For i As Int16 = 0 To LinePos.Length - 1
                        e.Graphics.DrawRectangle(PenStd, LineRect(i))
                    Next
                End If

                drTab = DsBolle1.TabCauParti.FindByID(drM.Item("CauPartiID"))
                If drTab IsNot Nothing Then
                    ' The title uses the row's top and full height in the first column, not the
                    ' half-font-offset text box from GetLineRectF.
                    e.Graphics.DrawString(drTab.Item("Cau" & CliForLingua), newFont, Brushes.Black,
                                          New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=LinePos(0), height:=PrtRect.Height))
                End If
                ' Data must hold a value CDate accepts. Date and number are centred in columns 1
                ' and 2.
                e.Graphics.DrawString(HeadLine1Desc(1) & CDate(drM.Item("Data")).ToShortDateString, FontBold, Brushes.Black, LineRectF(1), FormatCenter)

                e.Graphics.DrawString(HeadLine1Desc(2) & drM.Item("ID"), FontBold, Brushes.Black, LineRectF(2), FormatCenter)


            Case "PRETRASP"
                ReDim LinePos(2)
                LinePos(0) = 480
                LinePos(1) = 300
                LinePos(2) = 220
                LinePos = FitToWidth(LinePos, PrtRect.Width)
                LineRect = GetLineRect(e, PrtRect, LinePos)
                LineRectF = GetLineRectF(e, PrtRect, LinePos)
                newFont = New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)
                If PrintGraphics Then
                    For i As Int16 = 0 To LinePos.Length - 1
                        ' Columns 1 and 2 are filled before the frame is drawn, and inset by half
                        ' the pen width on each side. This keeps the fill from covering the
                        ' border. With GrLineWidth 2, the fill starts 1 unit in and is 2 units
                        ' narrower and shorter.
                        If i > 0 Then e.Graphics.FillRectangle(Brushes.LightYellow, New Rectangle(LineRect(i).X + GrLineWidth / 2, LineRect(i).Y + GrLineWidth / 2, LineRect(i).Width - GrLineWidth, LineRect(i).Height - GrLineWidth))
                        e.Graphics.DrawRectangle(PenStd, LineRect(i))
                    Next
                End If

                drTab = DsBolle1.TabCauParti.FindByID(drM.Item("CauPartiID"))
                If drTab IsNot Nothing Then
                    e.Graphics.DrawString(drTab.Item("Cau" & CliForLingua), newFont, Brushes.Black,
                                          New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=LinePos(0), height:=PrtRect.Height))
                End If

                ' The regulation reference prints only when PkgCountry is "IT". It uses a font 3.5
                ' points smaller, right-aligned in the first column, with Y = row top + row height
                ' − font height so it sits on the row's bottom edge.
                If PkgCountry = "IT" Then
                    Dim newFont1 As Font = New Font(FontStd.FontFamily, FontStd.Size - 3.5)
                    Dim newFontH As Single = newFont1.GetHeight(e.Graphics)
                    e.Graphics.DrawString("D.P.R. 472 del 14-08-1996", newFont1, Brushes.Black,
                                          New RectangleF(x:=PrtRect.X, y:=PrtRect.Y + PrtRect.Height - newFontH, width:=LinePos(0), height:=PrtRect.Height),
                                          FormatRight)

                End If

                e.Graphics.DrawString(HeadLine1Desc(1) & CDate(drM.Item("Data")).ToShortDateString, FontBold, Brushes.Black, LineRectF(1), FormatCenter)

                ' With Numero 15, the number prints as "15-" plus the four-digit year of Data.
                ' With FattProgUnivoco set, only "15" prints. No number is printed when Numero is
                ' null.
                If drM.Item("Numero") IsNot DBNull.Value Then
                    Dim NumDoc As String = drM.Item("Numero") & "-" & CDate(drM.Item("Data")).Year.ToString
                    If FattProgUnivoco Then
                        NumDoc = drM.Item("Numero")
                    End If
                    e.Graphics.DrawString(HeadLine1Desc(2) & NumDoc, FontBold, Brushes.Black, LineRectF(2), FormatCenter)
                End If

                ' The second header row starts exactly one row height below the first and uses
                ' weights 220/380/400.
                PrtRect.Y += PrtRect.Height


                ReDim LinePos(2)
                LinePos(0) = 220
                LinePos(1) = 380
                LinePos(2) = 400
                LinePos = FitToWidth(LinePos, PrtRect.Width)
                LineRect = GetLineRect(e, PrtRect, LinePos)
                LineRectF = GetLineRectF(e, PrtRect, LinePos)
                If PrintGraphics Then
                    For i As Int16 = 0 To LinePos.Length - 1
                        e.Graphics.DrawRectangle(PenStd, LineRect(i))
                    Next
                End If

                ' CliID is zero-padded to five digits, so 42 prints as "00042". IDs longer than
                ' five digits print unchanged.
                e.Graphics.DrawString(HeadLine2Desc(0) & CInt(drM.Item("CliID")).ToString.PadLeft(5, "0"c), FontStd, Brushes.Black, LineRectF(0), FormatCenter)

                e.Graphics.DrawString(HeadLine2Desc(1) & drCli.Item("Piva"), FontStd, Brushes.Black, LineRectF(1), FormatCenter)

                ' "-" counts as no transport cause, like DBNull. AndAlso makes sure the "-"
                ' comparison never sees a null. The text goes in column 2 but uses label
                ' HeadLine2Desc(3).
                If drM.Item("CausaleTraspID") IsNot DBNull.Value AndAlso drM.Item("CausaleTraspID") <> "-" Then
                    drTab = DsBolle1.TabCauTrasp.FindByID(drM.Item("CausaleTraspID"))
                    If drTab IsNot Nothing Then
                        e.Graphics.DrawString(HeadLine2Desc(3) & drTab.Item("Desc" & CliForLingua), FontStd, Brushes.Black, LineRectF(2), FormatCenter)
                    End If
                End If

            Case "PRECASH"
                ReDim LinePos(0)
                LinePos(0) = 1000
                LinePos = FitToWidth(LinePos, PrtRect.Width)
                LineRect = GetLineRect(e, PrtRect, LinePos)
                LineRectF = GetLineRectF(e, PrtRect, LinePos)
                newFont = New Font(FontStd.FontFamily, FontStd.Size + 7, FontStyle.Bold)
                If PrintGraphics Then
                    For i As Int16 = 0 To LinePos.Length - 1
                        e.Graphics.DrawRectangle(PenStd, LineRect(i))
                    Next
                End If

                drTab = DsBolle1.TabCauParti.FindByID(drM.Item("CauPartiID"))
                If drTab IsNot Nothing Then
                    e.Graphics.DrawString(drTab.Item("Cau" & CliForLingua), newFont, Brushes.Black,
                                          New RectangleF(x:=PrtRect.X, y:=PrtRect.Y, width:=LinePos(0), height:=PrtRect.Height))
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Builds integer frames chained left to right from PrtRect.X. Each column starts where the
    ''' previous one ends. Widths 336/224/140 from X 50 give X values 50, 386 and 610. Each Single
    ''' width is rounded to Integer, so the total can differ slightly from PrtRect.Width.
    ''' </summary>
    Private Function GetLineRect(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As Rectangle()
        Dim LineRect(LinePos.Length - 1) As Rectangle
        For i As Int16 = 0 To LinePos.Length - 1
            LineRect(i) = New Rectangle(PrtRect.X, PrtRect.Y, PrtRect.Width, PrtRect.Height)
            LineRect(i).Width = LinePos(i)
            If i > 0 Then
                LineRect(i).X = LineRect(i - 1).X + LineRect(i - 1).Width
            End If
        Next

        Return LineRect
    End Function

    ''' <summary>
    ''' Builds the float text boxes with the same left-to-right chaining as GetLineRect, but without
    ''' integer rounding. With NewRectHeight 0, each box starts half a FontStd height below the row
    ''' top and is one font height tall. Any other value keeps the row's Y and uses that height.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single, ByVal NewRectHeight As Single) As RectangleF()
        Dim LineRectF(LinePos.Length - 1) As RectangleF
        For i As Int16 = 0 To LinePos.Length - 1
            LineRectF(i) = PrtRect
            If NewRectHeight = 0 Then
                LineRectF(i).Y += FontStd.GetHeight(e.Graphics) / 2
                LineRectF(i).Height = FontStd.GetHeight(e.Graphics)
            Else
                LineRectF(i).Height = NewRectHeight
            End If

            LineRectF(i).Width = LinePos(i)
            If i > 0 Then
                LineRectF(i).X = LineRectF(i - 1).X + LineRectF(i - 1).Width
            End If
        Next

        Return LineRectF
    End Function

    ''' <summary>
    ''' Passing 0 selects the default half-font offset in the full overload.
    ''' </summary>
    Private Function GetLineRectF(ByVal e As PrintPageEventArgs, ByVal PrtRect As RectangleF, ByVal LinePos() As Single) As RectangleF()
        Return GetLineRectF(e, PrtRect, LinePos, 0)
    End Function

    ''' <summary>
    ''' Scales the weights so they add up to RectWidth. The caller's array is changed in place, and
    ''' that same array is returned. Weights 220/380/400 with width 500 become 110/190/200. An empty
    ''' or all-zero array gives a zero total, and converting the resulting non-finite ratio to
    ''' Decimal throws.
    ''' </summary>
    Private Function FitToWidth(ByVal LinePos() As Single, ByVal RectWidth As Single) As Single()
        Dim tot As Single = 0
        For i As Int16 = 0 To LinePos.Length - 1
            tot += LinePos(i)
        Next
        Dim Perc As Decimal = RectWidth / tot
        For i As Int16 = 0 To LinePos.Length - 1
            'Inserisce posizione della linea
            LinePos(i) *= Convert.ToSingle(Perc)

        Next
        Return LinePos
    End Function

End Class
