' Loads the statistics data for the document type in TipoDocumento, either supplier orders
' ("Ordini") or invoices ("Fatture"), between the two date pickers into DsStat1, and prepares the
' form's filter controls. LoadData first clears the form and adds "all" placeholder rows and combo
' entries. It then fills the main table and walks its rows, fetching missing client, supplier,
' group and payment records on demand, and completing commission and purchase-price columns. Rows
' with missing values are skipped and reported together at the end. IsLoading is cleared before
' FilterChanged runs and the saved view options are applied. LoadAllCliFor builds the placeholder
' rows and SetScrollBarEnable adjusts the grids' scrollbars.
Imports Config

Partial Public Class StatDocForm
    Inherits System.Windows.Forms.Form

#Region " Members "
    ' ------------------------------------------------------
    '  Members
    ' ------------------------------------------------------

#End Region

#Region " LoadData "
    ' ------------------------------------------------------
    '  LoadData
    ' ------------------------------------------------------
    Private Sub LoadData()
        Dim row As DataRow
        Dim dRow As DataRow
        Dim TmpString, ResString As String
        Dim TmpCliDateString As String
        Dim ErrList As String
        Dim TmpDate As Date
        Dim ColorsOk As Boolean = False
        Dim TmpDataOk As Boolean = False

        'clear form
        IsLoading = True
        ' The setup phase below calls PerformStep five times against this maximum; each document
        ' branch then resets Value and uses its own row count as Maximum.
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 5
        ' ClearData runs before any placeholder row is added, so the "all" rows and combo entries
        ' added below are not removed again by it.
        ClearData()

        Cursor.Current = Cursors.WaitCursor

        ProgressBar1.PerformStep()
        ' Clients get the placeholder ID 0 and suppliers ID -1, so the "all" entry in each table
        ' has its own key and cannot match a real record fetched later.
        LoadAllCliFor(0, AllClientiDesc, DsStat1.Clienti)
        ProgressBar1.PerformStep()
        LoadAllCliFor(-1, AllFornitoriDesc, DsStat1.Fornitori)
        ProgressBar1.PerformStep()

        ' Crea la row per il TabArtGruppi
        row = DsStat1.TabArtGruppi.NewRow()
        ' The group placeholder uses AllGruppiDesc as its ID; columns 1 to 10 hold the
        ' per-language descriptions: column 1 Italian, 2 German, 3 to 5 English, and 6 to 10 are
        ' left empty.
        row("ID") = AllGruppiDesc
        For i As Integer = 1 To 10
            Select Case i
                Case 1
                    TmpString = " tutti i gruppi"
                Case 2
                    TmpString = " Alle Gruppen"
                Case 3 To 5
                    TmpString = " all groups"
                Case Else
                    TmpString = ""
            End Select

            ' The leading space in each description sorts the placeholder ahead of group names
            ' that start with a letter once the view is sorted by the language column.
            row(i) = TmpString
        Next
        DsStat1.TabArtGruppi.Rows.Add(row)
        ProgressBar1.PerformStep()

        ComboAgente.Items.Add(AllAgentiDesc)
        ComboAgente.SelectedIndex = 0

        ComboNazioneCli.Items.Add(AllNazioniDesc)
        ComboNazioneCli.SelectedIndex = 0


        ' The column name is built from VarCulture, so the group combo shows and sorts by the
        ' description column of the current language.
        ComboGruppo.DisplayMember = "Grup" & VarCulture
        DsStat1.TabArtGruppi.DefaultView.Sort = "Grup" & VarCulture

        ProgressBar1.PerformStep()
        ' AllPagamenti and the placeholder row share the ID "ALLPAG", so a filter comparing
        ' against AllPagamenti matches the "all payment conditions" entry.
        AllPagamenti = "ALLPAG"
        dRow = DsStat1.TabPagamenti.NewRow
        dRow("ID") = "ALLPAG"
        dRow("DescIta") = " tutte le condiz.pagamento"
        dRow("DescDeu") = " Alle Zahlungsbedingungen"
        dRow("DescEng") = " all payment conditions"
        DsStat1.TabPagamenti.Rows.Add(dRow)

        ' Preparo il calcolo dei prezzi di acquisto
        ' per aggiornare PrezzoAcq e ImportoAcq
        Dim PrezziAcq As New GetPrezzi.GetPrezzi
        ' PrezziAcq is configured once with the connection and the purchase price list; inside the
        ' row loops only its keys change before each Prezzi call.
        PrezziAcq.ConnStr = SqlConn.ConnectionString
        PrezziAcq.PrezziKeys.TabID = ListinoAcquisto

        ' creo l'array dei codcontrol esclusi
        Dim ExcludedCodControl() As String = New String() {"01200006011 0   00-1", _
                                                           "01200006041 0   00-1", _
                                                           "01200002041 0   00-1"}


        ' ErrList collects one line per skipped row, in both branches, and is shown once after the
        ' Select.
        ErrList = ""
        Select Case TipoDocumento
            Case "Ordini"
                ProgressBar1.Value = 0

                ' The start bound is midnight of the "from" day and the end bound 23:59:59 of the
                ' "to" day, so a picker value of 10:30 on the end day still includes every order
                ' placed later that day.
                SqlSelectCommand1.Parameters(0).Value = New Date(DateTimeDa.Value.Year, DateTimeDa.Value.Month, DateTimeDa.Value.Day, 0, 0, 0)
                SqlSelectCommand1.Parameters(1).Value = New Date(DateTimeA.Value.Year, DateTimeA.Value.Month, DateTimeA.Value.Day, 23, 59, 59)
                daSelOrdFornitori.Fill(DsStat1.SelOrdFornitori)
                ' Maximum equals the fetched row count, but PerformStep runs only for valid rows,
                ' so the bar stops short when rows are skipped.
                ProgressBar1.Maximum = DsStat1.SelOrdFornitori.Rows.Count

                For Each row In DsStat1.SelOrdFornitori.Rows
                    ' A null in any of these four columns skips the whole row: no lookups, no
                    ' commission, no purchase price, no progress step. Provvigione is not in this
                    ' check, which is why the commission test below also allows for null.
                    If row("Importo") Is DBNull.Value Or row("Sconto") Is DBNull.Value Or _
                       row("CodControl") Is DBNull.Value Or row("QEvaso") Is DBNull.Value Then
                        'preparo la lista degli elementi con dati nulli e li separo con CR
                        TmpCliDateString = ""
                        If row("OrdineData") IsNot DBNull.Value Then
                            TmpDate = CType(row("OrdineData"), Date)
                            TmpCliDateString = TmpDate.ToShortDateString
                        End If
                        ' The separator goes before every entry except the first, so the list has
                        ' no leading or trailing line break.
                        If ErrList > "" Then ErrList &= vbCrLf
                        ErrList &= TmpCliDateString & ": " & CStr(row("ModID")) & " " & CStr(row("DescDeu")) & " " & CStr(row("ColDeu")) & " - " & "Kunde Nr. " & CStr(row("CliID"))
                    Else
                        ' Carico i dati del cliente
                        If DsStat1.Clienti.FindByID(CType(row("CliID"), Integer)) Is Nothing Then
                            ' Clients are fetched one at a time and merged into Clienti, which
                            ' acts as a cache: a client repeated across rows is fetched only once
                            ' per load.
                            SqlSelectCommand2.Parameters(0).Value = row("CliID")
                            daClienti.Fill(DsStat1.Clienti)
                        End If

                        ' Aggiorno il campo NazioneCli
                        Dim dRowCli As DataRow
                        dRowCli = DsStat1.Clienti.FindByID(CType(row("CliID"), Integer))
                        ' If the client is still missing after the fetch, NazioneCli keeps the
                        ' value that came with the order row.
                        If dRowCli IsNot Nothing Then row("NazioneCli") = dRowCli("Nazione")

                        If row("NazioneCli") IsNot DBNull.Value Then
                            ResString = CType(row("NazioneCli"), String)
                            ' Each distinct nation is added once, in the order it first appears in
                            ' the data, after the "all nations" entry at index 0.
                            If (Not ComboNazioneCli.Items.Contains(ResString)) Then
                                ComboNazioneCli.Items.Add(ResString)
                            End If
                        End If

                        ' Carico i dati del fornitore
                        If row("ForID") IsNot DBNull.Value Then
                            ' A null ForID is skipped; FindByID needs an Integer key, so only rows
                            ' with a supplier are looked up.
                            If DsStat1.Fornitori.FindByID(CType(row("ForID"), Integer)) Is Nothing Then
                                SqlSelectCommand3.Parameters(0).Value = row("ForID")
                                daFornitori.Fill(DsStat1.Fornitori)
                            End If
                        End If

                        ' Carico i dati del gruppo
                        If DsStat1.TabArtGruppi.FindByID(CType(row("Gruppo"), String)) Is Nothing Then
                            SqlSelectCommand4.Parameters(0).Value = row("Gruppo")
                            daTabArtGruppi.Fill(DsStat1.TabArtGruppi)
                        End If

                        ' Controllo che l'ID agente sia nella combo e nella tabella
                        If row("AgenteID") IsNot DBNull.Value Then
                            ResString = CType(row("AgenteID"), String)
                            If (Not ComboAgente.Items.Contains(ResString)) Then
                                ComboAgente.Items.Add(ResString)
                            End If

                            ' calcolo la provvigione 
                            ' se il CodControl non ha quantità e/o prezzo introddotti 
                            ' allora setto ColorsOk = False e non calcolo la provvigione.
                            ColorsOk = False
                            TmpString = CType(row("CodControl"), String)
                            Dim ColorCode As New CodControl(TmpString)
                            ' Three outcomes: a code with no quantity or price is accepted only if
                            ' it matches an excluded entry; otherwise a code that is not CodTesto
                            ' is accepted; a CodTesto code is refused and gets no commission.
                            If ColorCode.CodNoQtyPrezzo Then
                                ' qui ci sono zeri in uno o più colori tipo D 
                                For j As Integer = 0 To ExcludedCodControl.Length - 1
                                    ' Only the first 11 characters and characters 18 to 19 are
                                    ' compared, so codes differing in positions 11 to 17 still
                                    ' match; TmpString needs at least 20 characters or Substring
                                    ' throws.
                                    If TmpString.Substring(0, 11) = ExcludedCodControl(j).Substring(0, 11) AndAlso _
                                       TmpString.Substring(18, 2) = ExcludedCodControl(j).Substring(18, 2) Then
                                        ColorsOk = True
                                        Exit For
                                    End If
                                Next
                            ElseIf Not ColorCode.CodTesto Then
                                ColorsOk = True
                            End If

                            If ColorsOk Then
                                ' ho controllato le exclude e i colori/tessuti, adesso calcolo la provvigione
                                dRow = DsStat1.TabAgenti.FindByID(ResString)
                                ' A stored non-zero commission is kept; only a zero or null value is
                                ' replaced by the agent rate. An agent not found in TabAgenti
                                ' leaves the row unchanged.
                                If dRow IsNot Nothing AndAlso (row("Provvigione") Is DBNull.Value OrElse CDec(row("Provvigione")) = 0) Then
                                    ' Worked example: Importo 123.45 with a Provvigione1 rate of 3
                                    ' gives 123.45 * 3 / 100 = 3.7035, stored rounded to 3.70.
                                    row("Provvigione") = Math.Round((row("Importo") * dRow("Provvigione1")) / 100, 2)
                                End If
                            End If
                        End If

                        ' Purchase price and amount are filled only when Category is exactly
                        ' "sportswear"; other categories keep the values from the query.
                        If Category = "sportswear" Then

                            ' Aggiorno anche il prezzo e l'importo di acquisto se è una categoria che lo prevede
                            PrezziAcq.PrezziKeys.CodControl = row("CodControl").ToString
                            PrezziAcq.PrezziKeys.ModID = row("ModID").ToString
                            PrezziAcq.PrezziKeys.MisID = row("MisID").ToString
                            PrezziAcq.PrezziKeys.ColID = row("ColID").ToString
                            ' These flags are set again on every row even though they do not
                            ' change between rows, so each Prezzi call sees the same options.
                            PrezziAcq.ChkZeroInSammel = False
                            PrezziAcq.ChkCompoInAllMisure = CompoInAllMisure

                            PrezziAcq.Prezzi()
                            row("PrezzoAcq") = PrezziAcq.PrezziImporti.Prezzo
                            ' ImportoAcq is the purchase unit price times the row quantity, e.g.
                            ' PrezzoAcq 12.50 and Quantita 4 give 50.00.
                            row("ImportoAcq") = CType(row("PrezzoAcq") * row("Quantita"), Decimal)
                        End If

                        ProgressBar1.PerformStep()
                    End If
                Next

                Dim title As String = "Bestellungen vom " & _
                     DateTimeDa.Value.ToShortDateString & _
                     " bis " & DateTimeA.Value.ToShortDateString

                ' The count includes rows skipped for missing data, so TmpDataOk becomes True
                ' whenever the query returned anything, even if every row was listed in ErrList.
                If DsStat1.SelOrdFornitori.Rows.Count > 0 Then
                    TmpDataOk = True
                    DataGridOrdiniDetail.CaptionText = _
                        title & " (" & DsStat1.SelOrdFornitori.Rows.Count.ToString & " Einträge)"
                Else
                    MessageBox.Show("Kein Eintrag gefunden!", title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Case "Fatture"
                ProgressBar1.Value = 0

                ' Same day bounds as in the orders branch: start of the "from" day to 23:59:59 of
                ' the "to" day.
                SqlSelectCommand5.Parameters(0).Value = New Date(DateTimeDa.Value.Year, DateTimeDa.Value.Month, DateTimeDa.Value.Day, 0, 0, 0)
                SqlSelectCommand5.Parameters(1).Value = New Date(DateTimeA.Value.Year, DateTimeA.Value.Month, DateTimeA.Value.Day, 23, 59, 59)
                daSelStatFatture.Fill(DsStat1.SelStatFatture)
                ProgressBar1.Maximum = DsStat1.SelStatFatture.Rows.Count

                For Each row In DsStat1.SelStatFatture.Rows
                    ' This branch also rejects null Quantita, Prezzo and Provvigione, so the later
                    ' CDec on Provvigione and the Quantita multiplication never see a null.
                    If row("Quantita") Is DBNull.Value Or _
                       row("Prezzo") Is DBNull.Value Or _
                       row("Importo") Is DBNull.Value Or _
                       row("Sconto") Is DBNull.Value Or _
                       row("CodControl") Is DBNull.Value Or _
                       row("Provvigione") Is DBNull.Value Then
                        'preparo la lista degli elementi con dati nulli e li separo con CR
                        TmpCliDateString = ""
                        If row("Data") IsNot DBNull.Value Then
                            TmpDate = CType(row("Data"), Date)
                            TmpCliDateString = TmpDate.ToShortDateString
                        End If
                        If ErrList > "" Then ErrList &= vbCrLf
                        ErrList &= TmpCliDateString & ": " & CStr(row("ModID")) & " " & CStr(row("DescDeu")) & " " & CStr(row("ColDeu")) & " - " & "Kunde Nr. " & CStr(row("CliID"))
                    Else
                        ' Carico i dati del cliente
                        If DsStat1.Clienti.FindByID(CType(row("CliID"), Integer)) Is Nothing Then
                            SqlSelectCommand2.Parameters(0).Value = row("CliID")
                            daClienti.Fill(DsStat1.Clienti)
                        End If

                        ' Carico i dati del fornitore
                        If row("ForID") IsNot DBNull.Value Then
                            If DsStat1.Fornitori.FindByID(CType(row("ForID"), Integer)) Is Nothing Then
                                SqlSelectCommand3.Parameters(0).Value = row("ForID")
                                daFornitori.Fill(DsStat1.Fornitori)
                            End If
                        End If

                        ' Aggiorno il campo NazioneCli
                        Dim dRowCli As DataRow
                        dRowCli = DsStat1.Clienti.FindByID(CType(row("CliID"), Integer))
                        If dRowCli IsNot Nothing Then row("NazioneCli") = dRowCli("Nazione")

                        If row("NazioneCli") IsNot DBNull.Value Then
                            ResString = CType(row("NazioneCli"), String)
                            If (Not ComboNazioneCli.Items.Contains(ResString)) Then
                                ComboNazioneCli.Items.Add(ResString)
                            End If
                        End If

                        ' Controllo che l'ID agente sia nella combo e nella tabella
                        If row("AgenteID") IsNot DBNull.Value Then
                            ResString = CType(row("AgenteID"), String)
                            If (Not ComboAgente.Items.Contains(ResString)) Then
                                ComboAgente.Items.Add(ResString)
                            End If

                            ' calcolo la provvigione 
                            ' se il CodControl non ha quantità e/o prezzo introddotti 
                            ' allora setto ColorsOk = False e non calcolo la provvigione.
                            ColorsOk = False
                            TmpString = CType(row("CodControl"), String)
                            Dim ColorCode As New CodControl(TmpString)
                            If ColorCode.CodNoQtyPrezzo Then
                                ' qui ci sono zeri in uno o più colori tipo D 
                                For j As Integer = 0 To ExcludedCodControl.Length - 1
                                    If TmpString.Substring(0, 11) = ExcludedCodControl(j).Substring(0, 11) AndAlso _
                                       TmpString.Substring(18, 2) = ExcludedCodControl(j).Substring(18, 2) Then
                                        ColorsOk = True
                                        Exit For
                                    End If
                                Next
                            ElseIf Not ColorCode.CodTesto Then
                                ColorsOk = True
                            End If

                            If ColorsOk Then
                                ' ho controllato le exclude e i colori/tessuti, adesso calcolo la provvigione
                                dRow = DsStat1.TabAgenti.FindByID(ResString)
                                ' Unlike the orders branch, no null test is needed here because
                                ' null Provvigione rows were already skipped; only a zero
                                ' commission is replaced by the agent rate.
                                If dRow IsNot Nothing AndAlso CDec(row("Provvigione")) = 0 Then
                                    row("Provvigione") = Math.Round((row("Importo") * dRow("Provvigione1")) / 100, 2)
                                End If
                            End If
                        End If

                        ' Aggiorno anche il prezzo e l'importo di acquisto se è una categoria che lo prevede
                        If Category = "sportswear" Then
                            PrezziAcq.PrezziKeys.CodControl = row("CodControl").ToString
                            PrezziAcq.PrezziKeys.ModID = row("ModID").ToString
                            PrezziAcq.PrezziKeys.MisID = row("MisID").ToString
                            PrezziAcq.PrezziKeys.ColID = row("ColID").ToString
                            PrezziAcq.ChkZeroInSammel = False
                            PrezziAcq.ChkCompoInAllMisure = CompoInAllMisure

                            PrezziAcq.Prezzi()
                            row("PrezzoAcq") = PrezziAcq.PrezziImporti.Prezzo
                            row("ImportoAcq") = CType(row("PrezzoAcq") * row("Quantita"), Decimal)
                        End If

                        'controllo che il gruppo sia nella tabella 
                        If DsStat1.TabArtGruppi.FindByID(CType(row("Gruppo"), String)) Is Nothing Then
                            SqlSelectCommand4.Parameters(0).Value = row("Gruppo")
                            daTabArtGruppi.Fill(DsStat1.TabArtGruppi)
                        End If

                        ' Controllo che ci sia la condiz.di pagamento
                        If DsStat1.TabPagamenti.FindByID(CType(row("PagamentoID"), String)) Is Nothing Then
                            SqlSelectCommand6.Parameters(0).Value = row("PagamentoID")
                            daTabPagamenti.Fill(DsStat1.TabPagamenti)
                        End If

                        ' As in the orders branch, the bar advances only for rows that passed the
                        ' null check.
                        ProgressBar1.PerformStep()
                    End If
                Next

                Dim title As String = "Fakturierungen vom " & _
                     DateTimeDa.Value.ToShortDateString & _
                     " bis " & DateTimeA.Value.ToShortDateString

                If DsStat1.SelStatFatture.Rows.Count > 0 Then
                    TmpDataOk = True
                    DataGridFattureDetail.CaptionText = _
                        title & " (" & DsStat1.SelStatFatture.Rows.Count.ToString & " Einträge)"
                Else
                    MessageBox.Show("Kein Eintrag gefunden!", title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

        End Select

        ' All skipped rows from either branch are shown in a single warning after the loop, not
        ' one message per row.
        If ErrList <> "" Then
            MessageBox.Show(ErrList & vbCrLf & "Zeilen wurden ignoriert", "Datenfehler in folgenden Zeilen", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
        End If

        ' IsLoading is reset before FilterChanged and the control assignments below, so handlers
        ' that test it respond to those changes normally.
        IsLoading = False

        If TmpDataOk Then
            ' FilterChanged runs only when data was found; with an empty result the controls stay
            ' as ClearData left them.
            FilterChanged()

            ' Carico dalla configurazione il tipo di dati da visualizzare
            ' non posso scrivere direttamente nelle propriete dei controlli
            ' perchè ho assegnato la filter function agli eventi e altrimenti
            ' eseguo più volte la procedura FilterChanged, per lo stesso motivo 
            ' non posso leggere Cfg all'interno del blocco Select Case che,
            ' ripeto, esegue una chiamata a FilterChanged

            ' Devo ri-verificare necessariamente anche il controllo checkPerCliente
            CheckPerCliente.Checked = Cfg.ReadCfg("StatOrdFattPerCliente")
            RadioSoloImporti.Checked = Cfg.ReadCfg("StatOrdFattSoloImporti")
            RadioSoloRighe.Checked = Cfg.ReadCfg("StatOrdFattSoloRighe")
            RadioRigheImporti.Checked = Cfg.ReadCfg("StatOrdFattRigheImporti")


            ' Controls are enabled only after a load that returned rows.
            SetupControlsEnableState(True)

            ' Cambio il colore delle scrollbar
            ' altrimenti vengono nere
            SetScrollBarEnable(DataGridFattureDetail)
            ' Both grids are adjusted on every successful load, whichever document type was
            ' loaded.
            SetScrollBarEnable(DataGridOrdiniDetail)
        End If

        ' The cursor is restored on every normal path, including the case where no rows were
        ' found.
        Cursor.Current = Cursors.Default

    End Sub

#End Region
#Region " LoadAllCliFor "
    ' ------------------------------------------------------
    '  LoadAllCliFor
    ' ------------------------------------------------------
    Private Sub LoadAllCliFor(ByVal CliForID As Integer, _
                            ByVal CliForDesc As String, _
                            ByVal CFTable As DataTable)

        ' Builds one placeholder row for an "all" choice; the caller supplies the key and the
        ' description, which goes into RagioneSoc.
        Dim row As DataRow

        row = CFTable.NewRow()
        row("ID") = CliForID
        ' DittaID and Piva get empty strings, so the placeholder has values in these columns.
        row("DittaID") = ""
        row("Piva") = ""
        row("RagioneSoc") = CliForDesc
        ' Every placeholder gets Status 128, the same for the client and the supplier table.
        row("Status") = 128
        CFTable.Rows.Add(row)

    End Sub

#End Region

#Region " SetScrollBarEnable "
    ''' <summary>
    ''' Walks only the direct child controls of the given control and sets Enabled on each of them
    ''' whose type is exactly VScrollBar or HScrollBar; nested controls and subclasses of these
    ''' types are not touched. Called for both detail grids after a load.
    ''' </summary>
    Private Sub SetScrollBarEnable(ByVal aControl As System.Windows.Forms.Control)
        Dim ctl As System.Windows.Forms.Control

        For Each ctl In aControl.Controls
            'quando la couleur des barres de défilement des DataGrid
            'devient noires !

            If ctl.GetType Is GetType(VScrollBar) _
            Or ctl.GetType Is GetType(HScrollBar) Then
                ctl.Enabled = True ' this is the key

            End If
        Next
    End Sub

#End Region


End Class
