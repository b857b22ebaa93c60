' Menu and toolbar handlers that start or load orders: a new empty order for a customer picked in
' a dialog, an order built from offers, one taken over from the webshop, one imported from an XML
' file, and the list of existing orders for editing. Every creation path first calls
' ClearOrdiniTables(True), then loads the customer row with GetCliRow and InitCliValues, and then
' fills a new or merged row in DsOrdini1.Ordini. When a distributor is involved, the order is
' booked under DistributorID and the real customer goes into PoolCliID. The XML import depends on
' call order: OpenXmlOrderFile leaves the chosen path in OpenFileDialog1, and OrdineDaFileXml
' reads the file from there.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

#Region " variabili locali "
    ''' <summary>
    ''' Maps a lowercased colour code from an import file to the colour code to use instead; a code
    ''' with no entry is kept unchanged.
    ''' </summary>
    Dim hashColori As Hashtable
#End Region

#Region "Handlers"
    ''' <summary>
    ''' When True, LayoutInsegna stores the sign and the layout as "insegna;layout"; otherwise it
    ''' stores only CurrLayout.
    ''' </summary>
    Dim InsegnaLayoutEnabled As Boolean ' per creare il laytout insegna

#End Region

    ''' <summary>
    ''' Reads the order lines from the file selected in OpenFileDialog1 and builds one new order for
    ''' CliForID, or for the distributor when DistributorID is set. It returns how many detail rows
    ''' were added, so 0 means a read error, a rejected data version, an empty file or no matching
    ''' article.
    ''' </summary>
    Private Function OrdineDaFileXml(ByVal CliForID As Integer) As Integer
        Dim OrdDetCounter As Integer = 0
        ' The export table is emptied first so that rows from an earlier import are not read in
        ' again.
        Me.DsOrdini1.ExportOrdiniFor.Clear()
        Dim XmlFileName As String = Me.OpenFileDialog1.FileName.Substring(Me.OpenFileDialog1.FileName.LastIndexOf("\") + 1)
        Try
            Me.DsOrdini1.ExportOrdiniFor.ReadXml(OpenFileDialog1.FileName)
        Catch ex As Exception
            MessageBox.Show("Folgender Fehler ist beim einlesen der Daten aufgetreten:" & vbCrLf & ex.Message, "Lese Bestell-Importdaten", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A file that cannot be read gives 0 detail rows, which the caller reports as "no
            ' order data found".
            Return OrdDetCounter
        End Try

        If Me.DsOrdini1.ExportOrdiniFor.Count > 0 Then
            ' DataVersion dal 2016.8 e consigliabile per rilevare nuove versione dexporter
            Dim DataVersion As String = "1.0"
            Dim nRow = Me.DsOrdini1.ExportOrdiniFor.Rows(0)
            ' Files without a DataVersion value count as version "1.0".
            If nRow("DataVersion") IsNot DBNull.Value Then
                DataVersion = nRow("DataVersion")
            End If
            ' The test is a string comparison, so "1.0" is rejected and "2.0" passes.
            If DataVersion < "2.0" Then
                MessageBox.Show("Erforderte Import Daten Version 2.0. Ermittelte Version: " & DataVersion, "Lese Bestell-Importdaten", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return OrdDetCounter
            End If

            Dim TrueCliForID As Integer = 0
            ' DistributorID is tested as a number, so any nonzero value counts as true. The order
            ' is then created for the distributor, and the customer chosen by the caller is kept
            ' in TrueCliForID for PoolCliID.
            If DistributorID Then
                TrueCliForID = CliForID
                CliForID = DistributorID
            End If

            ' The tables are cleared again even though the caller already did so, so this method
            ' can also run on its own.
            ClearOrdiniTables(True)

            Dim CliRow As System.Data.DataRow = GetCliRow(CliForID, TrueCliForID)

            Call InitCliValues(CliRow)

            Dim CurrentUser As String = Environment.UserName
            ' The operator ID holds at most 10 characters of the Windows user name:
            ' "administrator" becomes "administra", while a short name such as "anna" stays whole.
            Dim OrdOperatoreID As String = CurrentUser.Substring(0, Math.Min(10, CurrentUser.Length))

            ' The transport reason is looked up by its key "VENDITA", and the combo item is chosen
            ' by its description in the customer's language column, for example "Desc" followed by
            ' the CliForLingua value.
            Dim RowCauTrasp As System.Data.DataRow = Me.DsOrdini1.TabCauTrasp.Rows.Find("VENDITA")
            If (RowCauTrasp IsNot Nothing) Then
                Me.ComboCausaleTrasp.SelectedIndex = Me.ComboCausaleTrasp.FindString(RowCauTrasp("Desc" & Me.CliForLingua))
            End If

            Dim OrdRow As System.Data.DataRow
            OrdRow = Me.DsOrdini1.Ordini.NewRow
            OrdRow("Data") = Date.Now
            OrdRow("CliID") = CliForID
            OrdRow("Numero") = DBNull.Value
            OrdRow("MagID") = "MAIN"
            OrdRow("BollaID") = DBNull.Value
            OrdRow("ConsegnaData") = DBNull.Value
            OrdRow("ConsegnaNote") = ""
            OrdRow("OperatoreID") = OrdOperatoreID
            OrdRow("CausaleTraspID") = ComboCausaleTrasp.SelectedValue
            OrdRow("Preparato") = False
            OrdRow("Evaso") = False
            ' Payment, agent, carrier, freight terms and shipping address are taken from the
            ' customer row.
            Dim OrdDaCliFields() As String = {"PagamentoID", "AgenteID", "VettoreID", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            For i As Int16 = 0 To OrdDaCliFields.Length - 1
                ' A customer value is copied only when it is not null and does not start with
                ' "pool#". For the four ID-like fields a missing or "pool#" value becomes "-". The
                ' shipping fields are then left at their row defaults.
                If CliRow(OrdDaCliFields(i)) IsNot DBNull.Value AndAlso Not CType(CliRow(OrdDaCliFields(i)), String).StartsWith("pool#") Then
                    OrdRow(OrdDaCliFields(i)) = CliRow(OrdDaCliFields(i))
                ElseIf OrdDaCliFields(i) = "PagamentoID" Or OrdDaCliFields(i) = "AgenteID" Or OrdDaCliFields(i) = "VettoreID" Or OrdDaCliFields(i) = "Porto" Then
                    OrdRow(OrdDaCliFields(i)) = "-"
                End If
            Next
            OrdRow("PoolCliID") = TrueCliForID
            OrdRow("RagioneSoc") = CliRow("RagioneSoc")
            If InsegnaLayoutEnabled Then
                OrdRow("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
            Else
                OrdRow("LayoutInsegna") = CurrLayout
            End If


            ' The order row is added to the table before TestoDoc is set. Each detail row created
            ' below takes OrdRow("ID") as its OrdineID.
            Me.DsOrdini1.Ordini.Rows.Add(OrdRow)

            ' SetDefaultTestoDocumento gets the current TestoDoc together with the key
            ' "TestoDocDefaultOrdine", and its result is written back before ShowTestoDoc displays
            ' the text.
            OrdRow("TestoDoc") = SetDefaultTestoDocumento(OrdRow("TestoDoc"), "TestoDocDefaultOrdine")
            ShowTestoDoc(OrdRow)

            ' lista con codici art non trovati
            Dim ListaArtNotFound As New List(Of String)

            Call SetupDataGridOrdiniDetailCaption(" von XML-Datei: " & CliRow("RagioneSoc").ToString, " - " & CliRow("Localita").ToString, " - " & CliRow("Telefono").ToString)

            ' The detail table's editing handlers are detached so that adding imported rows does
            ' not run the per-cell grid logic on prices and amounts. They are attached again after
            ' the loop in a Finally block, so an early exit from the loop also reattaches them.
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging ' serve a dataGrid per l'editing di tblDetail
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            Try
            For Each DetailRow As System.Data.DataRow In Me.DsOrdini1.ExportOrdiniFor.Rows

                ' The file's colour code can be swapped for a local one through hashColori. The
                ' lookup key is lowercased, so "ROT" and "rot" find the same entry.
                Dim ColID As String = DetailRow("ColID")

                If hashColori(ColID.ToLower()) IsNot Nothing Then
                    ColID = hashColori(ColID.ToLower())
                End If

                Dim CodControl() As Object = {DetailRow("ModID"), DetailRow("MisID"), ColID}
                ' CheckArtDetail returns an array read by position: element 0 goes to CodControl,
                ' element 1 to Gruppo, and element 2 is the colour that was found. When element 2
                ' is Nothing, the article counts as not found.
                Dim CodControlFound As Object = CheckArtDetail(CodControl)
                ' If the article exists only in another colour, the user decides, and the default
                ' button is No. Answering No clears element 2, so the line is listed as not found.
                ' Answering Yes imports the line in the colour that was found.
                If CodControlFound(2) IsNot Nothing AndAlso ColID <> CodControlFound(2) Then
                    Dim DialogMsg() As String = {"Artikel " & CodControl(0) & " konnte in der Ausführung " & ColID & " nicht gefunden werden. Wollen Sie ihn in der Ausführung " + CodControlFound(2) & " importieren?", "Lese Bestell-Importdaten"}
                    If MessageBox.Show(DialogMsg(0), DialogMsg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        CodControlFound(2) = Nothing
                    Else
                        ColID = CodControlFound(2)
                    End If
                End If
                If CodControlFound(2) IsNot Nothing Then

                    Dim CodControl_ As String = CodControlFound(0)
                    Dim Gruppo As String = CodControlFound(1)

                    Dim OrdDetailRow As System.Data.DataRow
                    OrdDetailRow = Me.DsOrdini1.OrdiniDetail.NewRow
                    OrdDetailRow("OrdineID") = OrdRow("ID")
                    OrdDetailRow("ModID") = DetailRow("ModID")
                    OrdDetailRow("MisID") = DetailRow("MisID")
                    OrdDetailRow("ColID") = ColID
                    OrdDetailRow("DescMod") = DetailRow("DescMod")
                    OrdDetailRow("DescMis") = DetailRow("DescMis")
                    OrdDetailRow("DescCol") = DetailRow("DescCol")
                    OrdDetailRow("Quantita") = DetailRow("Quantita")
                    ' Price and amount come from the file unchanged, while discount, commission
                    ' and the prepared and delivered quantities start at 0.
                    OrdDetailRow("Prezzo") = DetailRow("Prezzo")
                    OrdDetailRow("Sconto") = 0
                    OrdDetailRow("Importo") = DetailRow("Importo")
                    OrdDetailRow("Note") = DetailRow("Note")
                    OrdDetailRow("Provvigione") = 0
                    OrdDetailRow("QEvaso") = 0
                    OrdDetailRow("QPreparato") = 0
                    OrdDetailRow("CodControl") = CodControl_
                    OrdDetailRow("Gruppo") = Gruppo
                    OrdDetailRow("OffDetailID") = 0
                    OrdDetailRow("OffID") = 0
                    OrdDetailRow("DescUnica") = ""
                    ' The "universal" layout keeps no size or colour descriptions on detail lines.
                    If Me.CurrLayout = "universal" Then
                        OrdDetailRow("DescMis") = ""
                        OrdDetailRow("DescCol") = ""
                    End If

                    ' The links to supplier orders and offers are set to 0 because imported lines
                    ' come from neither.
                    OrdDetailRow("OrdiniForID") = 0
                    OrdDetailRow("QtaMagaz") = 0
                    Me.DsOrdini1.OrdiniDetail.Rows.Add(OrdDetailRow)
                    OrdDetCounter += 1
                Else
                    ' Unmatched lines are stored as "model/size" from the file, before any colour
                    ' replacement.
                    ListaArtNotFound.Add(CodControl(0) & "/" & CodControl(1))
                End If

            Next
            Finally
                AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            End Try

            ' At most 30 codes are listed, followed once by "und mehr ...". With 45 missing codes
            ' the message shows 30 codes and then the marker, and the other 14 are left out.
            If ListaArtNotFound.Count > 0 Then
                Dim MaxArticles As Integer = 30
                Dim errorCounter As Integer = 0
                Dim sbErrors As New System.Text.StringBuilder
                sbErrors.Append("Folgende Lieferantenkodexe konnten nicht importiert werden, weil sie keine Übereinstimmung zu eigene Artikelkodexe haben:")
                For Each ArtError As String In ListaArtNotFound
                    If errorCounter < MaxArticles Then
                        sbErrors.Append(vbCrLf & ArtError)
                    ElseIf errorCounter = MaxArticles Then
                        sbErrors.Append(vbCrLf & "und mehr ...")
                    End If
                    errorCounter += 1
                Next
                MessageBox.Show(sbErrors.ToString, "Lese Bestell-Importdaten", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If
        Return OrdDetCounter
    End Function

#Region "Menu "

    ''' <summary>
    ''' Starts an empty order for a customer chosen in the query dialog. On success the detail grid
    ''' is enabled and gets the focus for manual entry.
    ''' </summary>
    Private Sub MenuNewOrdine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuNewOrdine.Click

        ' DateTimeA, the upper end of the date filter, is moved to tomorrow so that an order dated
        ' now falls inside it.
        Me.DateTimeA.Value = Date.Now.AddDays(1)

        Cursor.Current = Cursors.WaitCursor

        Dim TrueCliForID As Integer
        Dim frmCliFor As New CliForQuery.CliForQ1("Elriren")

        frmCliFor.ChkLingua = True
        frmCliFor.ChkListino = True
        ' The pool-customer query is offered only when this installation is a distributor.
        frmCliFor.ShowQueryPoolCli = Me.IsDistributor
        frmCliFor.CurrInsegna = Me.CurrInsegna
        frmCliFor.ShowDialog()

        Dim PoolCliID As Int32 = frmCliFor.CliForID
        TrueCliForID = 0

        ' A CliForID of 0 means the dialog was closed without a choice, and nothing else happens.
        If PoolCliID > 0 Then
            Me.DistributorID = frmCliFor.DistributorID
            Call SetCurrLayout(frmCliFor.CurrInsegna)
            Dim CliForID As Int32 = PoolCliID
            ' With a distributor, the order's CliID becomes the distributor and the picked
            ' customer is stored in PoolCliID. Without one, PoolCliID stays 0.
            If Me.DistributorID Then
                TrueCliForID = PoolCliID
                PoolCliID = Me.DistributorID
            End If

            ClearOrdiniTables(True)

            Dim CliRow As System.Data.DataRow = GetCliRow(PoolCliID, TrueCliForID)

            Call InitCliValues(CliRow)

            Dim CurrentUser As String = Environment.UserName
            Dim OrdOperatoreID As String = CurrentUser.Substring(0, Math.Min(10, CurrentUser.Length))

            Dim RowCauTrasp As System.Data.DataRow = Me.DsOrdini1.TabCauTrasp.Rows.Find("VENDITA")
            If (RowCauTrasp IsNot Nothing) Then
                Me.ComboCausaleTrasp.SelectedIndex = Me.ComboCausaleTrasp.FindString(RowCauTrasp("Desc" & Me.CliForLingua))
            End If


            Dim OrdRow As System.Data.DataRow
            OrdRow = Me.DsOrdini1.Ordini.NewRow
            OrdRow("Data") = Date.Now()
            OrdRow("CliID") = PoolCliID
            OrdRow("Numero") = DBNull.Value
            OrdRow("MagID") = "MAIN"
            OrdRow("BollaID") = DBNull.Value
            OrdRow("ConsegnaData") = DBNull.Value
            OrdRow("ConsegnaNote") = ""
            OrdRow("OperatoreID") = OrdOperatoreID
            OrdRow("CausaleTraspID") = ComboCausaleTrasp.SelectedValue
            OrdRow("Preparato") = False
            OrdRow("Evaso") = False
            Dim OrdDaCliFields() As String = {"PagamentoID", "AgenteID", "VettoreID", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            For i As Int16 = 0 To OrdDaCliFields.Length - 1
                If CliRow(OrdDaCliFields(i)) IsNot DBNull.Value AndAlso Not CType(CliRow(OrdDaCliFields(i)), String).StartsWith("pool#") Then
                    OrdRow(OrdDaCliFields(i)) = CliRow(OrdDaCliFields(i))
                ElseIf OrdDaCliFields(i) = "PagamentoID" Or OrdDaCliFields(i) = "AgenteID" Or OrdDaCliFields(i) = "VettoreID" Or OrdDaCliFields(i) = "Porto" Then
                    OrdRow(OrdDaCliFields(i)) = "-"
                End If

            Next
            ' The order row is filled the same way as in OrdineDaFileXml, so a change to the
            ' column rules has to be made in both places.
            OrdRow("PoolCliID") = TrueCliForID
            OrdRow("RagioneSoc") = CliRow("RagioneSoc")
            If InsegnaLayoutEnabled Then
                OrdRow("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
            Else
                OrdRow("LayoutInsegna") = CurrLayout
            End If


            Me.DsOrdini1.Ordini.Rows.Add(OrdRow)
            OrdRow("TestoDoc") = SetDefaultTestoDocumento(OrdRow("TestoDoc"), "TestoDocDefaultOrdine")
            ShowTestoDoc(OrdRow)

            Call SetupDataGridOrdiniDetailCaption(": " & CliRow("RagioneSoc").ToString, " - " & CliRow("Localita").ToString, " - " & CliRow("Telefono").ToString)

            SetupControlsEnableState(True)
            SetupMainButState(False)

            Me.DataGridOrdiniDetail.Focus()

            ' The notepad opens for the customer originally picked, even when the order itself is
            ' booked under the distributor.
            If frmCliFor.ShowBloccoNote Then
                ApriBloccoNote(CliForID, frmCliFor.CliForName)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Creates an order from offers of one customer. Pool customers are not offered, so
    ''' TrueCliForID stays 0 and no distributor swap takes place.
    ''' </summary>
    Private Sub MenuOrdineDaOfferta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdineDaOfferta.Click

        Me.DateTimeA.Value = Date.Now.AddDays(1)

        Cursor.Current = Cursors.WaitCursor

        Dim TrueCliForID As Integer
        Dim frmCliFor As New CliForQuery.CliForQ1("Elriren")

        frmCliFor.ChkLingua = True
        frmCliFor.ChkListino = True
        frmCliFor.ShowQueryPoolCli = False
        frmCliFor.CurrInsegna = Me.CurrInsegna
        frmCliFor.ShowDialog()

        Dim CliForID As Int32 = frmCliFor.CliForID
        TrueCliForID = 0

        If CliForID > 0 Then
            Dim PoolCliID As Int32 = CliForID

            ClearOrdiniTables(True)

            Dim CliRow As System.Data.DataRow = GetCliRow(CliForID, TrueCliForID)

            Call InitCliValues(CliRow)

            Dim frmSelOfferte As New SelOfferte
            frmSelOfferte.CliRow = CliRow
            frmSelOfferte.FormatPrezziTot = Me.FormatPrezziTot

            ' Nothing further is done unless the offer selection is confirmed with SelOK.
            frmSelOfferte.ShowDialog()

            If frmSelOfferte.SelOK Then

                Dim CurrentUser As String = Environment.UserName
                Dim OrdOperatoreID As String = CurrentUser.Substring(0, Math.Min(10, CurrentUser.Length))

                Dim RowCauTrasp As System.Data.DataRow = Me.DsOrdini1.TabCauTrasp.Rows.Find("VENDITA")
                If (RowCauTrasp IsNot Nothing) Then
                    Me.ComboCausaleTrasp.SelectedIndex = Me.ComboCausaleTrasp.FindString(RowCauTrasp("Desc" & Me.CliForLingua))
                End If

                ' The selected offers and their lines are merged in before SetupOrdiniRowDaOfferta
                ' builds the order row from them. Totali(True) then recalculates the totals from
                ' the copied lines.
                Me.DsOrdini1.Merge(frmSelOfferte.DsOrdini1.Offerte)
                Me.DsOrdini1.Merge(frmSelOfferte.DsOrdini1.OfferteDetail)

                SetupControlsEnableState(True)

                SetupOrdiniRowDaOfferta(OrdOperatoreID, CliRow)

                Call SetupDataGridOrdiniDetailCaption(": " & CliRow("RagioneSoc").ToString, " - " & CliRow("Localita").ToString, " - " & CliRow("Telefono").ToString)

                SetupMainButState(False)

                Me.Totali(True)
                Me.DataGridOrdiniDetail.Focus()

                If frmCliFor.ShowBloccoNote Then
                    ApriBloccoNote(PoolCliID, frmCliFor.CliForName)
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes over an order that OrdiniWebForm has already built into its own dataset. The tables
    ''' are cleared before that dialog opens, so cancelling leaves an empty form.
    ''' </summary>
    Private Sub MenuOrdineDaWebshop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdineDaWebshop.Click

        Me.DateTimeA.Value = Date.Now.AddDays(1)

        Cursor.Current = Cursors.WaitCursor

        ClearOrdiniTables(True)

        Dim frmOrdiniWebForm As New OrdiniWebForm
        ' LoopOrdiniWeb goes to the dialog and is read back only when an order was returned, so
        ' its state carries over between imports.
        frmOrdiniWebForm.LoopOrdiniWeb = Me.LoopOrdiniWeb
        frmOrdiniWebForm.ShowDialog()

        If frmOrdiniWebForm.DsOrdini1.Ordini.Rows.Count > 0 Then
            Me.LoopOrdiniWeb = frmOrdiniWebForm.LoopOrdiniWeb
            Me.DataGridOrdiniDetail.Enabled = True
            ' RowChanged on the detail table is detached while the detail rows are merged, so the
            ' merge does not run the per-row handler for each line.
            RemoveHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged
            Me.DsOrdini1.Merge(frmOrdiniWebForm.DsOrdini1.Clienti)
            Me.DsOrdini1.Merge(frmOrdiniWebForm.DsOrdini1.Ordini)
            Me.DsOrdini1.Merge(frmOrdiniWebForm.DsOrdini1.OrdiniDetail)
            ' Only the changed webshop rows are merged, as GetChanges returns just the rows the
            ' dialog modified.
            Me.DsOrdini1.Merge(frmOrdiniWebForm.DsOrdini1.OrdiniWeb.GetChanges())
            AddHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged

            ' The last row of Ordini is taken to be the imported order.
            Dim OrdRow As DataRow = DsOrdini1.Ordini.Rows(DsOrdini1.Ordini.Rows.Count - 1)

            SelectedOrdineID = OrdRow("ID")

            ' A positive PoolCliID marks a pool order. Its CliID is the distributor, so
            ' DistributorID is set from that column.
            If CInt(OrdRow("PoolCliID")) > 0 Then
                Dim PoolCliID As Int32 = OrdRow("PoolCliID")
                Me.DistributorID = OrdRow("CliID")
                Dim PoolCliRow As DataRow = GetPoolCliRow(PoolCliID)
                OrdRow("PoolCliID") = PoolCliID
            End If

            ' The customer data comes from the first Clienti row merged from the dialog.
            Dim CliRow As System.Data.DataRow = DsOrdini1.Clienti.Rows(0)
            Call InitCliValues(CliRow)

            SetupControlsEnableState(True)
            SetupMainButState(False)

            Dim CurrentUser As String = Environment.UserName
            Dim OrdOperatoreID As String = CurrentUser.Substring(0, Math.Min(10, CurrentUser.Length))

            OrdRow("OperatoreID") = OrdOperatoreID
            If DsOrdini1.TabCauTrasp.Rows.Find("VENDITA") IsNot Nothing Then
                OrdRow("CausaleTraspID") = "VENDITA"
            End If
            ' A non-blank webshop note replaces the document text, while a blank one leaves
            ' TestoDoc as it was.
            If OrdRow("WebShopNote") IsNot DBNull.Value AndAlso CType(OrdRow("WebShopNote"), String).Trim <> "" Then
                OrdRow("TestoDoc") = OrdRow("WebShopNote")
            End If
            ShowTestoDoc(OrdRow)

            If InsegnaLayoutEnabled Then
                OrdRow("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
            Else
                OrdRow("LayoutInsegna") = CurrLayout
            End If
            Me.Totali(True)
            ' Reported prices are checked only when IsToChkPrezziRiportati is set and the layout
            ' is not "universal".
            If Me.IsToChkPrezziRiportati And CurrLayout <> "universal" Then Me.ChkPrezziRiportati()
            Call SetupDataGridOrdiniDetailCaption(": " & CliRow("RagioneSoc").ToString, " - " & CliRow("Localita").ToString, " - " & CliRow("Telefono").ToString)

            Me.DataGridOrdiniDetail.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens the supplier-order window without a dialog, so this form stays usable while it is
    ''' open.
    ''' </summary>
    Private Sub MenuOrdineDaDitta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOrdineDaDitta.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmOrdiniDaDitta As New OrdiniDaDitta
        frmOrdiniDaDitta.Show()

    End Sub

    ''' <summary>
    ''' Loads all orders for browsing and editing. Detail rows are loaded only for a moment, to
    ''' compute the delivered and prepared state, and are then cleared.
    ''' </summary>
    Private Sub MenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEdit.Click

        Cursor.Current = Cursors.WaitCursor

        ClearOrdiniTables(True)

        Me.IsInEditMode = True

        daOrdini.Fill(DsOrdini1.Ordini)
        ' Pool customer info is added to the loaded orders, and AcceptChanges then keeps these
        ' values from counting as pending changes to save.
        If Me.IsDistributor Or Me.QueryPoolCli Then
            Me.LoadPoolCliInfo(DsOrdini1.Ordini)
            Me.DsOrdini1.Ordini.AcceptChanges()
        End If
        ' The detail and order handlers are detached while the detail rows are filled, marked and
        ' cleared. A fill error is shown as a message, and the handlers are attached again below
        ' either way.
        RemoveHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged
        RemoveHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        RemoveHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged
        Try
            daOrdiniDetail.Fill(DsOrdini1.OrdiniDetail)
            SetEvasoPreparato(DsOrdini1.Ordini, DsOrdini1.OrdiniDetail)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Me.DsOrdini1.OrdiniDetail.Clear()
        AddHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        AddHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged

        Cursor.Current = Windows.Forms.Cursors.Default

        ' With no orders, edit mode is switched off again. Otherwise the filter starts
        ' OrdEditPeriodo days back: with 30, it covers the last 30 days up to DateTimeA.
        If DsOrdini1.Ordini.Count > 0 Then
            Me.SetupControlsBeginEdit()
            Me.DateTimeDa.Value = Date.Now().AddDays(Me.OrdEditPeriodo * -1)
            Me.FilterChanged()
        Else
            Me.IsInEditMode = False
        End If

    End Sub

    Private Sub MenuStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStampa.Click

        Dim frmStampa As New OrdiniStampa
        ' A CustomOrdiniCliID of 0 is passed, so the print form does not start on one particular
        ' customer.
        frmStampa.CustomOrdiniCliID = 0
        frmStampa.Show()

    End Sub

    Private Sub MenuStatOrdini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStatOrdini.Click

        Cursor.Current = Cursors.WaitCursor

        Dim frmStat As New Stat.StatDocForm()
        frmStat.StatOrdini = True
        frmStat.Show()

    End Sub

    Private Sub MenuTabVendite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTabVendite.Click

        Cursor.Current = Cursors.WaitCursor

        ' The sales-table form is kept in the TabVend field and shown as a modal dialog.
        Me.TabVend = New TabVendite.TabVenditeForm
        Me.TabVend.ShowDialog()


    End Sub

    Private Sub MenuStampaEti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStampaEti.Click

        Dim frmMain As New StampaEtichette.StampaEtiForm
        frmMain.DocumentoTipo = "Ordini"
        frmMain.Show()

    End Sub

#End Region

#Region "toolbar"


    ''' <summary>
    ''' Imports an order from an XML file chosen by the user. If the file name carries the supplier
    ''' number of a customer, that customer is used directly; otherwise the customer query asks for
    ''' one.
    ''' </summary>
    Private Sub MenuOrdineDaFileXml_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuOrdineDaFileXml.Click

        Me.DateTimeA.Value = Date.Now.AddDays(1)

        Dim CliForID As Integer = 0 ' serve per identificare il ditributore
        Dim LnNumber As String = OpenXmlOrderFile()
        If LnNumber <> "" Then ' controlliamo se il nome  file e stato strutturato per saltare scegliere il cliente
            ' The last four characters are cut off as ".xml" and the rest is split at "_". Only
            ' names with exactly four parts are used: "A_B_C_LN123.xml" gives "LN123" as the
            ' fourth part, which is looked up in Clienti.Info5.
            Dim NameParams() As String = LnNumber.Substring(0, LnNumber.Length - 4).Split("_")
            If NameParams.Length = 4 Then
                Dim SqlStr As String = "SELECT ID, RagioneSoc, Info1, Info2, Info3, Info4, Info5 from Clienti where Info5=@Info5"
                Dim SqlComm As New SqlCommand(SqlStr, Me.SqlConn)
                SqlComm.Parameters.AddWithValue("@Info5", NameParams(3))
                Me.SqlConn.Open()
                Dim DataReader As SqlDataReader = Nothing
                Try
                    DataReader = SqlComm.ExecuteReader()
                    ' When several customers share the same Info5, the last row read sets
                    ' CliForID.
                    While DataReader.Read
                        CliForID = DataReader("ID")
                    End While
                Finally
                    If DataReader IsNot Nothing Then DataReader.Close()
                    Me.SqlConn.Close()
                End Try
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        Dim MsgTxt As String = ""
        Dim MsgCaption() As String = {"", "Bestellung aus XML-Datei einlesen"}

        If CliForID = 0 Then  ' non abbiamo scegliuto il cliente dal nome i file apriamo la query
            MsgCaption(0) = "Wenn Sie die Lieferantennummer (LNnnn) im Feld Info5 der Kundenstammdaten speichern, brauchen Sie nicht mehr den Kunden einzugeben." & vbCrLf & _
                            "die Lieferantennummer ermitteln Sie aus dem Dateinamen der XML-Bestellung"
            MessageBox.Show(MsgCaption(0), MsgCaption(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

            Dim frmCliFor As New CliForQuery.CliForQ1("Elriren")
            frmCliFor.ChkLingua = True
            frmCliFor.ChkListino = True
            frmCliFor.ShowQueryPoolCli = False
            frmCliFor.CurrInsegna = Me.CurrInsegna
            frmCliFor.ShowDialog()

            CliForID = frmCliFor.CliForID

        End If

        Dim PoolCliID As Int32 = 0

        ' The import runs only when a customer is known and a file was chosen. Cancelling the file
        ' dialog skips it even after a customer was picked.
        If CliForID > 0 And LnNumber <> "" Then

            ClearOrdiniTables(True)

            ' PoolCliID is 0 here, so the customer is loaded without a pool customer.
            ' OrdineDaFileXml loads it again after any distributor swap.
            Dim CliRow As System.Data.DataRow = GetCliRow(CliForID, PoolCliID)
            Call InitCliValues(CliRow)

            Dim OrdineDetailsLetti As Int32 = OrdineDaFileXml(CliForID)

            MsgCaption(0) = ""
            If OrdineDetailsLetti > 0 Then
                ' When at least one line was imported, reported prices are checked, editing is
                ' enabled and the detail grid gets the focus.
                If Me.IsToChkPrezziRiportati And Me.CurrLayout <> "universal" Then Me.ChkPrezziRiportati()

                Me.SetupControlsEnableState(True)
                Me.SetupMainButState(False)

                Me.DataGridOrdiniDetail.Focus()
                Me.ToolBarButton1.Enabled = True
            Else
                MsgCaption(0) = "Es konnten keine Bestelldaten gefunden werden."
            End If
            If MsgCaption(0) <> "" Then MessageBox.Show(MsgCaption(0), MsgCaption(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Shows the file dialog for XML orders and returns only the file name without its folder, or
    ''' an empty string on cancel. The full path stays in OpenFileDialog1.FileName for
    ''' OrdineDaFileXml.
    ''' </summary>
    Private Function OpenXmlOrderFile() As String
        Dim LnNumber As String = ""

        ' The dialog starts in My Documents unless StrXmlDefImportPath holds a folder.
        ' RestoreDirectory puts the working directory back after the dialog closes.
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If StrXmlDefImportPath <> "" Then
            OpenFileDialog1.InitialDirectory = StrXmlDefImportPath
        End If
        OpenFileDialog1.Filter = "Xml files (*.xml)|*.xml"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = "Xml Preise Datei"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LnNumber = IO.Path.GetFileName(OpenFileDialog1.FileName)
        End If

        Return LnNumber
    End Function


#End Region


End Class
