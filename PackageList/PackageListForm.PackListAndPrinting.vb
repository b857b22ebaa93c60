' Turns invoice or delivery-note rows into package-list rows, one per parcel, and lets the user
' browse, filter, mark and print those lists. BuildPackageList writes rows into PacchiLista and
' stamps each source row, then BuildListBoxPackList shows one entry per date and carrier pair.
' Selecting an entry sets the two combos, whose handlers build DataView filter strings that
' FilterChanged combines onto PacchiListaBindingSource. Printing reads whatever that binding
' source exposes: BeginPrint loads language-dependent titles and resets CurrRow, PosNbr and
' CurrPage, and each PrintPage draws a header, as many rows as fit and a page number, resuming
' from CurrRow on the next page. RadioFatture and RadioBolle choose the source table and ID column
' throughout, and IsLoading keeps the carrier combo from refiltering while rows are being built.
Imports System.Globalization
Imports System.Drawing.Printing

Partial Public Class PackageListForm
    Inherits System.Windows.Forms.Form

    '- Stampa

    '- Generazione Package List


    Private Sub BuildPackageList()

        Dim nrw As DataRow
        ' Now is truncated to the minute, so every row made in one run shares one DataLista value,
        ' which identifies the list; the date filter formats with "g" at minute precision and so
        ' matches these rows exactly.
        Dim DataLista As DateTime = New DateTime(DateTime.Now.Year, DateTime.Now.Month, DateTime.Now.Day, DateTime.Now.Hour, DateTime.Now.Minute, 0)
        Dim NrRecordAdded As Integer = 0

        '- Reset Filtri
        FattureBindingSource1.Filter = ""
        ' Clears the grid filters so the loop below sees every row of the active grid, not only
        ' the carrier chosen earlier.
        BolleBindingSource1.Filter = ""

        '- A seconda delle selezioni effettua creazione Package list
        '- Fatture
        Dim DataGridVActive As DataGridView = Nothing
        If RadioFatture.Checked Then
            DataGridVActive = DataGridVFatture
        ElseIf RadioBolle.Checked Then
            DataGridVActive = DataGridVBolle
        End If

        ' Raised so the carrier combo's SelectedIndexChanged, which may fire while rows and
        ' bindings change, does not rebuild filters in the middle of the loop.
        IsLoading = True
        For Each gr_row As DataGridViewRow In DataGridVActive.Rows
            ' With BuildFromSelectedItems False every grid row is processed; with True only the
            ' selected ones.
            If (Not BuildFromSelectedItems OrElse gr_row.Selected) Then
                Dim rvw As DataRowView = gr_row.DataBoundItem
                ' A row qualifies only with a real carrier ("-" means none) and no PackListID yet;
                ' the PackListID written below makes a second run skip the same document, so no
                ' duplicate parcels are created.
                If rvw("VettoreID") <> "-" And rvw("PackListID") Is DBNull.Value Then

                    '- Inserire un nuovo record in Listini in base alla quantità colli se specificato questo dato
                    '- In tal caso analogamente bisognerà inserire un ugual numero di pacchi in PacchiLista
                    Dim NrCopie As Integer = 1
                    ' Null or non-numeric Colli falls back to one parcel; a Colli of 0 or less
                    ' leaves the loop below empty, so no row is added and the document still gets
                    ' PackListID 0.
                    If Not rvw("Colli") Is DBNull.Value AndAlso IsNumeric(rvw("Colli")) Then
                        NrCopie = CInt(rvw("Colli"))
                    End If
                    ' ID of the first parcel row, stored on the source document as its link to the
                    ' list.
                    Dim LstPackListID As Integer = 0

                    '- Crea tanti record per quanti sono i colli
                    For LoopVar As Integer = 1 To NrCopie
                        '- Aggiungi record in PacchiLista
                        nrw = DsPackageList1.PacchiLista.NewRow()
                        With nrw
                            '- Insert new record
                            .Item("VettoreID") = rvw("VettoreID")
                            .Item("DataLista") = DataLista
                            .Item("CliID") = rvw("CliID")
                            If RadioFatture.Checked Then
                                .Item("FatturaID") = rvw("ID")
                                .Item("BollaID") = DBNull.Value
                            ElseIf RadioBolle.Checked Then
                                .Item("FatturaID") = DBNull.Value
                                .Item("BollaID") = rvw("ID")
                            End If

                            ' Weight goes only on the first parcel so the document's weight is not
                            ' repeated per parcel; e.g. Colli 3 with Peso 12 gives rows with 12,
                            ' null, null, and the print shows blanks for the other two.
                            If LoopVar = 1 AndAlso Not rvw("Peso") Is DBNull.Value Then .Item("Peso") = rvw("Peso")

                            .Item("Evaso") = False
                            .Item("Stampato") = False

                        End With
                        DsPackageList1.PacchiLista.Rows.Add(nrw) '- Add to table
                        If LoopVar = 1 Then LstPackListID = CInt(nrw("ID"))
                        NrRecordAdded += 1
                    Next

                    '- Record Vettore
                    Dim nrwVettore As DataRow
                    nrwVettore = DsPackageList1.TabVettori.FindByID(rvw("VettoreID"))

                    '- Aggiungi vettore in ListaVettori se non già presente
                    Call SetVettoriLista(nrwVettore)
                    ' Marks the invoice or delivery note as packed; like the new rows, this change
                    ' stays pending in the dataset.
                    rvw.Row("PackListID") = LstPackListID

                End If

            End If
        Next
        IsLoading = False

        ' NrRecordAdded counts parcel rows, not documents; zero means every row was skipped by the
        ' checks above.
        If NrRecordAdded > 0 Then
            '- Add to list
            If Not ArrDataLista.Contains(DataLista) Then ArrDataLista.Add(DataLista)

            '- Refresh combobox
            DataListaBinding.ResetBindings(False)

            '- Build Liste di paking
            BuildListBoxPackList()

            '- Salta a tab liste di packing
            TabControl1.SelectedIndex = 1

        Else
            Dim msg As String = "Es konnten keine neue Paketlisteneinträge erstellt werden."
            Dim ttl As String = "Neue Paketlisten"
            MessageBox.Show(msg, ttl, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Walks PacchiLista from the last row to the first, so later rows are listed first; each row
    ''' gives "DataLista(g) carrier name", plus " -&gt; (neu)" while unsaved, and Contains drops
    ''' repeats, so a list holding both saved and new rows appears twice, once with the marker.
    ''' </summary>
    Private Sub BuildListBoxPackList()

        ' BeginUpdate and EndUpdate suppress repainting while all items are cleared and re-added.
        ListBoxPackList.BeginUpdate()
        ListBoxPackList.Items.Clear()

        For LoopVar As Integer = DsPackageList1.PacchiLista.Count - 1 To 0 Step -1
            Dim str As String
            Dim nrwDitta, nrw As DataRow
            Dim Add As String = ""
            nrw = DsPackageList1.PacchiLista.Rows(LoopVar)
            If nrw.RowState = DataRowState.Added Then Add = " -> (neu)"
            ' Every VettoreID in PacchiLista must exist in TabVettori, because the item text needs
            ' its RagioneSoc.
            nrwDitta = DsPackageList1.TabVettori.FindByID(nrw("VettoreID"))
            ' With "g" the date must render as exactly 16 characters (such as dd.MM.yyyy HH:mm),
            ' because the selection handler splits this text at that position.
            str = CDate(nrw("DataLista")).ToString("g") & " " & CStr(nrwDitta("RagioneSoc")) & Add
            If Not ListBoxPackList.Items.Contains(str) Then
                ListBoxPackList.Items.Add(str)
            End If
        Next

        ListBoxPackList.EndUpdate()

        '- Select first item
        If ListBoxPackList.Items.Count > 0 Then
            ' Selecting index 0 raises SelectedIndexChanged, which sets both combos and so filters
            ' the grid to the first listed list.
            ListBoxPackList.SetSelected(0, True)
        End If

    End Sub

    ''' <summary>
    ''' Removes only the first item whose text starts with MatchKey, and nothing for an empty key;
    ''' since a saved and a new entry differ only by the " -&gt; (neu)" suffix, a key without it
    ''' removes whichever comes first.
    ''' </summary>
    Private Sub RemoveItemInListBoxPackList(ByVal MatchKey As String)
        If MatchKey <> "" Then
            For i As Integer = 0 To ListBoxPackList.Items.Count - 1
                If CStr(ListBoxPackList.Items(i)).StartsWith(MatchKey) Then
                    ListBoxPackList.Items.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub ListBoxPackList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxPackList.SelectedIndexChanged
        If ListBoxPackList.SelectedItems.Count > 0 Then
            Dim str As String = ListBoxPackList.SelectedItem.ToString()
            ' Strips the " -> (neu)" marker so saved and unsaved entries split the same way.
            Dim foundAt As Integer = str.IndexOf(" ->")
            If foundAt > -1 Then str = str.Substring(0, foundAt)


            ' Split by position as built in BuildListBoxPackList: characters 0 to 15 are the date,
            ' index 16 is the space, the rest is the carrier name.
            Dim DataLista As String = str.Substring(0, 16)
            Dim Ditta As String = str.Substring(17)

            ' FindString matches a prefix ignoring case and returns -1 when nothing matches, which
            ' clears the selection; each combo change runs its own handler, so the carrier filter
            ' is applied before the date filter.
            ComboVettorePackList.SelectedIndex = ComboVettorePackList.FindString(Ditta)
            ComboDataPackList.SelectedIndex = ComboDataPackList.FindString(DataLista)

        End If
    End Sub

    '- Funzioni ricerca
    Private Sub FilterChanged()
        ' Either part may be empty; > "" holds only for a non-empty string, so the result is "",
        ' one clause, or "(VettoreID = '...') AND (DataLista = #...#)".
        Dim strFilter As String = VettorePackListFilter
        If DataPackListFilter > "" Then
            If strFilter > "" Then
                strFilter += " AND " & DataPackListFilter
            Else
                strFilter = DataPackListFilter
            End If
        End If
        PacchiListaBindingSource.Filter = strFilter
        ' The visible rows changed, so the save button state is recomputed.
        Call SetButSalvaEnabledState()
    End Sub

    Private Sub SetVettorePackFilter()
        If ComboVettorePackList.SelectedIndex > -1 Then
            ' The ID is quoted, so the DataView compares VettoreID as text.
            VettorePackListFilter = "(VettoreID = '" & ComboVettorePackList.SelectedValue.ToString & "')"

            FilterChanged()

            If RadioFatture.Checked Then
                ' The same filter narrows the source grid to this carrier's documents for display
                ' only; BuildPackageList clears it before building.
                FattureBindingSource1.Filter = VettorePackListFilter

            ElseIf RadioBolle.Checked Then
                BolleBindingSource1.Filter = VettorePackListFilter

            End If

        Else
            ' With no carrier selected only the source grid is unfiltered; VettorePackListFilter
            ' and the package-list filter keep their last values.
            If RadioFatture.Checked Then
                FattureBindingSource1.Filter = ""
            ElseIf RadioBolle.Checked Then
                BolleBindingSource1.Filter = ""
            End If

        End If
    End Sub

    Private Sub ComboVettorePackList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboVettorePackList.SelectedIndexChanged

        '- Se Loading non filtrare
        If Not IsLoading Then Call SetVettorePackFilter()

        '- Disabilita aggiunta record
        DataGridVPackList.AllowUserToAddRows = False

    End Sub

    Private Sub ComboDataPackList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboDataPackList.SelectedIndexChanged

        '- Se Loading non filtrare
        If Not IsLoading AndAlso ComboDataPackList.SelectedIndex > -1 Then

            ' DataView expressions take dates between # in a US form, hence ciEnUs; when IsLoading
            ' or nothing is selected, DataPackListFilter keeps its previous value.
            DataPackListFilter = "(DataLista = #" & CDate(ComboDataPackList.SelectedValue).ToString("g", ciEnUs) & "#)"

            FilterChanged()

        End If

        '- Disabilita aggiunta record
        DataGridVPackList.AllowUserToAddRows = False
    End Sub

    Private Sub butPackListEnableAdding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPackListEnableAdding.Click
        ' Defaults are set before adding is allowed; changing carrier or date turns adding off
        ' again, so new rows are only entered after this button for the current selection.
        Call SetPackageListDefaultValues()

        '- Permetti inserimento nuovi record
        DataGridVPackList.AllowUserToAddRows = True

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Call SetButSalvaEnabledState()

    End Sub

    Private Sub butSelDataOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelDataOk.Click

        LoadData()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the radio losing its check too; acting only when checked makes each
    ''' switch run once, showing the matching source grid and the matching ID column of the
    ''' package-list grid.
    ''' </summary>
    Private Sub RadioFatture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioFatture.CheckedChanged
        If RadioFatture.Checked Then
            DataGridVBolle.Visible = False
            DataGridVFatture.Visible = True
            FatturaIDPackListTextBoxColumn.Visible = True
            BollaIDPackListTextBoxColumn.Visible = False
        End If
    End Sub

    Private Sub RadioBolle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBolle.CheckedChanged
        If RadioBolle.Checked Then
            DataGridVBolle.Visible = True
            DataGridVFatture.Visible = False
            FatturaIDPackListTextBoxColumn.Visible = False
            BollaIDPackListTextBoxColumn.Visible = True
        End If
    End Sub

    Private Sub butSetDataRitiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSetDataRitiro.Click

        ' Iterating the binding source stamps only rows passing the current carrier and date
        ' filter, i.e. the list on screen; the filters built in this file use only VettoreID and
        ' DataLista, so changing DataRitiro and Evaso keeps every row in the view during the loop.
        For Each rvw As DataRowView In PacchiListaBindingSource

            Dim nrw As DataRow = rvw.Row
            nrw("DataRitiro") = DateTimeDataRitiro.Value
            nrw("Evaso") = True

        Next

    End Sub

    Private Sub butCancellaDataRitiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancellaDataRitiro.Click

        ' Undoes the pickup stamp for the same filtered rows; edits stay pending in the dataset.
        For Each rvw As DataRowView In PacchiListaBindingSource

            Dim nrw As DataRow = rvw.Row
            nrw("DataRitiro") = DBNull.Value
            nrw("Evaso") = False

        Next
    End Sub

    Private Sub LoadDatiStampa()

        ' German is the default when the carrier row is missing or has no Nazione; the comparisons
        ' are exact uppercase strings, so any other value gives English.
        Dim Lingua As String = "Deu"
        Dim nrwVettore As DataRow = DsPackageList1.TabVettori.FindByID(ComboVettorePackList.SelectedValue)
        If Not nrwVettore Is Nothing AndAlso Not nrwVettore("Nazione") Is DBNull.Value Then
            Dim Nazione As String = nrwVettore("Nazione")
            If Nazione = "ITALIA" Then
                Lingua = "Ita"
            ElseIf Nazione = "DEUTSCHLAND" Then
                Lingua = "Deu"
            Else
                Lingua = "Eng"
            End If
        End If

        Dim PacchiListaHead(2) As String
        Dim ColStampaHead(15) As String
        ' Relative widths, one per column, fitted to the page at print time; the last three are 0,
        ' and the drawing loops skip columns whose fitted width is not positive. Width, Mapping
        ' and ColStampaHead share indices 0 to 15, which PrtDetail's Select Case relies on.
        Dim Width() As Single = {26, 190, 82, 140, 150, 25, 90, 48, 40, 40, 40, 48, 86, 0, 0, 0}
        ' PrtDetail reads PacchiLista fields through this array for columns 7 to 12; the other
        ' columns take their values from client or document rows.
        Dim Mapping() As String = {"", "RagioneSoc", "Attivita", "Indirizzo", "Localita", "Nazione", "Tel/Händy", "Peso", "Lunghezza", "Larghezza", "Altezza", "VolumeKg", "DataRitiro", "", "", ""}

        Select Case Lingua

            Case "Deu"
                PacchiListaHead(0) = "PAKETLISTE"
                PacchiListaHead(1) = ""
                PacchiListaHead(2) = "Druckdatum: "
                Pagina = "Seite "

                ColStampaHead(0) = "Pos"
                ColStampaHead(1) = "Empfänger"
                ColStampaHead(2) = "Tätigkeit"
                ColStampaHead(3) = "Adresse"
                ColStampaHead(4) = "PLZ Ortschaft"
                ColStampaHead(5) = "Nat."
                ColStampaHead(6) = "Telefon"
                ColStampaHead(7) = "Gewicht"
                ColStampaHead(8) = "L (Cm)"
                ColStampaHead(9) = "B (Cm)"
                ColStampaHead(10) = "H (Cm)"
                ColStampaHead(11) = "VKG"
                ColStampaHead(12) = "abgeholt"
                ColStampaHead(13) = ""
                ColStampaHead(14) = ""
                ColStampaHead(15) = ""

            Case "Ita"
                PacchiListaHead(0) = "LISTA PACCHI"
                PacchiListaHead(1) = ""
                PacchiListaHead(2) = "Data stampa: "
                Pagina = "pagina "

                ColStampaHead(0) = "Pos"
                ColStampaHead(1) = "Destinatario"
                ColStampaHead(2) = "Attività"
                ColStampaHead(3) = "Indirizzo"
                ColStampaHead(4) = "CAP Località"
                ColStampaHead(5) = "Naz."
                ColStampaHead(6) = "Telefono"
                ColStampaHead(7) = "Peso"
                ColStampaHead(8) = "L (Cm)"
                ColStampaHead(9) = "P (Cm)"
                ColStampaHead(10) = "A (Cm)"
                ColStampaHead(11) = "VKG"
                ColStampaHead(12) = "Ritiro"
                ColStampaHead(13) = ""
                ColStampaHead(14) = ""
                ColStampaHead(15) = ""

            Case Else
                PacchiListaHead(0) = "PACKAGELIST"
                PacchiListaHead(1) = ""
                PacchiListaHead(2) = "Print date: "
                Pagina = "Page "

                ColStampaHead(0) = "Pos"
                ColStampaHead(1) = "Recipient"
                ColStampaHead(2) = "Activity"
                ColStampaHead(3) = "Address"
                ColStampaHead(4) = "ZIP City"
                ColStampaHead(5) = "Nat."
                ColStampaHead(6) = "Phone"
                ColStampaHead(7) = "Weight"
                ColStampaHead(8) = "L (Cm)"
                ColStampaHead(9) = "W (Cm)"
                ColStampaHead(10) = "H (Cm)"
                ColStampaHead(11) = "VKG"
                ColStampaHead(12) = "Collected"
                ColStampaHead(13) = ""
                ColStampaHead(14) = ""
                ColStampaHead(15) = ""

        End Select
        ' These fields, together with Pagina, are what PrtHeader, PrtDetail and PrtPageNumber
        ' read.
        PacchiListaHeader = PacchiListaHead
        ColStampaWidth = Width
        ColStampaHeader = ColStampaHead
        ColStampaMapping = Mapping

    End Sub

    ''' <summary>
    ''' Runs once per print job; resetting the counters makes a second print or preview start again
    ''' from the first row, position 1 and page 1.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        Call LoadDatiStampa()

        PosNbr = 0
        CurrRow = 0
        CurrPage = 0
    End Sub

    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        ' Document units are 1/300 inch while MarginBounds are in 1/100 inch, hence the factor 3:
        ' a left margin of 100 becomes 300.
        e.Graphics.PageUnit = GraphicsUnit.Document
        Dim EUScaleFactor As Integer = 3
        Dim hPos As Integer = e.MarginBounds.Left * EUScaleFactor
        Dim vPos As Integer = e.MarginBounds.Top * EUScaleFactor
        Dim nrWidth As Integer = e.MarginBounds.Width * EUScaleFactor
        Dim nrHeight As Integer = e.MarginBounds.Height * EUScaleFactor
        ' Fonts and pen are rebuilt on every page, each disposing the previous instance before it
        ' is replaced.
        If FontBold IsNot Nothing Then FontBold.Dispose()
        FontBold = New Font(FontStd, FontStyle.Bold)
        If FontIntestaz IsNot Nothing Then FontIntestaz.Dispose()
        FontIntestaz = New Font(FontStd.FontFamily, FontStd.Size - 2)

        ' The header line band is two text lines high; the page number strip uses the same height.
        Dim PrtRectHeight As Single = FontStd.GetHeight(e.Graphics) * 2
        GrLineWidth = 4
        If PenStd IsNot Nothing Then PenStd.Dispose()
        PenStd = New Pen(BrushStd.Color, GrLineWidth - 2)
        Dim RectSizePageNumber As Single = 40
        Dim PrtRectPageNumberHeight As Single = PrtRectHeight
        Dim ShowPage As Boolean = True

        ' Page number strip along the bottom of the margins, indented 40 units like the body area.
        Dim PrtRectPageNumber As RectangleF = New RectangleF(hPos + RectSizePageNumber, (vPos + nrHeight) - PrtRectPageNumberHeight, nrWidth - RectSizePageNumber, PrtRectPageNumberHeight)
        ' Body area above the page number strip; header and rows must fit inside it.
        Dim pagesholder As New Rectangle(hPos + RectSizePageNumber, vPos, nrWidth - RectSizePageNumber, nrHeight - PrtRectPageNumberHeight)

        Dim actualpos As Integer

        '- Print Header
        Dim pgheader As Single = PrtHeader(e, New RectangleF(pagesholder.X, pagesholder.Y, pagesholder.Width, PrtRectHeight))
        ' The returned header height includes the column title row, so rows start directly below
        ' it; the header is repeated on every page.
        actualpos = pagesholder.Y + pgheader

        '- Print rows (if exists more rows)
        Dim PrtRectDetailHeight As Single = FontStd.GetHeight(e.Graphics) * 1.5

        '- Setta Has More Pages=false
        e.HasMorePages = False

        ' CurrRow survives between PrintPage calls; when the next row would cross the bottom,
        ' HasMorePages is set and the next call resumes at that row. E.g. body 3000 tall, header
        ' 400, row 60: 400 + 60n ≤ 3000 allows 43 rows.
        While CurrRow < PacchiListaBindingSource.Count
            '- Test if current cursor position is lower than print area, in
            '- this case exit to reset has more pages to true
            If actualpos + PrtRectDetailHeight > pagesholder.Y + pagesholder.Height Then
                '- Detail must continue
                e.HasMorePages = True
                '- Set hasMorePages to true
                Exit While
            Else
                Dim PrtRectDetail As New RectangleF(pagesholder.X, actualpos, pagesholder.Width, PrtRectDetailHeight)
                PrtDetail(e, PrtRectDetail, (pagesholder.Y + pagesholder.Height) - actualpos - PrtRectDetailHeight, pagesholder.Height)
                ' actualpos is Integer, so each added row height is rounded to whole units.
                actualpos += PrtRectDetailHeight
            End If
        End While


        '- Print Page Number
        ShowPage = False
        ' ShowPage False is passed as SizeOnly, so the number is drawn and CurrPage advanced.
        PrtPageNumber(e, PrtRectPageNumber, ShowPage)
    End Sub

    Private Function PrtHeader(ByVal e As PrintPageEventArgs, ByVal PrtRectF As RectangleF) As Single

        Dim relpos As Single
        Dim PrtRectH As Single
        Dim LogoSpace As Single = 100
        Dim LogoSize(1) As Single
        ' On any load failure a message box appears on every page and LogoSize stays 0, so the
        ' text begins LogoSpace from the left edge.
        Dim LogoPath As String = PicturePath & "\Logo" & DittaKeyNbr & "\LogoSmall.jpg"
        Try
            Dim img As Image = System.Drawing.Image.FromFile(LogoPath)
            LogoSize(0) = img.Width
            LogoSize(1) = img.Height
            ' The logo is drawn at its pixel size in document units: 300 pixels wide print as one
            ' inch.
            Dim LogoPos As Rectangle = New Rectangle(CInt(PrtRectF.X), CInt(PrtRectF.Y), img.Width, img.Height)
            e.Graphics.DrawImage(img, LogoPos)
            img.Dispose()
        Catch ex As Exception
            MsgBox("Bilddatei Firmenlogo Umschläge '" & LogoPath & "' nicht vorhanden!")
        End Try

        Dim fnt As Font = New Font(FontStd.FontFamily, FontStd.Size + 5, FontStyle.Bold)
        ' Text box starts 100 units right of the logo; FormatRight aligns each line to the band's
        ' right edge.
        Dim strpos As Rectangle = New Rectangle(CInt(PrtRectF.X + LogoSize(0) + LogoSpace), CInt(PrtRectF.Y), CInt(PrtRectF.Width - LogoSize(0) - LogoSpace), CInt(PrtRectF.Height))

        ' Without a carrier row no text is drawn, but the header height below is still reserved.
        Dim nrwTrasportatore As DataRow = DsPackageList1.TabVettori.FindByID(ComboVettorePackList.SelectedValue)
        If Not nrwTrasportatore Is Nothing Then
            e.Graphics.DrawString(PacchiListaHeader(0) & " " & CStr(nrwTrasportatore("RagioneSoc")) & " " & ComboDataPackList.Text, fnt, Brushes.Black, strpos, FormatRight)
            strpos.Y = CInt(strpos.Y + PrtRectF.Height)

            If Not nrwTrasportatore("Indirizzo") Is DBNull.Value Then
                e.Graphics.DrawString(CStr(nrwTrasportatore("Indirizzo")), FontStd, Brushes.Black, strpos, FormatRight)
            End If
            strpos.Y = CInt(strpos.Y + (PrtRectF.Height * 0.7))

            Dim Tel As String = ""
            If Not nrwTrasportatore("Telefono") Is DBNull.Value Then Tel += CStr(nrwTrasportatore("Telefono"))
            ' DataRow column names are matched ignoring case, so "Fax" and "fax" reach the same
            ' column; with only a fax number the text starts with " - ".
            If Not nrwTrasportatore("Fax") Is DBNull.Value Then Tel &= " - " & CStr(nrwTrasportatore("fax"))
            e.Graphics.DrawString("Tel-Fax: " & Tel, FontStd, Brushes.Black, strpos, FormatRight)
            strpos.Y = CInt(strpos.Y + (PrtRectF.Height * 0.7))

            e.Graphics.DrawString(PacchiListaHeader(2) & Date.Now.ToString("g"), FontStd, Brushes.Black, strpos, FormatRight)
        End If
        fnt.Dispose()

        ' E.g. band height 80 and a logo 200 high: max(200, 240) + 80 = 320; the column title row
        ' of 0.7 × 80 = 56 starts there, and 376 is returned.
        PrtRectH = (Math.Max(LogoSize(1), PrtRectF.Height * 3)) + PrtRectF.Height
        relpos = PrtRectF.Height * 0.7

        PrtRectF.Y = PrtRectF.Y + PrtRectH
        PrtRectF.Height = relpos
        PrtRectH += relpos

        '- Stampa colonne
        Dim strColWidth As Config.Printing = New Config.Printing()
        Dim NewWidth(0) As Single
        ' Widths come from ColStampaWidth fitted to the band width; PrtDetail makes the same
        ' calls, so title and data columns line up.
        NewWidth = strColWidth.FitToWidth(ColStampaWidth, PrtRectF.Width)

        Dim strRect() As Rectangle = strColWidth.GetLineRect(PrtRectF, NewWidth)
        Dim strRectF() As RectangleF = strColWidth.GetLineRectF(PrtRectF, NewWidth, FontStd.GetHeight(e.Graphics))

        For i As Integer = 0 To NewWidth.Length - 1
            If NewWidth(i) > 0 Then
                e.Graphics.DrawRectangle(PenStd, strRect(i))
                e.Graphics.DrawString(ColStampaHeader(i), FontStd, Brushes.Black, strRectF(i), FormatCenter)
            End If
        Next


        Return PrtRectH
    End Function

    ''' <summary>
    ''' Prints the row at CurrRow, advances CurrRow and always returns 0.
    ''' </summary>
    Private Function PrtDetail(ByVal e As PrintPageEventArgs, ByVal PrtRectF As RectangleF, ByVal HeightToBottom As Integer, ByVal MainRectHeight As Integer) As Single

        Dim strColWidth As Config.Printing = New Config.Printing()
        Dim NewWidth(0) As Single
        Dim rctHeight As Single = PrtRectF.Height '- Altezza record
        Dim strRect() As Rectangle
        Dim strRectF() As RectangleF

        ' CurrRow indexes the binding source's filtered and sorted view, so the print follows the
        ' grid on screen.
        Dim nrwPackage As DataRowView = PacchiListaBindingSource.Item(CurrRow)
        Dim nrwCliente As DataRow = DsPackageList1.Clienti.FindByID(nrwPackage("CliID"))
        Dim nrwFattBolla As DataRow = Nothing
        If RadioFatture.Checked Then
            nrwFattBolla = DsPackageList1.Fatture.FindByID(nrwPackage("FatturaID"))
        ElseIf RadioBolle.Checked Then
            nrwFattBolla = DsPackageList1.Bolle.FindByID(nrwPackage("BollaID"))
        End If
        Dim DestArray(4) As Object
        DestArray(0) = nrwCliente("RagioneSoc")
        DestArray(1) = nrwCliente("Indirizzo")
        DestArray(2) = nrwCliente("Localita")
        DestArray(3) = nrwCliente("Cap")
        DestArray(4) = nrwCliente("Nazione")

        ' The shipping address replaces the client address only when SpedNome is non-empty and not
        ' "pool#"; the nation stays the client's unless the city carries a code in brackets.
        If Not nrwFattBolla("SpedNome") Is DBNull.Value AndAlso CStr(nrwFattBolla("SpedNome")) > "" AndAlso CStr(nrwFattBolla("SpedNome")) <> "pool#" Then
            DestArray(0) = nrwFattBolla("SpedNome")
            DestArray(1) = nrwFattBolla("SpedInd")
            DestArray(2) = nrwFattBolla("SpedLoc")
            DestArray(3) = nrwFattBolla("SpedCap")

            '- Check for nazione code after city name
            If Not nrwFattBolla("SpedLoc") Is DBNull.Value AndAlso CStr(nrwFattBolla("SpedLoc")).IndexOf("[") > -1 AndAlso CStr(nrwFattBolla("SpedLoc")).IndexOf("]") > -1 Then
                Dim SpedLoc As String = CStr(nrwFattBolla("SpedLoc"))
                DestArray(2) = SpedLoc.Substring(0, SpedLoc.IndexOf("[")).Trim
                Dim strNat As String = CStr(nrwFattBolla("SpedLoc"))
                Dim Spos As Integer = strNat.IndexOf("[")
                Dim Epos As Integer = strNat.IndexOf("]")
                If Epos - Spos > 1 Then
                    DestArray(4) = strNat.Substring(Spos + 1, Epos - Spos - 1)
                End If
            End If

        End If

        If DestArray(4) IsNot DBNull.Value Then
            ' The nation value is translated through HashNazioni and trimmed before it goes into
            ' the narrow Nat. column.
            DestArray(4) = CStr(HashNazioni(DestArray(4))).Trim
        End If

        NewWidth = strColWidth.FitToWidth(ColStampaWidth, PrtRectF.Width)
        strRect = strColWidth.GetLineRect(PrtRectF, NewWidth)
        strRectF = strColWidth.GetLineRectF(PrtRectF, NewWidth, FontStd.GetHeight(e.Graphics), True)

        '- Stampa colonne
        PosNbr += 1
        For i As Integer = 0 To NewWidth.Length - 1
            If NewWidth(i) > 0 Then
                e.Graphics.DrawRectangle(PenStd, strRect(i))
                Select Case i
                    Case 0 'POS
                        e.Graphics.DrawString(PosNbr, FontStd, Brushes.Black, strRectF(i), FormatCenter)

                    Case 1 'Destinatario
                        e.Graphics.DrawString(CStr(DestArray(0)), FontStd, Brushes.Black, strRectF(i))

                    Case 2 'Attività
                        If nrwCliente("Attivita") IsNot DBNull.Value Then
                            e.Graphics.DrawString(CStr(nrwCliente("Attivita")), FontStd, Brushes.Black, strRectF(i))
                        End If

                    Case 3 'Indirizzo
                        If DestArray(1) IsNot DBNull.Value Then
                            e.Graphics.DrawString(CStr(DestArray(1)), FontStd, Brushes.Black, strRectF(i))
                        End If

                    Case 4 'CAP località

                        If DestArray(2) IsNot DBNull.Value Then
                            Dim StrCap As String = ""
                            If DestArray(3) IsNot DBNull.Value Then StrCap = CStr(DestArray(3)) & " "
                            e.Graphics.DrawString(StrCap & CStr(DestArray(2)), FontStd, Brushes.Black, strRectF(i))
                        End If

                    Case 5 'Nazione
                        If DestArray(4) IsNot DBNull.Value Then
                            e.Graphics.DrawString(CStr(DestArray(4)), FontStd, Brushes.Black, strRectF(i), FormatCenter)
                        End If

                    ' The landline is preferred; the mobile is printed only when no landline is
                    ' set.
                    Case 6 'Telefono
                        Dim Tel As String = ""
                        If nrwCliente("Telefono") IsNot DBNull.Value Then
                            Tel = nrwCliente("Telefono")
                        ElseIf nrwCliente("Cellulare") IsNot DBNull.Value Then
                            Tel = nrwCliente("Cellulare")
                        End If
                        If Tel <> "" Then
                            e.Graphics.DrawString(Tel, FontStd, Brushes.Black, strRectF(i))
                        End If

                    ' Only the first parcel of a document carries Peso (see BuildPackageList), so
                    ' its other parcels print a blank weight.
                    Case 7, 11 'Peso, VolumeKg
                        If nrwPackage.Item(ColStampaMapping(i)) IsNot DBNull.Value Then
                            e.Graphics.DrawString(CSng(nrwPackage.Item(ColStampaMapping(i))).ToString("N2"), FontStd, Brushes.Black, strRectF(i), FormatCenter)
                        End If

                    Case 8, 9, 10 'Lunghezza, Larghezza, Altezza
                        If nrwPackage.Item(ColStampaMapping(i)) IsNot DBNull.Value Then
                            e.Graphics.DrawString(CStr(nrwPackage.Item(ColStampaMapping(i))), FontStd, Brushes.Black, strRectF(i), FormatCenter)
                        End If

                    Case 12 'DataRitiro
                        If nrwPackage.Item(ColStampaMapping(i)) IsNot DBNull.Value Then
                            Dim DataRit As DateTime = nrwPackage.Item(ColStampaMapping(i))
                            e.Graphics.DrawString(DataRit.ToString("g"), FontStd, Brushes.Black, strRectF(i))
                        End If

                End Select

            End If

        Next

        ' Advancing CurrRow is what moves PrintPage's loop and the next page forward.
        CurrRow += 1

        Return 0

    End Function

    ''' <summary>
    ''' Draws the page label centred in the lower half of the strip and advances CurrPage unless
    ''' SizeOnly; returns the strip height either way.
    ''' </summary>
    Private Function PrtPageNumber(ByVal e As PrintPageEventArgs, ByVal PrtRectF As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim TxtSpace As Single
        Dim StrPos As Single
        Dim rtn As Single

        TxtSpace = PrtRectF.Height
        ' Y + Height − Height/2 puts the text at the strip's midpoint, in a box half the strip
        ' high.
        StrPos = PrtRectF.Y + PrtRectF.Height - TxtSpace / 2
        rtn = PrtRectF.Height

        If Not SizeOnly Then
            CurrPage += 1
            e.Graphics.DrawString(Pagina & CurrPage.ToString, FontStd, Brushes.Black, New RectangleF(PrtRectF.X, StrPos, PrtRectF.Width, TxtSpace / 2), FormatCenter)
        End If
        Return rtn
    End Function


End Class
