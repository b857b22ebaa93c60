' Lists the lines of the web orders checked in ChkListSingoliOrdini in ListViewOrdWeb, and turns a
' web client into a regular client that those order lines are moved to. LoadListViewOrdWeb walks
' the matching SelOrdiniWeb rows. For the first line of each order it calls GetPoolCli and
' GetCliCliWebFields to resolve CliForListino, the header label and the price format, and for each
' line it calls LoadIco so the image lists stay index-aligned with the items.
' NuovoClienteDaClienteWeb opens the client dialog pre-filled from the ClientiWeb row and then
' calls ChangeCliInOrdiniWeb. That method re-points each listed order line through the ID in
' SubItems(8), optionally merges client fields and saves through the data adapters.
' ChkChangedShopCli separately applies client edits read from an XML file after the user confirms.
' Form-level state links these calls: SelClienteOrd, CliForListino, CurrPoolCli and the single
' SqlConn, so the list must be loaded before a transfer.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.IO
Imports Config
Imports GetPrezzi

Partial Public Class OrdiniWebForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the Clienti field values passed to the client dialog as its import data;
    ''' NuovoClienteDaClienteWeb rebuilds it on each call.
    ''' </summary>
    Dim HashCliForImport As Hashtable
    ''' <summary>
    ''' While True, SetTransferButEnableState keeps both transfer buttons disabled whatever is
    ''' checked.
    ''' </summary>
    Dim IsOrdiniChiusi As Boolean

    ''' <summary>
    ''' Image lists behind ListViewOrdWeb; LoadIco adds exactly one image to each per list item, so
    ''' image index n belongs to item n.
    ''' </summary>
    Friend WithEvents ImageSmall As System.Windows.Forms.ImageList
    Friend WithEvents ImageLarge As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Shows the client or distributor description of the last order whose price list was resolved.
    ''' </summary>
    Friend WithEvents labOrdineWeb As System.Windows.Forms.Label

    ''' <summary>
    ''' Rebuilds ListViewOrdWeb from the in-memory SelOrdiniWeb rows of the checked orders that
    ''' belong to SelClienteOrd. SelClienteTyp is the column-name prefix that picks the client ID
    ''' column and, with "CliWeb", the ClientiWeb table. The price list and number format are
    ''' resolved on the first matching row of each checked order and reused for its other lines.
    ''' </summary>
    Private Sub LoadListViewOrdWeb(ByVal SelClienteTyp As String)
        ' load for now only order lines of one client:
        ListViewOrdWeb.Items.Clear()
        ' Cleared together with the items so that lstIndex, counting from 0, stays equal to the
        ' image index LoadIco adds.
        ImageSmall.Images.Clear()
        ImageLarge.Images.Clear()

        ' Fallback number format for prices; replaced by FormatPrezzi's result once an order's
        ' price list is resolved.
        Dim estero As String = "0.00"
        Dim lstIndex As Integer = 0
        Dim currPrezzoMsg As String = ""

        For Each LstItem As Object In ChkListSingoliOrdini.CheckedItems
            ' Entries without an underscore are skipped. The text before the first underscore is
            ' parsed as the order date and the characters from index 4 of the second part as its
            ' number, e.g. a second part "abcd12" yields 12; text after a further underscore is
            ' ignored.
            If CStr(LstItem).IndexOf("_") > -1 Then
                Dim temp() As String = CStr(LstItem).Split(CChar("_"))
                Dim Data As DateTime = DateTime.Parse(temp(0))
                Dim Numero As Integer = CInt(temp(1).Substring(4))

                currPrezzoMsg = ""
                ' A fresh price helper per order, so a message set for a previous order is not
                ' shown again.
                Dim MessagePrezzo As New GetPrezzi.GetPrezzi
                Dim CheckPrezzo As Boolean = True

                For Each dr As DataRow In DsOrdini1.SelOrdiniWeb.Rows
                    ' Rows with no ID in the chosen client column cannot belong to the selected
                    ' client and are skipped before the comparison.
                    If dr(SelClienteTyp & "ID") IsNot DBNull.Value Then
                        ' A line belongs to the checked order only if client ID, parsed date and
                        ' number all match.
                        If CBool(dr(SelClienteTyp & "ID") = SelClienteOrd AndAlso
                               DateTime.Parse(CStr(dr("Data"))) = Data _
                               And CInt(dr("Numero")) = Numero) Then

                            ' True only for the first matching line of the order, so client
                            ' lookups, the label and the price-list check run once per order.
                            If CheckPrezzo Then
                                Dim NewCliInfo As String = ""

                                ' Sets CurrPoolCli only when the distributor user owns this line;
                                ' otherwise it is Nothing and the plain client branch below runs.
                                GetPoolCli(dr)

                                If Not CurrPoolCli Is Nothing Then
                                    ' The distributor's own Clienti record supplies the label text
                                    ' "ID name - place"; a Nothing result (no row or database
                                    ' error) leaves the label empty.
                                    Dim DistributorData As Hashtable = GetCliCliWebFields(CurrPoolCli.DistributorID, False)
                                    If Not DistributorData Is Nothing Then
                                        Dim LocalitaStr As String = ""
                                        If DistributorData("Localita") IsNot DBNull.Value Then
                                            LocalitaStr = " - " & CStr(DistributorData("Localita"))
                                        End If
                                        NewCliInfo = CStr(DistributorData("ID")) & " " &
                                            CStr(DistributorData("RagioneSoc")) & LocalitaStr
                                    End If

                                    ' A pool member that is already a regular client takes its
                                    ' description and price list from Clienti. One still in
                                    ' ClientiWeb is shown as "neu:" and uses the order line's
                                    ' TabID as its price list. When GetPoolCli set both IDs to -1,
                                    ' neither lookup runs.
                                    If CurrPoolCli.PoolCliID > 0 Then
                                        DistributorData = GetCliCliWebFields(CurrPoolCli.PoolCliID, False)
                                        If Not DistributorData Is Nothing Then
                                            CurrPoolCli.PoolDescrizione = CStr(DistributorData("ID")) & " " &
                                            CStr(DistributorData("RagioneSoc"))
                                            If DistributorData("Listino") IsNot DBNull.Value Then
                                                CurrPoolCli.PoolListino = CStr(DistributorData("Listino"))
                                            End If
                                        End If
                                    ElseIf CurrPoolCli.PoolWebCliID > 0 Then
                                        DistributorData = GetCliCliWebFields(CurrPoolCli.PoolWebCliID, True)
                                        If Not DistributorData Is Nothing Then
                                            CurrPoolCli.PoolDescrizione = "neu: " & CStr(DistributorData("RagioneSoc"))
                                            CurrPoolCli.PoolListino = CStr(dr("TabID"))
                                        End If
                                    End If

                                    ' The pool's price list becomes CliForListino, which the list
                                    ' columns, later calls and NuovoClienteDaClienteWeb read.
                                    CliForListino = CurrPoolCli.PoolListino
                                    currPrezzoMsg = CurrPoolCli.PoolDescrizione
                                Else
                                    Dim rowSel As DataRow
                                    Dim Tblname As String

                                    ' Web clients always take the order's TabID. Regular clients
                                    ' keep a form-level CliForListino left by an earlier order or
                                    ' call; when it differs from this order's TabID the user is
                                    ' warned and the order's list wins, e.g. "A" stored and "B" on
                                    ' the order gives a warning and "B".
                                    If SelClienteTyp = "CliWeb" Then
                                        CliForListino = CStr(dr("TabID"))
                                        Tblname = "ClientiWeb"
                                    Else
                                        Tblname = "Clienti"
                                        If CliForListino <> "" Then
                                            If CliForListino <> CStr(dr("TabID")) Then
                                                MsgBox("Preisliste Betellung '" & CStr(dr("TabID")) & "' verschieden von Preisliste Kunde '" & CliForListino & "'")
                                                CliForListino = CStr(dr("TabID"))
                                            End If
                                        Else
                                            CliForListino = CStr(dr("TabID"))
                                        End If
                                    End If

                                    ' Rows.Find needs a primary key on the table and returns
                                    ' Nothing when SelClienteOrd is absent, which leaves the label
                                    ' empty.
                                    rowSel = DsOrdini1.Tables(Tblname).Rows.Find(SelClienteOrd)
                                    If rowSel IsNot Nothing Then
                                        Dim ForeName As String = ""
                                        If (rowSel("Nome") IsNot DBNull.Value) AndAlso (rowSel("Cognome") IsNot DBNull.Value) Then
                                            ForeName = CStr(rowSel("Nome")) & " " & CStr(rowSel("Cognome")) & " "
                                        End If
                                        ' When either name part is missing, the text starts with "
                                        ' - ".
                                        NewCliInfo = ForeName & " - " & CStr(rowSel("RagioneSoc")) & "-" & rowSel("Localita")
                                    End If
                                End If

                                labOrdineWeb.Text = NewCliInfo

                                ' FormatPrezzi uses the form's database and the chosen TabID and
                                ' returns the format string applied below to Prezzo and Importo.
                                ' Any message it sets is shown as a warning but does not stop the
                                ' load.
                                MessagePrezzo.ConnStr = SqlConn.ConnectionString
                                MessagePrezzo.PrezziKeys.TabID = CliForListino
                                estero = MessagePrezzo.FormatPrezzi()
                                If MessagePrezzo.GPMessage <> "" Then
                                    MessageBox.Show(MessagePrezzo.GPMessage, "Preislistencheck", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                            End If

                            ' Cleared after the first matching line, so each further line of the
                            ' same order reuses CliForListino, estero and currPrezzoMsg.
                            CheckPrezzo = False

                            ' load icons list:
                            Dim MisID As String = ""
                            Dim ColID As String = ""
                            Dim Qord As String = ""
                            Dim PrezzoStr As String = ""
                            Dim ImportoStr As String = ""

                            ' Lines whose control code marks them as having no quantity or price
                            ' leave the measure, colour, quantity and price columns blank; the
                            ' amount is still shown whenever it is not null.
                            If Not (New CodControl(CStr(dr("CodControl"))).CodNoQtyPrezzo) Then
                                MisID = dr("MisID").ToString()
                                ColID = dr("ColID").ToString()
                                Qord = dr("Qord").ToString()
                                PrezzoStr = CDec(dr("Prezzo")).ToString(estero)
                            End If
                            If dr("Importo") IsNot DBNull.Value Then
                                ImportoStr = CDec(dr("Importo")).ToString(estero)
                            End If

                            ' The caption joins the culture-specific description and colour
                            ' columns with the size; lstIndex is the image index LoadIco fills for
                            ' this item.
                            Dim lstView As New ListViewItem(dr("Desc" & VarCulture).ToString & " " & dr("MisCm").ToString() _
                                                 & " " & dr("Col" & VarCulture).ToString, lstIndex)
                            ListViewOrdWeb.Items.Add(lstView)
                            ' Sub-item order is fixed: ChangeCliInOrdiniWeb reads the order line
                            ' ID from SubItems(8), so inserting a column before it shifts that
                            ' index.
                            lstView.SubItems.Add(dr("ModID").ToString())
                            lstView.SubItems.Add(MisID)
                            lstView.SubItems.Add(ColID)
                            lstView.SubItems.Add(Qord)
                            lstView.SubItems.Add(PrezzoStr)
                            lstView.SubItems.Add(ImportoStr)
                            lstView.SubItems.Add(currPrezzoMsg)
                            lstView.SubItems.Add(dr("ID").ToString())
                            lstView.SubItems.Add(dr("NoteRiga").ToString())
                            lstView.SubItems.Add(CliForListino)
                            ' Called after the item is added; adds one image per list, keeping
                            ' both lists aligned with lstIndex.
                            LoadIco(dr)

                            lstIndex += 1
                        End If
                    End If
                Next dr
            End If

        Next LstItem

    End Sub

    ''' <summary>
    ''' Builds CurrPoolCli only when the user is a distributor and the line's CliID is the
    ''' distributor's ID. A non-zero PoolCliID marks a member that is already a regular client;
    ''' otherwise a positive CliWebID marks one still in ClientiWeb. With neither, both IDs are set
    ''' to -1 so the lookups in LoadListViewOrdWeb are skipped.
    ''' </summary>
    Private Sub GetPoolCli(ByVal dr As DataRow)
        If IsDistributor And (Not dr("CliID") Is DBNull.Value _
            AndAlso CInt(dr("CliID")) = DistributorID) Then

            CurrPoolCli = New PoolCli
            If dr("PoolCliID") <> 0 Then
                CurrPoolCli.DistributorID = DistributorID
                CurrPoolCli.PoolCliID = CInt(dr("PoolCliID"))
            ElseIf dr("CliWebID") > 0 Then

                CurrPoolCli.DistributorID = DistributorID
                CurrPoolCli.PoolWebCliID = CInt(dr("CliWebID"))
            Else
                CurrPoolCli.PoolCliID = -1
                CurrPoolCli.PoolWebCliID = -1
            End If
        Else
            CurrPoolCli = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads one Clienti or ClientiWeb record by ID into a Hashtable keyed by column name. Returns
    ''' Nothing when no row exists, or when the query fails after showing the error; callers test
    ''' for Nothing before reading fields.
    ''' </summary>
    Private Function GetCliCliWebFields(ByVal CliIDCliWebID As Integer, _
                                        ByVal IsCliWeb As Boolean) As Hashtable
        Dim CliCliWebHash As New Hashtable
        Dim CompSql As SqlClient.SqlCommand

        If IsCliWeb Then
            CompSql = SqlSelectCommand2
        Else
            CompSql = SqlSelectCommand3
        End If

        ' The commands are shared with other callers, so the parameter is overwritten here;
        ' SqlSelectCommand3's value is set again before each daClienti.Fill.
        CompSql.Parameters(0).Value = CliIDCliWebID

        Try
            ' Opens the form's shared connection, which must be closed on entry; the Finally block
            ' closes it again even on error.
            SqlConn.Open()

            Dim CliCliWebRead As SqlClient.SqlDataReader
            CliCliWebRead = CompSql.ExecuteReader(CommandBehavior.SingleRow)

            ' Read moves to the single row; HasRows then decides between copying the fields and
            ' returning Nothing.
            CliCliWebRead.Read()

            If CliCliWebRead.HasRows Then
                For ind As Integer = 0 To CliCliWebRead.FieldCount - 1
                    CliCliWebHash.Add(CliCliWebRead.GetName(ind), CliCliWebRead(ind))
                Next
            Else
                CliCliWebHash = Nothing
            End If

            CliCliWebRead.Close()

        Catch excpt As Exception
            CliCliWebHash = Nothing
            MsgBox(excpt.Message)
        Finally
            SqlConn.Close()
        End Try

        Return CliCliWebHash
    End Function

    ''' <summary>
    ''' Stays Nothing until a line without photos loads it from the NoBild path.
    ''' </summary>
    Private NoBildImg As System.Drawing.Image

    ''' <summary>
    ''' Adds one image to both image lists for the order line: the first non-null, non-empty value
    ''' of FotoCol, then FotoIco, otherwise the shared placeholder. Exactly one image per call keeps
    ''' image indexes equal to item indexes.
    ''' </summary>
    Private Sub LoadIco(ByVal dr As DataRow)
        Dim FotoFields() As String = New String() {"FotoCol", "FotoIco"}
        Dim ind As Integer
        For ind = 0 To 1
            If Not dr(FotoFields(ind)) Is DBNull.Value Then
                ' Throws if the column holds something other than a byte array.
                Dim ImgBytes() As Byte = DirectCast(dr(FotoFields(ind)), System.Byte())

                ' Load Article image:
                If ImgBytes.Length > 0 Then
                    Dim ms As New MemoryStream(ImgBytes.Length)
                    ms.Write(ImgBytes, 0, ImgBytes.Length)
                    ms.Position = 0

                    ' Bitmap copies are stored, so the image read from the stream can be disposed
                    ' and the stream closed right after.
                    Using Ima As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                        ImageLarge.Images.Add(New System.Drawing.Bitmap(Ima))
                        ImageSmall.Images.Add(New System.Drawing.Bitmap(Ima))
                    End Using
                    ms.Close()
                    Exit Sub
                End If
            End If
        Next

        ' Loaded once and shared by every line without a photo; the image lists read it later, so
        ' it is not disposed.
        If NoBildImg Is Nothing Then NoBildImg = System.Drawing.Image.FromFile(NoBild)
        ImageLarge.Images.Add(NoBildImg)
        ImageSmall.Images.Add(NoBildImg)
    End Sub

    ''' <summary>
    ''' Both transfer buttons are enabled only with at least one order checked and the orders not
    ''' closed.
    ''' </summary>
    Private Sub SetTransferButEnableState()
        If ChkListSingoliOrdini.CheckedItems.Count > 0 And Not IsOrdiniChiusi Then
            butTransfer.Enabled = True
            ButTransferOtherCli.Enabled = True
        Else
            butTransfer.Enabled = False
            ButTransferOtherCli.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' For a distributor, only the currently selected order stays checked and any other checked
    ''' order is unchecked. The list and the buttons are then rebuilt from what remains checked.
    ''' </summary>
    Private Sub ChkListSingoliOrdini_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkListSingoliOrdini.SelectedIndexChanged
        If IsDistributor Then
            ' only one order may be selected
            For Each ind As Integer In ChkListSingoliOrdini.CheckedIndices
                If ind <> ChkListSingoliOrdini.SelectedIndex Then
                    ChkListSingoliOrdini.SetItemChecked(ind, False)
                End If
            Next
        End If

        LoadListViewOrdWeb(SelClienteTyp)
        SetTransferButEnableState()
    End Sub

    Private Sub butSelDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSelDetail.Click
        ' Details shows the sub-item columns; LargeIcon shows the ImageLarge pictures.
        ListViewOrdWeb.View = View.Details
    End Sub

    Private Sub butSelLarge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSelLarge.Click
        ListViewOrdWeb.View = View.LargeIcon
    End Sub

    ''' <summary>
    ''' Creates a regular client from the selected ClientiWeb row through the client dialog, then
    ''' moves the listed order lines onto it. Returns the new client ID, or 0 when the web row is
    ''' missing or the dialog saved nothing.
    ''' </summary>
    Private Function NuovoClienteDaClienteWeb() As Integer

        Cursor.Current = Cursors.WaitCursor

        Dim rowClienteWeb As DsOrdini.ClientiWebRow

        rowClienteWeb = DsOrdini1.ClientiWeb.FindByID(SelClienteOrd)
        If rowClienteWeb Is Nothing Then
            MsgBox("Assertion failed: ClientiWeb no row with key=" & SelClienteOrd.ToString)
            Return 0
        End If

        ' Add item into Clienti table:
        If rowClienteWeb("RagioneSoc").ToString().Trim() = "" Then
            ' A blank company name becomes "Cognome Nome", or "Nome Cognome" when
            ' ShopRagSocNewCliNomeCognome is set. These edits stay pending in the ClientiWeb table
            ' until an adapter update.
            rowClienteWeb("RagioneSoc") = CStr(rowClienteWeb("Cognome")) & " " & CStr(rowClienteWeb("Nome"))
            If ShopRagSocNewCliNomeCognome Then
                '验证是否从顾客APP注册
                rowClienteWeb("RagioneSoc") = CStr(rowClienteWeb("Nome")) & " " & CStr(rowClienteWeb("Cognome"))
            End If
        End If
        ' With ShopCliImportDittaOnly only the company is imported; the name columns are nulled
        ' after RagioneSoc has already used them.
        If ShopCliImportDittaOnly Then
            rowClienteWeb("Cognome") = DBNull.Value
            rowClienteWeb("Nome") = DBNull.Value
        End If

        ' Each name must be a column of the ClientiWeb row; the values are copied as they stand
        ' into HashCliForImport for the dialog.
        Dim ClientiFields() As String = New String() { _
               "ID", "Trasferito", "Piva", "RagioneSoc", _
               "Cognome", "Nome", "Indirizzo", _
               "Localita", "Cap", "Nazione", _
               "CodFiscale", "Intestazione", "Lingua", "Telefono", "Fax", _
               "EmailDitta", "SpedNome", "SpedInd", "SpedCap", "SpedLoc", _
               "SpedProv", "PagamentoID", "VettoreID", "AgenteID", "SpedNaz", _
               "SpedTel", "SpedEmail", "DataCreazione", "EmailPEC"}

        HashCliForImport = New Hashtable
        Dim FieldName As String
        For Each FieldName In ClientiFields
            HashCliForImport.Add(FieldName, rowClienteWeb(FieldName))
        Next

        ' No Listino key is passed when no price list was resolved while loading the list.
        If CliForListino <> "" Then ' solo se c'è
            HashCliForImport.Add("Listino", CliForListino)
        End If
        ' A non-blank CodiceSDI is passed under the key CliForSiglaID.
        If rowClienteWeb("CodiceSDI") IsNot DBNull.Value AndAlso CStr(rowClienteWeb("CodiceSDI")).Trim() <> "" Then
            HashCliForImport.Add("CliForSiglaID", rowClienteWeb("CodiceSDI"))
        End If

        ' Message and caption are kept in one string and split at "|": part 0 is the text, part 1
        ' the caption.
        Dim InsertMsgParts() As String = ("Um den Kunden zu speichern, " & _
            vbCrLf & "bestätigen Sie die MWSt.Nr und die Firmenbeschreibung des neuen Kunden" & _
            "|Neuer Kunde von Webbestellung").Split(CChar("|"))

        ' In the pool case the user is also reminded to set the price list.
        If Not CurrPoolCli Is Nothing Then
            InsertMsgParts(0) &= ControlChars.CrLf & ControlChars.CrLf & _
                "Wichtig: bestimmen Sie auch die Preisliste! " & _
                "(sonst wird die Grundpreisliste angewendet)"
        End If

        MessageBox.Show(InsertMsgParts(0), InsertMsgParts(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Using CliForForm As New ClientiFornitori.CliForForm("Elriren")
        CliForForm.NewCliFor = True
        CliForForm.CliForTyp = "Clienti"
        CliForForm.CliForCaption = "Kunden"
        CliForForm.SelectedCliForArray = Nothing
        CliForForm.HashCliForImport = HashCliForImport
        CliForForm.ChkLingua = True
        CliForForm.ChkListino = True
        CliForForm.QueryStatus = ""
        CliForForm.ShowDialog()

        ' Proceeds only if the dialog reports a save and returned at least one selected ID; the
        ' first one is taken as the new client.
        If CliForForm.SomeSaved AndAlso Not CliForForm.SelectedCliForArray Is Nothing AndAlso _
                                        CliForForm.SelectedCliForArray.Count > 0 Then
            ' Finally add to ordini clienteweb:

            ' Update order lines client
            Dim Key As Integer = CInt(CliForForm.SelectedCliForArray(0))

            ' GetCliCliWebFields also sets this shared parameter, so it is set to Key before the
            ' fill that loads the new record for FindByID below.
            SqlSelectCommand3.Parameters(0).Value = Key
            daClienti.Fill(DsOrdini1.Clienti)

            ' elriren client data is needed for library functions
            Dim NewRowSimCliFor As DsOrdini.ClientiRow = DsOrdini1.Clienti.FindByID(Key)

            ' Client web has still CliID from Client related to imported Vetrina order:

            If Not NewRowSimCliFor("Libero2ID") Is DBNull.Value AndAlso _
                CStr(NewRowSimCliFor("Libero2ID")).Length > 7 AndAlso _
                CInt(CStr(NewRowSimCliFor("Libero2ID")).Substring(0, 7)) = SelClienteOrd Then

                ' Runs only when Libero2ID is longer than seven characters and its first seven,
                ' the zero-padded web ID written by ChangeCliInOrdiniWeb, equal SelClienteOrd;
                ' e.g. "00000421" gives 42. The web row is then linked to the new client.
                rowClienteWeb("CliID") = Key
            End If

            ' False skips the field merge in ChangeCliInOrdiniWeb, since the new record was just
            ' built from the web data.
            Dim CheckMerge As Boolean = False
            ChangeCliInOrdiniWeb(Key, CheckMerge)
            Return Key
        Else
            Return 0
        End If
        End Using
    End Function

    ''' <summary>
    ''' Applies edits to a Clienti record listed in TblChangedShopCli.Xml under ChangedShopCliPath.
    ''' Nothing changes when the file is missing, when it cannot be read (after a message) or when
    ''' either table lacks a row for CliID.
    ''' </summary>
    Private Sub ChkChangedShopCli(ByVal CliID As Integer)
        Dim CliChangedPath As String = ChangedShopCliPath & "\TblChangedShopCli.Xml"

        If File.Exists(CliChangedPath) Then
            Dim ChangedCliForTable As DataTable
            ' Clone copies the Clienti schema, including its primary key, so ReadXml fills
            ' matching columns and Rows.Find works on the result.
            ChangedCliForTable = DsOrdini1.Clienti.Clone
            Dim MergedCliFor As DataRow
            Dim ChangedCliFor As DataRow

            Try
                ChangedCliForTable.ReadXml(CliChangedPath)
            Catch ExcpErr As Exception
                Dim ShowMessageInfo() As String = New String() {"Fehler in der Datei der Kundendatenänderungen: " & CliChangedPath & vbCrLf & _
                    ExcpErr.Message, _
               "Änderungen der Kundendaten"}
                MessageBox.Show(ShowMessageInfo(0), ShowMessageInfo(1), _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            MergedCliFor = DsOrdini1.Clienti.FindByID(CliID)
            ChangedCliFor = ChangedCliForTable.Rows.Find(CliID)

            If Not MergedCliFor Is Nothing AndAlso Not ChangedCliFor Is Nothing Then
                Dim ChangedData As String = ""
                ' Parallel to ChangedDataDescr: entry i of one labels entry i of the other, so
                ' both arrays must change together.
                Dim MergedDataFields() As String = New String() _
                                {"Piva", "RagioneSoc", _
                                "Cognome", "Nome", "Indirizzo", _
                                "Localita", "Cap", "Nazione", _
                                "CodFiscale", "Intestazione", "Lingua", "Telefono", "Fax", _
                                "EmailDitta", "SpedNome", "SpedInd", "SpedCap", "SpedLoc", _
                                "SpedProv", "SpedNaz", _
                               "SpedTel", "SpedEmail"}

                Dim ChangedDataDescr() As String = New String() { _
                     "Mwst.ID Nr.", "Firmenbeschreibung", _
                     "Nachname", "Vorname", "Adresse", _
                     "Ortschaft", "PLZ", "Land", _
                     "Steuerkodex", "Anrede", "Sprache", "Telephon", "Fax", _
                     "Email", "Bestimmungsort-Name", "Bestimmungsort-Adresse", "Bestimmungsort-PLZ", "Bestimmungsort-Ortschaft", _
                     "Bestimmungsort-Provinz", "Bestimmungsland", "Bestimmung-Telefon", "Bestimmung-Email"}

                For Ind As Integer = 0 To MergedDataFields.Length - 1
                    Dim MergedVal As String = ""
                    Dim ChangedVal As String = ""
                    ' DBNull counts as an empty string, so null on one side and "" on the other is
                    ' not reported as a change.
                    If MergedCliFor(MergedDataFields(Ind)) IsNot DBNull.Value Then
                        MergedVal = CStr(MergedCliFor(MergedDataFields(Ind)))
                    End If
                    If ChangedCliFor(MergedDataFields(Ind)) IsNot DBNull.Value Then
                        ChangedVal = CStr(ChangedCliFor(MergedDataFields(Ind)))
                    End If
                    If MergedVal <> ChangedVal Then
                        If ChangedData <> "" Then
                            ChangedData &= vbCrLf
                        End If
                        ChangedData &= ChangedDataDescr(Ind) & ": '" & MergedVal & "' geändert in: '" _
                            & ChangedVal & "'"
                        ' Changed values are written into the Clienti row before the user answers;
                        ' No undoes them with RejectChanges, which reverts every pending change on
                        ' that row.
                        MergedCliFor(MergedDataFields(Ind)) = ChangedCliFor(MergedDataFields(Ind))
                    End If
                Next

                If ChangedData <> "" Then
                    ChangedData &= vbCrLf & vbCrLf & "Sollen die Änderungen übernommen werden?"
                    If MessageBox.Show(ChangedData, "Geänderte Kundendaten im Webshop", _
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                                       MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Saves the accepted values through daClienti.
                        daClienti.Update(DsOrdini1.Clienti)
                    Else
                        MergedCliFor.RejectChanges()
                    End If
                End If

                ' final clean up:
                ChangedCliFor.Delete()
                ' Whatever the answer, the row is removed and the file is rewritten with its
                ' schema, so the same edit is not offered again; rows for other clients stay.
                ChangedCliForTable.WriteXml(CliChangedPath, XmlWriteMode.WriteSchema)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves each listed order line that is found, located by the ID in SubItems(8), from its web
    ''' client to NewCliID. It can then merge fields from the web client into the regular client,
    ''' and it saves the changes. Returns False for NewCliID 0 or when the user cancels the merge,
    ''' True otherwise.
    ''' </summary>
    Private Function ChangeCliInOrdiniWeb(ByVal NewCliID As Integer, _
                    ByVal IsToCheckMergedData As Boolean) As Boolean

        If NewCliID = 0 Then
            Return False
        End If

        ' remove imported from ClientiWeb table and eventually transfer misssing field from/to Clienti in ClientiWeb:
        ' if ClienteWeb and existing Client connect ClientiWeb with Clienti with CliID and get user answer
        ' for transfer Clienti fields into ClientiWeb
        ' if consensed update Clienti with new fields from ClientiWeb

        Dim rowSelOrdWeb As DsOrdini.SelOrdiniWebRow = Nothing
        Dim rowOrdWeb As DsOrdini.OrdiniWebRow = Nothing

        Dim CliWebID As Integer = 0
        Dim UpdateMergedData As Boolean = False
        Dim IsFirstLine As Boolean = True

        For Each ItemLine As ListViewItem In ListViewOrdWeb.Items

            ' The order line ID comes from sub-item 8, as set in LoadListViewOrdWeb.
            rowOrdWeb = DsOrdini1.OrdiniWeb.FindByID(CInt(ItemLine.SubItems(8).Text))
            If Not rowOrdWeb Is Nothing Then
                ' The first line with a positive CliWebID fixes which web client is handled
                ' afterwards; IsFirstLine is only cleared there, so earlier lines without one do
                ' not count.
                If IsFirstLine AndAlso rowOrdWeb("CliWebID") > 0 Then
                    CliWebID = CInt(rowOrdWeb("CliWebID"))
                    If Not CurrPoolCli Is Nothing Then
                        ' gestione Pool:

                        ' se sul cliente in lavorazione è già stata attribuita un'altra scheda del Pool,
                        ' cliente modificehio
                        If CurrPoolCli.PoolCliID = 0 Then
                            ' Pool case: the new ID becomes the pool client and the web-client
                            ' link is dropped; a PoolCliID that is already non-zero, including -1
                            ' from GetPoolCli, only triggers the message.
                            CurrPoolCli.PoolCliID = NewCliID
                            CurrPoolCli.PoolWebCliID = 0 ' if absorbing existing or already imported client 
                        Else
                            MsgBox("Assertion failed (ChangeCliInOrdiniWeb): CurrPoolCli.PoolCliID = " _
                                    & CurrPoolCli.PoolCliID & ": expected = 0 ")
                        End If
                    End If
                    IsFirstLine = False
                End If

                rowSelOrdWeb = DsOrdini1.SelOrdiniWeb.FindByID(CInt(ItemLine.SubItems(8).Text))
                ' Each line loses its web-client link in both OrdiniWeb and the SelOrdiniWeb copy
                ' behind the list, keeping the two consistent. Pool lines get the new ID as
                ' PoolCliID and keep their CliID; other lines get it as CliID.
                rowOrdWeb("CliWebID") = 0
                rowSelOrdWeb("CliWebID") = 0

                If Not CurrPoolCli Is Nothing Then
                    ' Caso Pool (un normale cliente potrebbe essere trasferito in un Pool, lasciando 
                    'le righe d'ordine al valore d'origine
                    rowOrdWeb("PoolCliID") = NewCliID
                    rowSelOrdWeb("PoolCliID") = NewCliID
                Else
                    rowOrdWeb("CliID") = NewCliID
                    rowSelOrdWeb("CliID") = NewCliID
                End If
            Else
                MsgBox("Assertion failed (ChangeCliInOrdiniWeb): cannot find order line = " & ItemLine.SubItems(8).Text)
            End If

        Next

        ' Skipped when no listed line had a web client.
        If CliWebID <> 0 Then
            ' remove imported from ClientiWeb table and eventually transfer misssing field from/to Clienti in ClientiWeb:
            ' if ClienteWeb and existing Client connect ClientiWeb with Clienti with CliID and get user answer
            ' for transfer Clienti fields into ClientiWeb
            ' if consensed update Clienti with new fields from ClientiWeb

            Dim rowCliWeb As DsOrdini.ClientiWebRow
            Dim rowCliFor As DsOrdini.ClientiRow

            rowCliWeb = DsOrdini1.ClientiWeb.FindByID(CliWebID)

            If IsToCheckMergedData Then ' transfer eventual missing data from Clienti to ClientiWeb
                ' if Clienti get SelClienteOrd new Fiels
                '      get ClientiWeb ID and if is a new one (Trasferito = 'false') update Clienti element ClientiWeb_ID with ID of ClientiWeb

                SqlSelectCommand3.Parameters(0).Value = NewCliID
                ' Loads NewCliID into DsOrdini1.Clienti after the shared parameter is set, so
                ' FindByID can return it.
                daClienti.Fill(DsOrdini1.Clienti)
                rowCliFor = DsOrdini1.Clienti.FindByID(NewCliID)

                ' gestire merge dati mancanti:
                Dim MergedDataFields() As String = New String() _
                                {"Piva", "RagioneSoc", _
                                "Cognome", "Nome", "Indirizzo", _
                                "Localita", "Cap", "Nazione", _
                                "CodFiscale", "Intestazione", "Lingua", "Telefono", "Fax", _
                                "EmailDitta", "SpedNome", "SpedInd", "SpedCap", "SpedLoc", "SpedProv"}

                ' Parallel to MergedDataFields by index; together they cover the main fields and
                ' the shipping fields up to SpedProv.
                Dim ChangedDataDescr() As String = New String() { _
                     "Mwst.ID Nr.", "Firmenbeschreibung", _
                     "Nachname", "Vorname", "Adresse", _
                     "Ortschaft", "PLZ", "Land", _
                     "Steuerkodex", "Anrede", "Sprache", "Telephon", "Fax", _
                     "Email", "Bestimmungsort-Name", "Bestimmungsort-Adresse", "Bestimmungsort-PLZ", "Bestimmungsort-Ortschaft", _
                     "Bestimmungsort-Provinz"}
                Dim AddedData As String = ""
                Dim MergeDescr As String = CStr(rowCliFor("RagioneSoc"))

                If Not rowCliWeb Is Nothing And Not rowCliFor Is Nothing Then

                    ' A field is copied from the web row into the Clienti row only when the web
                    ' value is non-blank and the Clienti value is null or different. Indexes above
                    ' 13 (from SpedNome on) test this by string comparison, the others by direct
                    ' value comparison. Example: web Telefono "123" with Clienti null is copied
                    ' and "Telephon" is added to AddedData.
                    For Ind As Integer = 0 To (MergedDataFields.Length - 1)
                        ' copy field from Elriren Clienti, only if is empty in Clienteweb or if not empty in Clienti must be the same of in Clienteasweb
                        If Ind > 13 Then
                            If (rowCliWeb(MergedDataFields(Ind)) Is DBNull.Value OrElse _
                                    CStr(rowCliWeb(MergedDataFields(Ind))).Trim = "") OrElse _
                               (rowCliFor(MergedDataFields(Ind)) IsNot DBNull.Value AndAlso _
                                    CStr(rowCliFor(MergedDataFields(Ind))) = CStr(rowCliWeb(MergedDataFields(Ind)))) Then

                            Else
                                rowCliFor(MergedDataFields(Ind)) = rowCliWeb(MergedDataFields(Ind))
                                If AddedData <> "" Then
                                    AddedData &= ", "
                                End If
                                AddedData &= ChangedDataDescr(Ind)
                            End If
                        Else
                            If Not rowCliWeb(MergedDataFields(Ind)) Is DBNull.Value AndAlso _
                                       CStr(rowCliWeb(MergedDataFields(Ind))).Trim <> "" Then
                                If rowCliFor(MergedDataFields(Ind)) Is DBNull.Value OrElse _
                            rowCliWeb(MergedDataFields(Ind)) <> rowCliFor(MergedDataFields(Ind)) Then

                                    rowCliFor(MergedDataFields(Ind)) = rowCliWeb(MergedDataFields(Ind))
                                    If AddedData <> "" Then
                                        AddedData &= ", "
                                    End If
                                    AddedData &= ChangedDataDescr(Ind)
                                End If
                            End If
                        End If
                    Next

                    ' Asks only if something was copied. Yes marks the data for saving and No
                    ' undoes the copies on the Clienti row. Cancel returns False before any
                    ' adapter update, leaving the order-line edits above pending in the dataset.
                    If AddedData > "" Then
                        Dim ClieWebDescr As String = CStr(rowCliWeb("RagioneSoc"))
                        If Not rowCliWeb("Nome") Is DBNull.Value AndAlso _
                            Not rowCliWeb("Cognome") Is DBNull.Value Then
                            ClieWebDescr &= CStr(rowCliWeb("Nome")) & " " & CStr(rowCliWeb("Cognome"))
                        End If
                        Dim Response As DialogResult = MessageBox.Show("Folgende verschiedene Stammdatenfelder von """ & ClieWebDescr & """ können in """ & _
                                             MergeDescr & """ übertragen werden:" & vbCrLf & AddedData & vbCrLf & vbCrLf & _
                                             "Übertragen?", "Bestellung auf einen anderen Kunden übernehmen", _
                                             MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, _
                                             MessageBoxDefaultButton.Button1)
                        If Response = Windows.Forms.DialogResult.Yes Then
                            UpdateMergedData = True
                        ElseIf Response = Windows.Forms.DialogResult.No Then
                            rowCliFor.RejectChanges()
                        Else
                            Return False
                        End If
                    End If
                End If

                ' A Clienti record without Libero2ID whose web client is marked Trasferito gets
                ' one built from the web ID, e.g. CliWebID 42 gives "00000421", the form
                ' NuovoClienteDaClienteWeb parses back. The web row is linked by CliID and the
                ' change is saved.
                If rowCliFor("Libero2ID") Is DBNull.Value AndAlso CBool(rowCliWeb("Trasferito")) Then
                    ' client inserted in shop is transfered in Vetrina
                    Dim LiberoIDStr As String = CStr(CliWebID).PadLeft(7, "0"c) & "1"

                    rowCliFor("Libero2ID") = LiberoIDStr
                    rowCliWeb("CliID") = rowCliFor("ID")
                    UpdateMergedData = True
                End If
                If UpdateMergedData Then
                    daClienti.Update(DsOrdini1.Clienti)
                End If
            End If
            ' A web client not marked Trasferito is deleted once its orders are moved, while a
            ' transferred one is kept; this runs with or without the merge.
            If Not rowCliWeb Is Nothing AndAlso Not CBool(rowCliWeb("Trasferito")) Then
                rowCliWeb.Delete()

            End If
        End If

        ' Order lines are saved before the ClientiWeb changes, including any deletion.
        daOrdiniWeb.Update(DsOrdini1.OrdiniWeb)
        daClientiWeb.Update(DsOrdini1.ClientiWeb)

        Return True
    End Function

End Class
