' Builds the texts, column layout and VAT data used to print an order, and handles mouse events on
' the detail grid. Termini fills the shared label arrays for the customer's language, picks column
' names and widths, and can move the quantity column to the front; it calls
' GetCustTestoDocDefOrdine for model-based standard texts. GetCodiceIva derives a VAT code from
' the customer's VAT-number prefix and address and reads its row from TabIva. SortMisure turns a
' size-to-quantity table into one printable string in column order. BeginPrint resets the row,
' page and error counters before each print run, and EndPrint shows any collected print errors
' once.
Imports Dorribex.Mail3
Imports CommonFunctions
Imports ClientiFornitori
Imports System.Drawing.Drawing2D
Imports Dorribex.Mail3.MailMessageEx

Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Output follows the order of the Mis1..Mis20 columns, not the hashtable's order. Example:
    ''' Mis1="S", Mis2="M" and HashMisure {M:3, S:2} gives "2*S  3*M". NewDescMis is appended to, so
    ''' a non-empty value on entry gets a two-space separator before the first item.
    ''' </summary>
    Private Sub SortMisure(ByVal drTMis As DataRow, ByVal HashMisure As Hashtable, ByRef NewDescMis As String)

        Dim IdxTabMis As Short
        Dim HashItem As DictionaryEntry
        Dim NotFound As String

        ' Null columns are skipped, and Exit For stops at the first matching key, so each column
        ' adds at most one item.
        For IdxTabMis = 1 To 20
            If drTMis("Mis" & IdxTabMis) Is DBNull.Value Then
                Continue For
            End If
            For Each HashItem In HashMisure
                If HashItem.Key = CStr(drTMis("Mis" & IdxTabMis)) Then
                    If NewDescMis = "" Then
                        NewDescMis = NewDescMis & CStr(HashItem.Value) & "*" & CStr(HashItem.Key)
                    Else
                        NewDescMis = NewDescMis & "  " & CStr(HashItem.Value) & "*" & CStr(HashItem.Key)
                    End If
                    Exit For
                End If
            Next
        Next IdxTabMis

        ' The second pass runs the other way round: it finds hashtable sizes that no Mis column
        ' holds, so their quantities are left out of the string.
        NotFound = ""
        For Each HashItem In HashMisure
            For IdxTabMis = 1 To 20
                If drTMis("Mis" & IdxTabMis) IsNot DBNull.Value AndAlso CStr(drTMis("Mis" & IdxTabMis)) = HashItem.Key Then
                    Exit For
                End If
            Next IdxTabMis
            ' When the inner loop ends without Exit For, the counter is left at 21, and that is
            ' how "not found" is detected.
            If IdxTabMis > 20 Then
                NotFound = NotFound + vbCrLf + HashItem.Key
            End If
        Next
        ' Non-empty means at least one size was missing; one message lists them all, one per line,
        ' for the table row named by its ID.
        If NotFound > "" Then
            NotFound = "folgende Masse in den Bestellzeilen sind im Masstypen Tabelleneintrag '" & CStr(drTMis("ID")) & "' nicht vorhanden:" & NotFound & vbCrLf & "Menge pro Mass wird nicht gedruckt!"
            MessageBox.Show(NotFound, "Check MassTypen Tabelle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub

    ''' <summary>
    ''' ItemArray copies values by position, so drD's columns must line up with TblCompressa's in
    ''' count and type.
    ''' </summary>
    Private Sub AddRowNoCompress(ByVal drD As DataRow)
        Dim R2 As DataRow = TblCompressa.NewRow
        R2.ItemArray = drD.ItemArray
        TblCompressa.Rows.Add(R2)
    End Sub

    ''' <summary>
    ''' HorMoveDown records whether HorMove was set when the button went down. MouseUp clears it and
    ''' restores the cursor.
    ''' </summary>
    Private Sub DataGridOrdiniDetail_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniDetail.MouseDown
        If HorMove Then
            HorMoveDown = True
        Else
            HorMoveDown = False
        End If
    End Sub

    Private Sub DataGridOrdiniDetail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniDetail.MouseUp
        If HorMoveDown Then
            HorMoveDown = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Only the cursor is reset here. HorMoveDown stays as it is until the next MouseUp or
    ''' MouseDown.
    ''' </summary>
    Private Sub DataGridOrdiniDetail_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOrdiniDetail.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the form's shared label, column and width arrays, so it must run before these are used
    ''' for printing. Returns "ORDCONF" when the confirmation option is checked and "ORDCLI"
    ''' otherwise.
    ''' </summary>
    Private Function Termini(ByVal drCli As DataRow) As String
        Dim PrvCliConf As String
        Dim FieldIdx() As Integer
        Dim FieldName() As String
        Dim FieldWidth() As Single

        ' Any language code other than "Ita" or "Deu", including "Esp" and "Fra", gets the English
        ' texts.
        Select Case CliForLingua
            Case "Ita"
                CliBoxDesc(0) = "Destinazione:"
                Pagina = "pagina "
                ProdFieldDesc(0) = "Articolo"
                ProdFieldDesc(1) = "Descrizione"
                ProdFieldDesc(2) = "Misura"
                If CurrLayout = "sportswear" Then ProdFieldDesc(2) = "Quantità per misura"
                ProdFieldDesc(3) = "Esecuzione"
                ProdFieldDesc(4) = "Pezzi"
                ' In quantity mode, columns 5 and 6 show shipped and ready quantities instead of
                ' price and discount. The name and width blocks below follow the same switch.
                If ShowQuantita Then
                    ProdFieldDesc(5) = "evaso"
                    ProdFieldDesc(6) = "pronto"
                Else
                    ProdFieldDesc(5) = "Prezzo"
                    ProdFieldDesc(6) = "Sco."
                End If
                ProdFieldDesc(7) = "Importo"
                ProdFieldDesc(8) = "Note"

                HeadLine1Desc(0) = ""
                HeadLine1Desc(1) = "Data: "
                HeadLine1Desc(2) = "n.: "
                HeadLine1Desc(3) = "Ordine"
                HeadLine1Desc(4) = "Ordine residuo"
                HeadLine2Desc(0) = "Cliente N°  "
                HeadLine2Desc(1) = "PIVA  "
                HeadLine2Desc(2) = "pagamento: "
                HeadLine2Desc(3) = "C.fiscale: "
                HeadLine3Desc(0) = "data consegna: "
                HeadLine3Desc(1) = "note consegna: "
                HeadLine3Desc(2) = "agente: "
                HeadLine4Desc(0) = "Vettore: "
                HeadLine4Desc(1) = "Porto: "
                FootDesc(0) = "Totale"
                FootDesc(1) = "di cui IVA"
                FootDesc(2) = "Totale documento"
                MailSubject = "di seguito il Suo ordine del "
                MailHeaderDesc = "Codice,Descrizione,Quantità,Przzo,Importo"

            Case "Deu"
                CliBoxDesc(0) = "Bestimmungsort:"
                Pagina = "Seite "
                ProdFieldDesc(0) = "Artikel"
                ProdFieldDesc(1) = "Beschreibung"
                ProdFieldDesc(2) = "Mass"
                If CurrLayout = "sportswear" Then ProdFieldDesc(2) = "Menge pro Größe"
                ProdFieldDesc(3) = "Ausführung"
                ProdFieldDesc(4) = "Stück"
                If ShowQuantita Then
                    ProdFieldDesc(5) = "geliefert"
                    ProdFieldDesc(6) = "bereit"
                Else
                    ProdFieldDesc(5) = "Preis"
                    ProdFieldDesc(6) = "Sko."
                End If
                ProdFieldDesc(7) = "Betrag"
                ProdFieldDesc(8) = "Noten"

                HeadLine1Desc(0) = ""
                HeadLine1Desc(1) = "Datum: "
                HeadLine1Desc(2) = "Nr.: "
                HeadLine1Desc(3) = "Bestellung"
                HeadLine1Desc(4) = "Restbestellung"
                HeadLine2Desc(0) = "Kunde Nr.  "
                HeadLine2Desc(1) = "MwSt-Nr.  "
                HeadLine2Desc(2) = "Zahlung: "
                HeadLine2Desc(3) = "St.Kodex: "
                HeadLine3Desc(0) = "Lieferdatum: "
                HeadLine3Desc(1) = "Liefernoten: "
                HeadLine3Desc(2) = "Vertreter: "
                HeadLine4Desc(0) = "Frächter: "
                HeadLine4Desc(1) = "Porto: "
                FootDesc(0) = "Summe"
                FootDesc(1) = "davon MwSt."
                FootDesc(2) = "Gesamtbetrag"
                MailSubject = "Anbei Ihre Bestellung vom "
                MailHeaderDesc = "Kodex,Beschreibung,Menge,Preis,Betrag"

            Case Else 'Default
                CliBoxDesc(0) = "Destination:"
                Pagina = "Page "
                ProdFieldDesc(0) = "Article"
                ProdFieldDesc(1) = "Description"
                ProdFieldDesc(2) = "Size"
                If CurrLayout = "sportswear" Then ProdFieldDesc(2) = "Quantity pro size"
                ProdFieldDesc(3) = "Color"
                ProdFieldDesc(4) = "pieces"
                If ShowQuantita Then
                    ProdFieldDesc(5) = "shipped"
                    ProdFieldDesc(6) = "ready"
                Else
                    ProdFieldDesc(5) = "Price"
                    ProdFieldDesc(6) = "Disc."
                End If
                ProdFieldDesc(7) = "Amount"
                ProdFieldDesc(8) = "Notes"

                HeadLine1Desc(0) = ""
                HeadLine1Desc(1) = "Date: "
                HeadLine1Desc(2) = "n.: "
                HeadLine1Desc(3) = "Order"
                HeadLine1Desc(4) = "RestOrder"
                HeadLine2Desc(0) = "Customer N°  "
                HeadLine2Desc(1) = "VAT-N°  "
                HeadLine2Desc(2) = "Payment: "
                HeadLine2Desc(3) = "C.fiscale: "
                HeadLine3Desc(0) = "shipping date: "
                HeadLine3Desc(1) = "shipping remarks: "
                HeadLine3Desc(2) = "agent: "
                HeadLine4Desc(0) = "Carrier: "
                HeadLine4Desc(1) = "Porto: "
                FootDesc(0) = "Total"
                FootDesc(1) = "VAT therefrom"
                FootDesc(2) = "Document amount"
                MailSubject = "attached your oder "
                MailHeaderDesc = "Code,Description,Quantity,Price,Amount"
        End Select

        ' If both flags are set, the quantity list below wins. If neither is set, ProdFieldName
        ' keeps whatever value it had before.
        If ShowPrezzi Then
            ProdFieldName = New String() {"ModID", "DescMod", "DescMis", "DescCol", "Quantita",
                                          "Prezzo", "Sconto", "Importo", "Note"}
        End If

        If ShowQuantita Then
            ProdFieldName = New String() {"ModID", "DescMod", "DescMis", "DescCol", "Quantita",
                "QEvaso", "QPreparato", "Importo", "Note"}
        End If

        ' Clone gives a fresh array, so the width edits below don't change the layout templates.
        ' Other layouts keep the current ProdFieldWidth.
        If CurrLayout = "universal" Then
            ProdFieldWidth = CType(ProdFieldWidthUniv.Clone, Single())
        ElseIf CurrLayout = "woodcarvings" Then
            ProdFieldWidth = CType(ProdFieldWidthWood.Clone, Single())
        End If
        ' Per the message, this catches index errors when the configured width array has fewer
        ' than 9 entries.
        Try
            ' A width of 0 hides a column. Quantity mode hides the amount column and widens the
            ' notes column to 140.
            If ShowQuantita Then
                ProdFieldWidth(5) = 65
                ProdFieldWidth(6) = 65
                ProdFieldWidth(7) = 0
                ProdFieldWidth(8) = 140
            Else
                ' Only ScontoActive 2 or 4 keep the discount column. Mode 4 also hides it for
                ' customers whose Sconto is null or 0, and any other mode always hides it.
                If ScontoActive = 2 Or ScontoActive = 4 Then
                    If ProdFieldWidth(6) = 0 Then
                        MessageBox.Show("Die Skontospalte wurde aktiviert, doch im Drucklayout ist sie nicht vorhanden!" & vbCrLf &
                                        "Ändere die Einstellungen!", "Drucklayout Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    If ScontoActive = 4 Then
                        If drCli("Sconto") Is DBNull.Value OrElse Not drCli("Sconto") <> 0 Then
                            ProdFieldWidth(6) = 0
                        End If
                    End If
                Else
                    ProdFieldWidth(6) = 0
                End If
            End If
        Catch ex As Exception
            MsgBox("Error in Config item 'FattProductFieldWidth': expected 9 numbers")
        End Try

        ' Moves column 4 (pieces) to the front and shifts columns 0..3 right by one. This is done
        ' on the label, name and width arrays together so they stay aligned. Example: Article,
        ' Description, Size, Color, pieces becomes pieces, Article, Description, Size, Color.
        If CheckQtaInTesta.Checked Then
            Dim InsQtaFromIdx As Integer = 4

            Dim HoldName = ProdFieldDesc(InsQtaFromIdx)
            For i = InsQtaFromIdx - 1 To 0 Step -1
                ProdFieldDesc(i + 1) = ProdFieldDesc(i)
            Next
            ProdFieldDesc(0) = HoldName
            HoldName = ProdFieldName(InsQtaFromIdx)
            For i = InsQtaFromIdx - 1 To 0 Step -1
                ProdFieldName(i + 1) = ProdFieldName(i)
            Next
            ProdFieldName(0) = HoldName
            Dim HoldWidth = ProdFieldWidth(InsQtaFromIdx)
            For i = InsQtaFromIdx - 1 To 0 Step -1
                ProdFieldWidth(i + 1) = ProdFieldWidth(i)
            Next
            ProdFieldWidth(0) = HoldWidth
        End If

        ' The fit-check columns are DescMod, DescCol and Note. After the shift above, the first
        ' two sit one place further right, while Note at index 8 does not move. The widths start
        ' at zero.
        FieldIdx = New Integer() {1, 3, 8}
        FieldName = New String() {"DescMod", "DescCol", "Note"}
        FieldWidth = New Single(2) {}

        If CheckQtaInTesta.Checked Then
            FieldIdx(0) = 2
            FieldIdx(1) = 4
        End If

        ' These fields share the local arrays themselves, not copies.
        ChkFitFieldIdx = FieldIdx
        ChkFitFieldName = FieldName
        ChkFitFieldWidth = FieldWidth

        ' A text holding "[PRIVAT]" is split on "[" into exactly two parts. Customers whose Piva
        ' contains PRIVAT get the second part without its first 7 characters ("PRIVAT]"); the
        ' others get the first part. Example: "Std[PRIVAT]Priv" gives {"Std", "PRIVAT]Priv"}, so
        ' private customers get "Priv". Any other number of parts leaves the text unchanged.
        CondizioTxt = Cfg.ReadCfg("FattCondizioTxt" & CliForLingua)
        GetCustTestoDocDefOrdine()
        Dim Api As Char() = {"["c}
        If CondizioTxt.IndexOf("[PRIVAT]") > -1 Then
            Dim ad As String() = CondizioTxt.Split(Api, StringSplitOptions.RemoveEmptyEntries)
            If ad.Length = 2 Then
                If CStr(drCli("Piva")).IndexOf("PRIVAT") > -1 Then
                    CondizioTxt = ad(1).Substring(7)
                Else
                    CondizioTxt = ad(0)
                End If
            End If
        End If

        PrvCliConf = "ORDCLI"
        ' For the three order kinds, the heading comes from TabCauParti in the customer's
        ' language. If that ID has no row, the heading stays empty. Any other kind uses the
        ' residual-order label.
        If RadioOrdineCliente.Checked Or RadioOrdineConferma.Checked Or RadioOrdineLavoro.Checked Then
            If RadioOrdineConferma.Checked Then
                PrvCliConf = "ORDCONF"
            End If
            Dim drTCau As DataRow = DsOrdini1.TabCauParti.FindByID(PrvCliConf)
            If Not drTCau Is Nothing Then
                HeadLine1Desc(0) = drTCau("Cau" & CliForLingua)
            End If
        Else
            HeadLine1Desc(0) = HeadLine1Desc(4)
        End If

        Return PrvCliConf
    End Function

    ''' <summary>
    ''' Each of the two config entries (confirmation and residual order) is a semicolon-separated
    ''' list of model IDs. Each model's description is looked up, and the results are joined with
    ''' line breaks into slot 0 or 1. Example: "A1;;B2" gives lookups for A1 and B2 only. IDs with
    ''' no row in Modelli add nothing.
    ''' </summary>
    Private Sub GetCustTestoDocDefOrdine()
        Dim TextTrans() As String = {Cfg.ReadCfg("CustTestoDocDefOrdineConf"), Cfg.ReadCfg("CustTestoDocDefOrdineRim")}

        CustTestoDocDefOrdine(0) = ""
        CustTestoDocDefOrdine(1) = ""

        Dim TxtIdx As Integer
        Dim IdxRow As Integer
        Dim SqlCmdStr As String = ""
        Dim ModListText As String
        Dim SqlCmd As SqlClient.SqlCommand
        Dim drMod As SqlClient.SqlDataReader
        SqlConn.Open()
        Try
            For TxtIdx = 0 To TextTrans.Length - 1
                ModListText = TextTrans(TxtIdx)
                Dim ModList() As String = ModListText.Split(";"c)
                For IdxRow = 0 To ModList.Length - 1
                    If ModList(IdxRow) = "" Then Continue For
                    ' Only the model ID is passed as a parameter. The column name is built from
                    ' CliForLingua, so a Desc column must exist for that language.
                    SqlCmdStr = "SELECT Desc" & CliForLingua & " FROM Modelli WHERE ID = @ID"
                    SqlCmd = New SqlClient.SqlCommand(SqlCmdStr, SqlConn)
                    SqlCmd.Parameters.AddWithValue("@ID", ModList(IdxRow))
                    drMod = SqlCmd.ExecuteReader(CommandBehavior.SingleRow)
                    ' HasRows tells whether the query returned a row, whatever Read returned.
                    drMod.Read()
                    If drMod.HasRows Then
                        If CustTestoDocDefOrdine(TxtIdx) <> "" Then CustTestoDocDefOrdine(TxtIdx) &= vbCrLf
                        CustTestoDocDefOrdine(TxtIdx) &= CStr(drMod("Desc" & CliForLingua))
                    End If
                    drMod.Close()
                Next
            Next TxtIdx
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SqlConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns {ID, description, rate} from TabIva for the customer's VAT code, or three empty
    ''' strings when no code applies (no VAT number of at least two characters, whose first two are
    ''' read as the country code) or TabIva has no such ID.
    ''' </summary>
    Private Function GetCodiceIva(ByVal drCli As DataRow) As String()
        Dim SqlCmdStr As String
        Dim SqlCmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
        Dim drNaz As SqlClient.SqlDataReader

        Dim NewIvaCol() As String = {"", "", ""}
        Dim IvaCodeDaUsare As String

        Dim PackageCountry As String = Cfg.ReadCfg("PackageCountry")
        Dim DefIvaID As String = Cfg.ReadCfg("DefIvaID")
        Dim DefNoIvaID As String = Cfg.ReadCfg("DefNoIvaID")
        Dim EuIvaID As String = Cfg.ReadCfg("EuIvaID")
        Dim NoEuIvaID As String = Cfg.ReadCfg("NoEuIvaID")

        Dim NazIvaUsare As String
        ' Concatenating with "" turns a null Piva into an empty string, so null, empty and
        ' one-character values return the empty result.
        If ("" & drCli("Piva")).Length < 2 Then Return NewIvaCol
        NazIvaUsare = CStr(drCli("Piva")).Substring(0, 2)

        IvaCodeDaUsare = ""
        Dim NazEu As String = "*"

        ' The first two Piva characters are matched against TabNazioni. When nothing matches,
        ' NazEu stays "*" and the customer is treated as outside the EU.
        SqlCmdStr = "SELECT NazioneID, NazEUFormat, DescInternaz FROM TabNazioni " &
            "WHERE NazEUFormat = @NazEU"
        SqlCmd.Connection = SqlConn
        SqlCmd.CommandText = SqlCmdStr
        SqlCmd.Parameters.AddWithValue("@NazEU", NazIvaUsare)
        SqlConn.Open()

        drNaz = SqlCmd.ExecuteReader()
        drNaz.Read()
        If drNaz.HasRows Then
            NazEu = drNaz("NazEUFormat")
        End If

        drNaz.Close()
        SqlConn.Close()
        SqlConn.Close()

        If NazEu <> "*" Then 'nazione destinazione e' in EU
            If NazEu = PackageCountry Then 'destinazione e nazione packaging
                IvaCodeDaUsare = DefIvaID

                ' When DichIntento contains "split pay", three space-separated words whose third
                ' is "IS" plus one character select that third word; otherwise IS1 is used. Any
                ' other non-empty DichIntento gives N82. Example: "Split Pay IS2" gives IS2. A
                ' LIVIGNO locality is checked last and overrides all of these.
                If PackageCountry = "IT" Then
                    If drCli("DichIntento") IsNot DBNull.Value Then
                        Dim DichIntento As String = drCli("DichIntento")
                        If DichIntento.ToLower.IndexOf("split pay") > -1 Then
                            Dim Temp = DichIntento.Split(" "c)
                            If Temp.Length = 3 AndAlso Temp(2).StartsWith("IS") AndAlso Temp(2).Length = 3 Then
                                IvaCodeDaUsare = Temp(2)
                            Else
                                IvaCodeDaUsare = "IS1"
                            End If
                        ElseIf DichIntento > "" Then
                            IvaCodeDaUsare = "N82"
                        End If
                    End If
                    If drCli("Localita") IsNot DBNull.Value AndAlso CStr(drCli("Localita")).ToUpper.IndexOf("LIVIGNO") > -1 Then
                        IvaCodeDaUsare = "N81"
                    End If
                End If

            Else 'destinazione e' EU ma non Italia
                IvaCodeDaUsare = EuIvaID
                ' SM and VA replace the general EU code with their own codes.
                If NazEu = "SM" Then
                    IvaCodeDaUsare = "N72"
                ElseIf NazEu = "VA" Then
                    IvaCodeDaUsare = "N71"
                End If
            End If

        Else 'nazione destinazione fuori UE
            ' The PRIVAT prefix is checked case-insensitively. Such customers get the domestic
            ' default code even outside the EU.
            Dim Piva As String = drCli("Piva")
            If Piva.Length >= 6 AndAlso Piva.Substring(0, 6).ToUpper = "PRIVAT" Then
                IvaCodeDaUsare = DefIvaID
            Else
                IvaCodeDaUsare = NoEuIvaID
            End If
        End If

        ' An empty config value for the chosen case returns the empty result without querying
        ' TabIva.
        If IvaCodeDaUsare = "" Then Return NewIvaCol

        Dim NewSqlConn As New SqlClient.SqlConnection
        Dim NewSource As String

        ' TabIva is read over a separate connection when the "Elriren" entry has a source; an
        ' empty entry reuses this form's connection string.
        NewSource = Cfg.CurrentConnections("Elriren")(1)
        If NewSource = "" Then
            NewSqlConn.ConnectionString = SqlConn.ConnectionString
        Else
            NewSqlConn.ConnectionString = NewSource
        End If

        ' Esp and Fra read the English description column of TabIva.
        Dim Suff As String = CliForLingua
        If Suff = "Esp" Or Suff = "Fra" Then Suff = "Eng"
        SqlCmdStr = "SELECT * FROM TabIva WHERE ID = @ID"
        SqlCmd.Connection = NewSqlConn
        SqlCmd.CommandText = SqlCmdStr
        ' The command object is reused, so the @NazEU parameter from the first query must be
        ' removed before @ID is added.
        SqlCmd.Parameters.Clear()
        SqlCmd.Parameters.AddWithValue("@ID", IvaCodeDaUsare)
        NewSqlConn.Open()
        Try
            drNaz = SqlCmd.ExecuteReader()
            drNaz.Read()
            If drNaz.HasRows Then
                NewIvaCol(0) = drNaz("ID")
                NewIvaCol(1) = drNaz("Iva" & Suff)
                NewIvaCol(2) = drNaz("Aliquota")
            End If

            drNaz.Close()
        Finally
            NewSqlConn.Close()
        End Try
        Return NewIvaCol
    End Function

    ''' <summary>
    ''' Runs at the start of every print run, including preview and print of the same document.
    ''' Resetting the counters makes each run start from the first header, row and page. Error
    ''' collection is also restarted, with a limit of 30 messages.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint

        CurrHeaderPage = 0
        CurrRowMain = 0
        CurrRowDetail = 0
        CurrPage = 0

        PrintErrMsg = ""
        NbrPrintErrMsg = 0
        MaxPrintErrMsg = 30

        isPrtLogoNoBildMessage = True
        isPrtWatersignNoBildMessage = True

    End Sub

    ''' <summary>
    ''' Messages gathered during the pages are shown together in one box after the run, and only if
    ''' there are any.
    ''' </summary>
    Private Sub PrintDoc_EndPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDoc.EndPrint
        If PrintErrMsg <> "" Then
            MessageBox.Show(PrintErrMsg, "Druckinformationen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

End Class
