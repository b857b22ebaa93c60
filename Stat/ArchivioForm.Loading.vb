' Loads archive document lines (quantity, price and amount per customer and article) into three
' statistics tabs of the form: general, customers and articles, each started by its own button
' over a date range. The general tab fills SelArchivio through a data adapter for one whole year.
' The customer and article tabs count the matching lines first to size their progress bars, then
' stream the lines with a reader. For each streamed line, LoadArcElab checks it and copies it into
' the shared ArcElab, resolving linked article codes through GetOriginalControlModMisCol; only
' then do SubLoadDataClienti or SubLoadDataArticoli read ArcElab, so each row needs that call
' order. After loading, the group and color lookup tables are pruned to the collected IDs, and
' ranks or percentages are written into the loaded rows.
Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form



#Region "LoadDataGenerale"
    ''' <summary>
    ''' Loads the whole selected year through daSelArchivio, passes each row to LoadArrayGen, then
    ''' binds the sorted lists to the filter combos. The progress bar first counts three setup
    ''' steps, then is reset to one step per archive row plus one per group and color row: 200 rows,
    ''' 15 groups and 30 colors give a maximum of 245.
    ''' </summary>
    Private Sub butLoadDataGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLoadDataGen.Click
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        ProgressBarGen.Value = 0
        ProgressBarGen.Maximum = 3
        ' Int32.Parse throws if the combo text is not a whole number, so the combo must hold a
        ' valid year before this button is pressed.
        SelAnnoGen = Int32.Parse(ComboAnnoGen.Text)
        ' The year is bounded from 1 Jan 00:00:00 to 31 Dec 23:59:59 inclusive.
        DataInizioGen = New Date(SelAnnoGen, 1, 1, 0, 0, 0)
        DataFineGen = New Date(SelAnnoGen, 12, 31, 23, 59, 59)
        ProgressBarGen.PerformStep()

        ' Cleared before Fill so that rows from a previously loaded year do not stay mixed with
        ' the new ones.
        DsStat1.SelArchivio.Clear()

        SqlSelectCommand1.Parameters("@DataDa").Value = DataInizioGen
        SqlSelectCommand1.Parameters("@DataA").Value = DataFineGen
        daSelArchivio.Fill(DsStat1.SelArchivio)
        ProgressBarGen.PerformStep()
        ' The date pickers are set to the loaded range so that they show what SelArchivio now
        ' holds.
        DateTimeDaGen.Value = DataInizioGen
        DateTimeAGen.Value = DataFineGen

        InitArrayGenerale()
        ProgressBarGen.PerformStep()
        ProgressBarGen.Value = 0
        ProgressBarGen.Maximum = DsStat1.SelArchivio.Rows.Count + DsStat1.TabArtGruppi.Rows.Count + DsStat1.TabColori.Rows.Count

        If DsStat1.SelArchivio.Rows.Count > 0 Then
            For Each ddr As DataRow In DsStat1.SelArchivio.Rows
                LoadArrayGen(ddr)
                ProgressBarGen.PerformStep()
            Next
            ' The lists are sorted before they become DataSource, so each combo shows its entries
            ' in order.
            ArrDocumentiGen.Sort()
            ArrClientiGen.Sort()
            ArrListePrezziGen.Sort()
            ArrNazioniGen.Sort()
            ComboDocumentoGen.DataSource = ArrDocumentiGen
            ComboClientiGen.DataSource = ArrClientiGen
            ComboListePrezziGen.DataSource = ArrListePrezziGen
            ' The display column and the binding sort use the same name built from VarCulture, so
            ' each list is ordered by the text it shows.
            ComboGruppiGen.DisplayMember = "Grup" & VarCulture
            TabArtGruppiBindingSource.Sort = "Grup" & VarCulture
            ComboColoriGen.DisplayMember = "Desc" & VarCulture
            TabColoriBindingSource.Sort = "Desc" & VarCulture
            ComboNazioniGen.DataSource = ArrNazioniGen

            Dim CodRow As DataRow
            ' Removes every group whose ID is not in ArrGruppiGen, so the group combo offers only
            ' the groups collected from the loaded rows. Rows already marked Deleted are skipped
            ' because reading their fields throws.
            For c As Integer = 0 To DsStat1.TabArtGruppi.Rows.Count - 1
                CodRow = DsStat1.TabArtGruppi.Rows(c)
                If CodRow.RowState <> DataRowState.Deleted Then
                    If Not (ArrGruppiGen.Contains(CodRow("ID"))) Then
                        CodRow.Delete()
                    End If
                End If
                ProgressBarGen.PerformStep()
            Next
            ' AcceptChanges turns the rows marked as deleted into real removals from the table.
            DsStat1.TabArtGruppi.AcceptChanges()
            ' The ID list is dropped once pruning is done; any later use needs it built again
            ' first.
            ArrGruppiGen = Nothing
            ' Same pruning for colors, against ArrColoriGen.
            For c As Integer = 0 To DsStat1.TabColori.Rows.Count - 1
                CodRow = DsStat1.TabColori.Rows(c)
                If CodRow.RowState <> DataRowState.Deleted Then
                    If Not (ArrColoriGen.Contains(CodRow("ID"))) Then
                        CodRow.Delete()
                    End If
                End If
                ProgressBarGen.PerformStep()
            Next
            DsStat1.TabColori.AcceptChanges()
            ArrColoriGen = Nothing

            GeneraleEnableControls(True)
        Else
            ' With no rows for the year, the general controls are disabled and a German "no data
            ' found" notice is shown.
            GeneraleEnableControls(False)
            Dim MsgArr() As String = "Es wurden keine Daten gefunden!|Lade Daten".Split("|"c)
            MessageBox.Show(MsgArr(0), MsgArr(1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        RadioModIDBeginGen.Checked = True

        ' IsLoading is lowered only after every control is set and just before FilterGenChanged,
        ' so that call sees the finished state.
        IsLoading = False
        FilterGenChanged()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "LoadDataClienti"
    ''' <summary>
    ''' Streams the lines of the chosen date range one by one. Each line goes through LoadArcElab
    ''' and, if accepted, SubLoadDataClienti. The pruning, ranking and combo steps then work on
    ''' SelArcClienti.
    ''' </summary>
    Private Sub butLoadDataClienti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLoadDataClienti.Click
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        ProgressBarClienti.Value = 0

        InitArrayClienti()
        ClientiEnableControls(True)

        DsStat1.SelArcClienti.Clear()
        Dim TmpCmd As New SqlClient.SqlCommand
        ' A separate connection from the same connection string is needed because
        ' GetOriginalControlModMisCol opens SqlConn and runs its own readers while this reader is
        ' still open.
        Dim TmpConn As New SqlClient.SqlConnection(SqlConn.ConnectionString)
        TmpCmd.Connection = TmpConn
        TmpCmd.Parameters.AddWithValue("@DataDa", DateTimeDaClienti.Value)
        TmpCmd.Parameters.AddWithValue("@DataA", DateTimeAClienti.Value)
        ' Uses the same WHERE clause as the main query, so the count matches the number of Read
        ' calls below.
        Dim MasterCmd As String = "SELECT COUNT (*) FROM SelArchivio WHERE (DataDoc >= @DataDa) AND (DataDoc <= @DataA) AND (Quantita <> 0)"
        TmpCmd.CommandText = MasterCmd
        Dim TmpReader As SqlClient.SqlDataReader
        TmpConn.Open()
        Dim TmpInt As Integer = CType(TmpCmd.ExecuteScalar(), Integer)
        ' One step per line plus three for the group, color and ranking steps: 500 lines give a
        ' maximum of 503.
        ProgressBarClienti.Maximum = TmpInt + 3
        MasterCmd = "SELECT  ID, DataDoc, CliID, RagioneSoc, ModID, MisID, ColID, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, " & vbCrLf & _
            "Gruppo, TabID, Sconto, Valuta, Cambio, CodControl, DescUnica FROM SelArchivio " & _
            "WHERE (DataDoc >= @DataDa) AND (DataDoc <= @DataA) AND (Quantita <> 0) " & _
            "ORDER BY CliID, ModID"
        TmpCmd.CommandText = MasterCmd
        TmpReader = TmpCmd.ExecuteReader
        ' LoadArcElab must fill ArcElab before SubLoadDataClienti reads it. A rejected line still
        ' advances the bar.
        While TmpReader.Read()
            If LoadArcElab(TmpReader, "clienti") Then SubLoadDataClienti()
            ProgressBarClienti.PerformStep()
        End While
        ' The reader is closed before its connection, which is opened per load and not shared.
        TmpReader.Close()
        TmpConn.Close()
        If DsStat1.SelArcClienti.Rows.Count > 0 Then
            ArrClientiClienti.Sort()
            ComboClientiClienti.DataSource = ArrClientiClienti
            ComboGruppiClienti.DisplayMember = "Grup" & VarCulture
            TabArtGruppiCliBindingSource.Sort = "Grup" & VarCulture
            ComboColoriCli.DisplayMember = "Desc" & VarCulture
            TabColoriCliBindingSource.Sort = "Desc" & VarCulture

            Dim CodRow As DataRow

            For c As Integer = 0 To DsStat1.TabArtGruppiCli.Rows.Count - 1
                CodRow = DsStat1.TabArtGruppiCli.Rows(c)
                If CodRow.RowState <> DataRowState.Deleted Then
                    If Not (ArrGruppiClienti.Contains(CodRow("ID"))) Then
                        CodRow.Delete()
                    End If
                End If
            Next
            DsStat1.TabArtGruppiCli.AcceptChanges()
            ArrGruppiClienti = Nothing
            ' FindStringExact returns -1 if AllGruppi is not in the list, which leaves the combo
            ' with no selection.
            ComboGruppiClienti.SelectedIndex = ComboGruppiClienti.FindStringExact(AllGruppi)
            ProgressBarClienti.PerformStep()

            For c As Integer = 0 To DsStat1.TabColoriCli.Rows.Count - 1
                CodRow = DsStat1.TabColoriCli.Rows(c)
                If CodRow.RowState <> DataRowState.Deleted Then
                    If Not (ArrColoriClienti.Contains(CodRow("ID"))) Then
                        CodRow.Delete()
                    End If
                End If
            Next
            DsStat1.TabColoriCli.AcceptChanges()
            ArrColoriClienti = Nothing
            ComboColoriCli.SelectedIndex = ComboColoriCli.FindStringExact(AllColori)

            ProgressBarClienti.PerformStep()

            ' Only in sum mode are the rows numbered 1 to n, in the binding source's current
            ' order. The filter is cleared first so that every row gets a rank.
            If RadioClientiSomme.Checked = True Then
                SelArcClientiBindingSource.Filter = ""
                Dim Rank As Integer = 0
                For Each Drv As DataRowView In SelArcClientiBindingSource
                    Rank += 1
                    Drv("Rank") = Rank
                Next
                SelArcClientiBindingSource.Position = 0

                ComboClientiClienti.SelectedIndex = ComboClientiClienti.FindStringExact(AllClienti)
            End If
            ' Third extra step, reached whether or not ranking ran.
            ProgressBarClienti.PerformStep()
        Else
            ' With no lines in the range, the customer controls are disabled again after being
            ' enabled at the start.
            ClientiEnableControls(False)
            Dim MsgArr() As String = "Es wurden keine Daten gefunden!|Lade Daten".Split("|"c)
            MessageBox.Show(MsgArr(0), MsgArr(1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        RadioModIDBeginCli.Checked = True

        IsLoading = False
        FilterCliChanged()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "LoadDataArticoli"
    ''' <summary>
    ''' Same flow as the customer load, but it reads the Archivio table with fewer columns and
    ''' always computes ranks plus year-to-year percentages.
    ''' </summary>
    Private Sub butLoadDataArticoli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLoadDataArticoli.Click
        IsLoading = True
        Cursor.Current = Cursors.WaitCursor

        ProgressBarArticoli.Value = 0

        InitArrayArticoli()
        ArticoliEnableControls(True)

        DsStat1.SelArcArticoli.Clear()
        Dim TmpCmd As New SqlClient.SqlCommand
        Dim TmpConn As New SqlClient.SqlConnection(SqlConn.ConnectionString)
        TmpCmd.Connection = TmpConn
        TmpCmd.Parameters.AddWithValue("@DataDa", DateTimeDaArticoli.Value)
        TmpCmd.Parameters.AddWithValue("@DataA", DateTimeAArticoli.Value)
        Dim MasterCmd As String = "SELECT COUNT (*) FROM Archivio WHERE (DataDoc >= @DataDa) AND (DataDoc <= @DataA) AND (Quantita <> 0)"
        TmpCmd.CommandText = MasterCmd
        Dim TmpReader As SqlClient.SqlDataReader
        TmpConn.Open()
        Dim TmpInt As Integer = CType(TmpCmd.ExecuteScalar(), Integer)
        ProgressBarArticoli.Maximum = TmpInt + 3
        MasterCmd = "SELECT  ID, DataDoc, CliID, ModID, MisID, ColID, DescMod, DescMis, DescCol, Quantita, Prezzo, Importo, " & vbCrLf & _
            "Gruppo, CodControl FROM Archivio " & _
            "WHERE (DataDoc >= @DataDa) AND (DataDoc <= @DataA) AND (Quantita <> 0) " & _
            " ORDER BY CliID, ModID"
        TmpCmd.CommandText = MasterCmd
        TmpReader = TmpCmd.ExecuteReader
        While TmpReader.Read()
            If LoadArcElab(TmpReader, "articoli") Then SubLoadDataArticoli()
            ProgressBarArticoli.PerformStep()
        End While
        TmpReader.Close()
        TmpConn.Close()
        If DsStat1.SelArcArticoli.Rows.Count > 0 Then
            ComboGruppiArticoli.DisplayMember = "Grup" & VarCulture
            TabArtGruppiArtBindingSource.Sort = "Grup" & VarCulture
            ComboColoriArt.DisplayMember = "Desc" & VarCulture
            TabColoriArtBindingSource.Sort = "Desc" & VarCulture

            Dim CodRow As DataRow

            For c As Integer = 0 To DsStat1.TabArtGruppiArt.Rows.Count - 1
                CodRow = DsStat1.TabArtGruppiArt.Rows(c)
                If CodRow.RowState <> DataRowState.Deleted Then
                    If Not (ArrGruppiArticoli.Contains(CodRow("ID"))) Then
                        CodRow.Delete()
                    End If
                End If
            Next
            DsStat1.TabArtGruppiArt.AcceptChanges()
            ArrGruppiArticoli = Nothing
            ComboGruppiArticoli.SelectedIndex = ComboGruppiArticoli.FindStringExact(AllGruppi)
            ProgressBarArticoli.PerformStep()

            For c As Integer = 0 To DsStat1.TabColoriArt.Rows.Count - 1
                CodRow = DsStat1.TabColoriArt.Rows(c)
                If CodRow.RowState <> DataRowState.Deleted Then
                    If Not (ArrColoriArticoli.Contains(CodRow("ID"))) Then
                        CodRow.Delete()
                    End If
                End If
            Next
            DsStat1.TabColoriArt.AcceptChanges()
            ArrColoriArticoli = Nothing
            ComboColoriArt.SelectedIndex = ComboColoriArt.FindStringExact(AllColori)
            ProgressBarArticoli.PerformStep()

            ' Every row gets a rank. For each comparison year C from 1 to NumericNumAnniArt minus
            ' 1, Percent C holds the relative change of QuantitaA0 against QuantitaA C.
            Dim Rank As Integer = 0
            Dim Dif As Single = 0
            SelArcArticoliBindingSource.Filter = ""
            For Each Drv As DataRowView In SelArcArticoliBindingSource
                Rank += 1
                With Drv
                    .Item("Rank") = Rank
                    ' With one year there is nothing to compare, so only the rank is written.
                    If NumericNumAnniArt.Value > 1 Then
                        For C As Integer = 1 To Convert.ToInt32(NumericNumAnniArt.Value - 1)
                            If Not (.Item("QuantitaA" & C) Is DBNull.Value) And Not (.Item("QuantitaA0") Is DBNull.Value) Then
                                If CType(.Item("QuantitaA" & C), Single) <> 0 AndAlso .Item("QuantitaA0") <> 0 Then
                                    If .Item("QuantitaA0") <> .Item("QuantitaA" & C) Then
                                        ' QuantitaA0 = 120 and QuantitaA1 = 100 give (120 - 100) /
                                        ' 100 = 0.2. Null, zero or equal values leave Percent
                                        ' unset, which also avoids dividing by zero.
                                        Dif = (.Item("QuantitaA0") - .Item("QuantitaA" & C)) / .Item("QuantitaA" & C)
                                        .Item("Percent" & C) = Dif
                                    End If
                                End If
                            End If
                        Next
                    End If
                End With
            Next
            SelArcArticoliBindingSource.Position = 0
            ProgressBarArticoli.PerformStep()
        Else
            ArticoliEnableControls(False)
            Dim MsgArr() As String = "Es wurden keine Daten gefunden!|Lade Daten".Split("|"c)
            MessageBox.Show(MsgArr(0), MsgArr(1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        RadioModIDBeginArt.Checked = True

        IsLoading = False
        FilterArtChanged()
        Cursor.Current = Cursors.Default
    End Sub
#End Region

#Region "LoadArchivioElab"
    ''' <summary>
    ''' On success it overwrites the single shared ArcElab with this line, so the caller must use it
    ''' before the next Read.
    ''' </summary>
    Private Function LoadArcElab(ByVal ddr As SqlClient.SqlDataReader, ByVal TipoLoad As String) As Boolean
        ' A line is used only if all five fields are non-null. Otherwise ArcElab is left unchanged,
        ' an error is shown for that line and False tells the caller to skip it.
        If Not (ddr("CodControl") Is DBNull.Value) And Not (ddr("ModID") Is DBNull.Value) And _
        Not (ddr("MisID") Is DBNull.Value) And Not (ddr("ColID") Is DBNull.Value) And _
        Not (ddr("DescMis") Is DBNull.Value) Then
            ' The IDs, CodControl and DescMis are taken from the resolved array, which may point
            ' at a linked article. The other fields come straight from the reader.
            Dim FullArray() As String = GetOriginalControlModMisCol(ddr("CodControl"), ddr("ModID"), ddr("MisID"), ddr("ColID"), ddr("DescMis"))
            With ArcElab
                .CliID = ddr("CliID")
                .DataDoc = ddr("DataDoc")
                .ModID = FullArray(1)
                .MisID = FullArray(2)
                .ColID = FullArray(3)
                .DescMod = ddr("DescMod")
                .DescMis = FullArray(4)
                ' A null color description becomes the placeholder "undefiniert" rather than
                ' failing the line.
                .DescCol = "undefiniert"
                If Not (ddr("DescCol") Is DBNull.Value) Then .DescCol = ddr("DescCol")
                .Quantita = ddr("Quantita")
                .Prezzo = ddr("Prezzo")
                .Importo = ddr("Importo")
                .Gruppo = ddr("Gruppo")
                .CodControl = FullArray(0)
                ' The customer-only fields are read only for "clienti", because the article query
                ' does not select RagioneSoc, Valuta or DescUnica, and asking the reader for a
                ' missing column throws.
                If TipoLoad = "clienti" Then
                    .RagioneSoc = ddr("RagioneSoc")
                    .Valuta = ddr("Valuta")
                    .DescUnica = ""
                    If Not (ddr("DescUnica") Is DBNull.Value) Then .DescUnica = ddr("DescUnica")
                End If
            End With
            Return True
        Else
            Dim MsgArr() As String = "enthält einen Datenfehler und wurde übersprungen|Lade Daten".Split("|"c)
            ' If DataDoc or CliID cannot be turned into text, the exception message replaces the
            ' line details, so the error box is still shown.
            Try
                MsgArr(0) = "Eine Zeile im Dokument vom " & CDate(ddr("DataDoc")).ToString & ", Kunde Nr. " & ddr("CliID") & vbCrLf & MsgArr(0)
            Catch ex As Exception
                MsgArr(0) = ex.Message & vbCrLf & MsgArr(0)
            End Try
            MessageBox.Show(MsgArr(0), MsgArr(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns {CodControl, ModID, MisID, ColID, DescMis}, unchanged unless the code's LinkArticolo
    ''' flag is set. In that case a first query may replace the IDs with linked ones, and a second
    ''' query reads CodControl and MisCm for the resulting IDs.
    ''' </summary>
    Private Function GetOriginalControlModMisCol(ByVal CodControl As String, ByVal ModID As String, _
                                                ByVal MisID As String, ByVal ColID As String, _
                                                ByVal DescMis As String) As String()

        Dim ThisControl As New Config.CodControl(CodControl)
        Dim ReturnArray() As String = {CodControl, ModID, MisID, ColID, DescMis}

        If ThisControl.LinkArticolo Then
            Dim ComStr As String = ""
            Dim TmpCmd As New SqlClient.SqlCommand(ComStr, SqlConn)
            Dim TmpReader As SqlClient.SqlDataReader

            ComStr = "SELECT LinkModID, LinkMisID, LinkColID, CodControl FROM ArtDetail " & _
                     "WHERE (ModID=@ModID) " & _
                     "AND (MisID=@MisID) " & _
                     "AND (ColID=@ColID)"

            TmpCmd.CommandText = ComStr
            TmpCmd.Parameters.AddWithValue("@ModID", ModID)
            TmpCmd.Parameters.AddWithValue("@MisID", MisID)
            TmpCmd.Parameters.AddWithValue("@ColID", ColID)
            ' SqlConn must be closed on entry, since Open throws on an already open connection. It
            ' is closed again before returning.
            SqlConn.Open()
            TmpReader = TmpCmd.ExecuteReader(CommandBehavior.SingleRow)
            TmpReader.Read()
            ' HasRows reflects the result set even after Read, so with no ArtDetail row the passed
            ' IDs stay in place.
            If TmpReader.HasRows Then
                ' Linked MisID and ColID are used only when a linked ModID exists. Each one falls
                ' back to the passed value when null.
                If Not (TmpReader("LinkModID") Is DBNull.Value) Then
                    ReturnArray(1) = TmpReader("LinkModID")
                    If Not (TmpReader("LinkMisID") Is DBNull.Value) Then
                        ReturnArray(2) = TmpReader("LinkMisID")
                    End If
                    If Not (TmpReader("LinkColID") Is DBNull.Value) Then
                        ReturnArray(3) = TmpReader("LinkColID")
                    End If
                End If
            End If

            TmpReader.Close()
            ComStr = "SELECT CodControl, MisCm FROM ArtDetail " & _
            "WHERE (ModID=@ModID) " & _
            "AND (MisID=@MisID) " & _
            "AND (ColID=@ColID)"

            TmpCmd.CommandText = ComStr
            ' The second lookup targets the linked article if one was found, otherwise the same
            ' article again.
            TmpCmd.Parameters("@ModID").Value = ReturnArray(1)
            TmpCmd.Parameters("@MisID").Value = ReturnArray(2)
            TmpCmd.Parameters("@ColID").Value = ReturnArray(3)
            TmpReader = TmpCmd.ExecuteReader(CommandBehavior.SingleRow)
            TmpReader.Read()
            ' When found, CodControl and the measure text are replaced by the resolved article's
            ' CodControl and MisCm.
            If TmpReader.HasRows Then
                ReturnArray(0) = TmpReader("CodControl")
                ReturnArray(4) = TmpReader("MisCm")
            End If
            TmpReader.Close()
            SqlConn.Close()

        End If
        Return (ReturnArray)
    End Function
#End Region

#Region "LoadSubData"
    ''' <summary>
    ''' Works on the ArcElab just filled by LoadArcElab. ArrRaggrupArt and CompoLoadedCount are
    ''' reset per line, so the check below reflects only this line.
    ''' </summary>
    Private Sub SubLoadDataClienti()
        Dim TmpStr As String = ""
        ArrRaggrupArt = New ArrayList
        CompoLoadedCount = 0

        If CheckModelliRaggrArtCli.Checked Then
            ' The grouped-article path applies only when the checkbox is set, the code has
            ' CodRaggrArticoli and no GestPrezzi, and TabArtComponenti has rows.
            If New Config.CodControl(ArcElab.CodControl).CodRaggrArticoli And Not (New Config.CodControl(ArcElab.CodControl).GestPrezzi) Then
                If DsStat1.TabArtComponenti.Rows.Count > 0 Then
                    TmpStr = ModelliRaggrArticoli("clienti", ArcElab.ModID, ArcElab.MisID, ArcElab.ColID)
                End If
            End If
        End If
        ' When CompoLoadedCount is above zero, the line is still added with quantity 0, keeping
        ' its price and amount. Otherwise it is added with its full quantity.
        If CompoLoadedCount > 0 Then
            LoadSelArcClienti(ArcElab.ModID, ArcElab.MisID, ArcElab.ColID, 0, ArcElab.Prezzo, ArcElab.Importo, _
                               ArcElab.DescMod, ArcElab.DescMis, ArcElab.DescCol)
            If TmpStr <> "" Then
                MsgBox("Es sind Fehler in der Aufteilung der Sammelkodexe aufgetreten: möglicherweise ist die Stückzahl falsch!" & vbCrLf & TmpStr)
            End If
        Else
            LoadSelArcClienti(ArcElab.ModID, ArcElab.MisID, ArcElab.ColID, ArcElab.Quantita, ArcElab.Prezzo, ArcElab.Importo, _
                               ArcElab.DescMod, ArcElab.DescMis, ArcElab.DescCol)
        End If
    End Sub

    ''' <summary>
    ''' Same as the customer version, but without the GestPrezzi condition.
    ''' </summary>
    Private Sub SubLoadDataArticoli()
        Dim TmpStr As String = ""
        ArrRaggrupArt = New ArrayList
        CompoLoadedCount = 0

        If CheckModelliRaggrArtArt.Checked Then
            If New Config.CodControl(ArcElab.CodControl).CodRaggrArticoli Then
                If DsStat1.TabArtComponenti.Rows.Count > 0 Then
                    TmpStr = ModelliRaggrArticoli("articoli", ArcElab.ModID, ArcElab.MisID, ArcElab.ColID)
                End If
            End If
        End If
        ' When CompoLoadedCount is above zero, the line itself is not added to the article data at
        ' all; only a non-empty TmpStr produces a warning.
        If CompoLoadedCount > 0 Then
            If TmpStr <> "" Then
                MsgBox("Es sind Fehler in der Aufteilung der Sammelkodexe aufgetreten: möglicherweise ist die Stückzahl falsch!" & vbCrLf & TmpStr)
            End If
        Else
            LoadSelArcArticoli(ArcElab.ModID, ArcElab.MisID, ArcElab.ColID, ArcElab.Quantita, ArcElab.Prezzo, ArcElab.Importo, _
                               ArcElab.DescMod, ArcElab.DescMis, ArcElab.DescCol)
        End If
    End Sub
#End Region

End Class
