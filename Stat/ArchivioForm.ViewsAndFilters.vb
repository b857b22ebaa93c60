' Expands a grouped article into its component articles and adds each one to a per-client or
' per-article summary table, reads descriptions from the database, and builds the row filters for
' three views (general, clients, articles). ModelliRaggrArticoli calls itself for components that
' are groups too, and it calls LoadSelArcClienti or LoadSelArcArticoli for the others. The shared
' state is ArrRaggrupArt (the chain of ModIDs being expanded), ArcElab (the current record
' supplying quantity, year and client data) and SqlConn, which each query opens and closes. Each
' Filter*Changed method does nothing while IsLoading is set, and otherwise sets its
' BindingSource.Filter and then recomputes that view's totals.
Imports System.Data.SqlClient
Imports Stat.Module1
Imports Config
Imports GetPrezzi.Module1
Imports ControlsDorribex

Partial Public Class ArchivioForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads ModID's component rows from DsStat1.TabArtComponenti, resolves each component's MisID
    ''' and ColID, then loads or expands it. Returns "" on success or the first error text met.
    ''' ArrRaggrupArt holds the chain of ModIDs being expanded, so a component already in the chain
    ''' stops the expansion; a chain like A→B→A ends with an error instead of endless recursion.
    ''' ModID is removed again on both return paths, so the list is back to its earlier state when
    ''' the call returns.
    ''' </summary>
    Private Function ModelliRaggrArticoli(TipoLoad As String, ModID As String, MisID As String, ColID As String) As String

        Dim errTesto As String = ""

        ' Added before the components are scanned, so a component equal to ModID itself or to any
        ' ancestor counts as a duplicate.
        ArrRaggrupArt.Add(ModID)
        Dim CompoDupl As String = ""

        ' Components are copied to a local table first, so the whole list is checked for
        ' duplicates before any component is loaded; a duplicate found midway therefore loads
        ' nothing.
        Dim TabCompo As New DataTable
        TabCompo.Columns.Add("CompoID", GetType(String))
        TabCompo.Columns.Add("QCompo", GetType(Single))
        TabCompo.Columns.Add("MisCompo", GetType(String))
        TabCompo.Columns.Add("ColCompo", GetType(String))


        ' Ends as 0 when no component row matched, -1 when a duplicate stopped the scan (CompoDupl
        ' names it), and 1 otherwise.
        Dim nCompo As Integer = 0

        Dim compo As DataView
        compo = New DataView(DsStat1.TabArtComponenti, "ModID ='" & ModID & "'", "", DataViewRowState.CurrentRows)

        For Each Mcompo As DataRowView In compo
            If ArrRaggrupArt.Contains(CStr(Mcompo("CompoID"))) Then
                CompoDupl = CStr(Mcompo("CompoID"))
                nCompo = -1
                Exit For
            End If
            Dim rowCompo As DataRow = TabCompo.NewRow
            rowCompo("CompoID") = Mcompo("CompoID")
            rowCompo("QCompo") = Mcompo("QCompo")
            rowCompo("MisCompo") = Mcompo("MisCompo")
            rowCompo("ColCompo") = Mcompo("ColCompo")
            TabCompo.Rows.Add(rowCompo)
            nCompo = 1
        Next

        ' The message language follows VarCulture: "Deu" gives the German text and any other value
        ' gives the Italian text; 0 reports missing components, -1 names the duplicate.
        If nCompo <> 1 Then
            Select Case VarCulture
                Case "Deu"
                    If nCompo = 0 Then
                        errTesto = ModID & ":   in der Komponententabelle nicht vorhanden!"
                    Else
                        errTesto = "Sammelkodex '" & ModID & "' kann nicht '" & CompoDupl & "' entahlten!"
                    End If
                Case Else
                    If nCompo = 0 Then
                        errTesto = ModID & ":   non trovato nella tabella componenti!"
                    Else
                        errTesto = " raggruppamento articoli '" & ModID & "' non può contenere '" & CompoDupl & "' !"
                    End If
            End Select


            TabCompo.Dispose()
            ' Removed on the error path as well, so the caller can go on with its remaining
            ' components and see a consistent chain.
            ArrRaggrupArt.Remove(ModID)


            Return errTesto
        Else
            For Each rowCompo As DataRow In TabCompo.Rows

                Dim retMod As String = ""
                Dim DescMod As String = ""
                Dim DescMis As String = ""
                Dim DescCol As String = ""


                Dim RetMis As String = ""
                ' A DBNull MisCompo or ColCompo becomes "", which means no override rule, and the
                ' parent's MisID or ColID is kept below.
                If rowCompo("MisCompo") IsNot DBNull.Value Then RetMis = rowCompo("MisCompo")

                Dim RetCol As String = ""
                If rowCompo("ColCompo") IsNot DBNull.Value Then RetCol = rowCompo("ColCompo")

                Dim sqlDr As SqlDataReader
                ' The description column name is built from VarCulture, so Modelli needs a Desc
                ' column for each culture value in use.
                Dim sqlStr As String = "SELECT TabArtTipi.CodControl, Modelli.Desc" & VarCulture & " AS DescMod FROM Modelli INNER JOIN TabArtTipi ON Modelli.Tipo = TabArtTipi.ID WHERE Modelli.ID = @CompoID"
                Dim sqlComm As New SqlCommand(sqlStr, SqlConn)
                sqlComm.Parameters.AddWithValue("@CompoID", CStr(rowCompo("CompoID")))
                ' The connection is opened and closed around each reader, so SqlConn must be
                ' closed on entry; the recursive call further down runs only after it is closed
                ' again.
                SqlConn.Open()
                sqlDr = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
                sqlDr.Read()
                ' When the component has no Modelli/TabArtTipi row, retMod stays "" and the
                ' component is skipped without an error.
                If sqlDr.HasRows Then
                    retMod = sqlDr("CodControl")
                    DescMod = sqlDr("DescMod")
                End If
                sqlDr.Close()
                SqlConn.Close()

                If retMod <> "" Then

                    ' "-" is the MisID or ColID used when the component's CodControl does not set
                    ' ArtMisura or ArtColore; "" means the component is dropped.
                    Dim ArtID As String = "-"
                    Dim ColoreID As String = "-"

                    ' The component takes the parent's MisID unless MisCompo has a rule for it.
                    ' Rules are ";"-separated "key=value" entries, and key "*" or a key equal to
                    ' MisID matches. A matched entry without "=" or with value "skip" gives "".
                    ' Example: MisCompo "80=90;*=skip" with MisID "80" gives ArtID "90", and with
                    ' MisID "100" gives "", so the component is not loaded.
                    If New CodControl(retMod).ArtMisura Then
                        ArtID = MisID
                        If RetMis <> "" Then
                            Dim ElemSplitMis() As String

                            ElemSplitMis = RetMis.Split(";")

                            For i = 0 To ElemSplitMis.Length - 1
                                Dim ElemSplitArt() As String
                                ElemSplitArt = ElemSplitMis(i).Split("=")

                                ' Exit For makes the first matching entry win, so a "*" placed
                                ' before a specific key hides it.
                                If ElemSplitArt(0) = "*" Or ElemSplitArt(0) = MisID Then
                                    If ElemSplitArt.Length = 1 OrElse ElemSplitArt(1) = "skip" Then
                                        ArtID = ""
                                    Else
                                        ArtID = ElemSplitArt(1)
                                    End If
                                    Exit For
                                End If

                            Next
                        End If
                    End If


                    ' The same rule format and matching as for sizes, applied to ColCompo against
                    ' the parent's ColID.
                    If New CodControl(retMod).ArtColore Then
                        ColoreID = ColID
                        If RetCol <> "" Then
                            Dim ElemSplitCol() As String

                            ElemSplitCol = RetCol.Split(";")

                            For i = 0 To ElemSplitCol.Length - 1
                                Dim ElemSplitArt() As String
                                ElemSplitArt = ElemSplitCol(i).Split("=")

                                If ElemSplitArt(0) = "*" Or ElemSplitArt(0) = ColID Then
                                    If ElemSplitArt.Length = 1 OrElse ElemSplitArt(1) = "skip" Then
                                        ColoreID = ""
                                    Else
                                        ColoreID = ElemSplitArt(1)
                                    End If
                                    Exit For
                                End If

                            Next
                        End If
                    End If


                    ' A "skip" result from either rule drops the component here; only components
                    ' with both values set are looked up and loaded.
                    If ArtID <> "" And ColoreID <> "" Then

                        ' sqlComm is reused and still carries @CompoID, so only @MisID and @ColID
                        ' are added; a new command is made for each component, so parameters do
                        ' not pile up across iterations.
                        sqlStr = "SELECT ArtDetail.CodControl, ArtDetail.MisCm AS DescMis, TabColori.Desc" & VarCulture & " AS DescCol FROM ArtDetail INNER JOIN TabColori ON ArtDetail.ColID = TabColori.ID WHERE (ModID = @CompoID AND MisID = @MisID AND ColID = @ColID)"
                        sqlComm.CommandText = sqlStr
                        sqlComm.Parameters.AddWithValue("@MisID", ArtID)
                        sqlComm.Parameters.AddWithValue("@ColID", ColoreID)
                        SqlConn.Open()
                        sqlDr = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
                        sqlDr.Read()
                        ' Without an ArtDetail row, retMod keeps the Modelli CodControl and
                        ' DescMis/DescCol stay "", yet the component is still loaded below.
                        If sqlDr.HasRows Then
                            retMod = sqlDr("CodControl")
                            DescMis = sqlDr("DescMis")
                            DescCol = sqlDr("DescCol")
                        End If
                        sqlDr.Close()
                        SqlConn.Close()


                        ' For "clienti", a grouped component is expanded only when GestPrezzi is
                        ' False; with GestPrezzi True it is loaded as one line of its own.
                        If TipoLoad = "clienti" Then
                            If New CodControl(retMod).CodRaggrArticoli And New CodControl(retMod).GestPrezzi = False Then
                                ' The resolved ArtID and ColoreID become the child's MisID and
                                ' ColID; only the first error is kept, and the remaining
                                ' components still load.
                                Dim errSub As String = ModelliRaggrArticoli(TipoLoad, rowCompo("CompoID"), ArtID, ColoreID)
                                If errTesto = "" Then errTesto = errSub
                            Else
                                ' The quantity is QCompo times ArcElab.Quantita (QCompo 2 with
                                ' Quantita 3 adds 6), while price and amount are 0, so component
                                ' lines add quantity only. CompoLoadedCount counts loaded lines
                                ' across all recursion levels.
                                LoadSelArcClienti(rowCompo("CompoID"), ArtID, ColoreID, CSng(rowCompo("QCompo")) * ArcElab.Quantita, 0, 0, DescMod, DescMis, DescCol)
                                CompoLoadedCount += 1
                            End If
                        End If
                        If TipoLoad = "articoli" Then
                            ' For "articoli", any grouped component is expanded, whatever its
                            ' GestPrezzi value.
                            If New CodControl(retMod).CodRaggrArticoli Then
                                Dim errSub As String = ModelliRaggrArticoli(TipoLoad, rowCompo("CompoID"), ArtID, ColoreID)
                                If errTesto = "" Then errTesto = errSub
                            Else
                                LoadSelArcArticoli(rowCompo("CompoID"), ArtID, ColoreID, CSng(rowCompo("QCompo")) * ArcElab.Quantita, 0, 0, DescMod, DescMis, DescCol)
                                CompoLoadedCount += 1
                            End If
                        End If

                    End If

                End If

            Next

            TabCompo.Dispose()
            ArrRaggrupArt.Remove(ModID)
            Return errTesto

        End If

    End Function

    ''' <summary>
    ''' Adds Quantita and Importo to the SelArcClienti row keyed by ArcElab.CliID, ModID, MisID and
    ''' ColID, creating the row with zero values on first use. In sums mode the key collapses to "*"
    ''' for ModID/MisID/ColID, giving one row per client, and the amount goes to a year column.
    ''' </summary>
    Private Sub LoadSelArcClienti(ModID As String, MisID As String, ColID As String, Quantita As Single, Prezzo As Decimal, Importo As Decimal, DescMod As String, DescMis As String, DescCol As String)

        Dim ColName As String = "Importo"
        Dim valYear As Integer
        Dim valMonth As Integer

        If RadioClientiSomme.Checked = True Then
            ModID = "*"
            MisID = "*"
            ColID = "*"
            Prezzo = 0

            valYear = ArcElab.DataDoc.Year

            ' With selected year Y, year Y-1 goes to ImportoA1 and so on up to Y-4 to ImportoA4; Y
            ' and any other year keep the default column Importo.
            Select Case valYear
                Case SelAnnoClienti - 1
                    ColName = "ImportoA1"
                Case SelAnnoClienti - 2
                    ColName = "ImportoA2"
                Case SelAnnoClienti - 3
                    ColName = "ImportoA3"
                Case SelAnnoClienti - 4
                    ColName = "ImportoA4"
            End Select

            ' Quantity counts only for documents of the selected year, so it matches that year's
            ' Importo column.
            If valYear <> SelAnnoClienti Then Quantita = 0
        End If

        Dim rowFind As DataRow = DsStat1.SelArcClienti.FindByCliIDModIDMisIDColID(ArcElab.CliID, ModID, MisID, ColID)
        If rowFind Is Nothing Then
            rowFind = DsStat1.SelArcClienti.NewRow
            With rowFind
                .Item("CliID") = ArcElab.CliID
                .Item("ModID") = ModID
                .Item("MisID") = MisID
                .Item("ColID") = ColID
                .Item("Quantita") = 0.0F
                .Item("Prezzo") = 0D
                .Item("Importo") = 0D
                .Item("DescMod") = DescMod
                .Item("DescMis") = DescMis
                .Item("DescCol") = DescCol
                .Item("Gruppo") = ArcElab.Gruppo
                .Item("RagioneSoc") = ArcElab.RagioneSoc
                .Item("Valuta") = ArcElab.Valuta
                .Item("DescUnica") = ArcElab.DescUnica
                ' Year columns ImportoA1 up to NumericNumAnniCli − 1 start at 0, so the additions
                ' below begin from a number.
                For i As Short = 1 To CShort(NumericNumAnniCli.Value - 1)
                    .Item("ImportoA" & i) = 0D
                Next
            End With

            DsStat1.SelArcClienti.Rows.Add(rowFind)

            ' Distinct client names, groups and colour IDs are recorded only when a new row is
            ' created.
            If ArrClientiClienti.Contains(ArcElab.RagioneSoc) = False Then ArrClientiClienti.Add(ArcElab.RagioneSoc)
            If ArrGruppiClienti.Contains(ArcElab.Gruppo) = False Then ArrGruppiClienti.Add(ArcElab.Gruppo)
            If ArrColoriClienti.Contains(ColID) = False Then ArrColoriClienti.Add(ColID)

        End If

        With rowFind
            .Item("Quantita") = .Item("Quantita") + Quantita
            .Item(ColName) = .Item(ColName) + Importo
        End With

        ' In detail mode Prezzo is recomputed after each addition as the running amount divided by
        ' quantity, rounded to 2 decimals; Importo 150 over Quantita 4 gives 37.50. A zero
        ' quantity leaves Prezzo as it was.
        If RadioClientiDetail.Checked = True Then
            If CSng(rowFind("Quantita")) <> 0 Then
                rowFind("Prezzo") = Math.Round(CDec(rowFind(ColName) / rowFind("Quantita")), 2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds Quantita to the SelArcArticoli row keyed by ModID, MisID and ColID, in year column
    ''' QuantitaA0 to QuantitaA4 picked by the document year relative to SelAnnoArticoli; a year
    ''' outside that range goes to QuantitaA0. The Prezzo and Importo arguments are not written, and
    ''' new rows keep 0 there.
    ''' </summary>
    Private Sub LoadSelArcArticoli(ModID As String, MisID As String, ColID As String, Quantita As Single, Prezzo As Decimal, Importo As Decimal, DescMod As String, DescMis As String, DescCol As String)

        Dim ColName As String = "QuantitaA0"
        Dim valore As Integer = ArcElab.DataDoc.Year

        Select Case valore
            Case SelAnnoArticoli - 1
                ColName = "QuantitaA1"
            Case SelAnnoArticoli - 2
                ColName = "QuantitaA2"
            Case SelAnnoArticoli - 3
                ColName = "QuantitaA3"
            Case SelAnnoArticoli - 4
                ColName = "QuantitaA4"
        End Select

        ' When checked, all colours of a ModID/MisID merge into one row keyed by ColID "*".
        If CheckNoColoriArt.Checked Then
            ColID = "*"
            DescCol = "alle Ausführungen"
        End If

        Dim rowFind As DataRow = DsStat1.SelArcArticoli.FindByModIDMisIDColID(ModID, MisID, ColID)
        If rowFind Is Nothing Then
            rowFind = DsStat1.SelArcArticoli.NewRow
            With rowFind
                .Item("ModID") = ModID
                .Item("MisID") = MisID
                .Item("ColID") = ColID
                .Item("QuantitaA0") = 0.0F
                .Item("Prezzo") = 0D
                .Item("Importo") = 0D
                .Item("DescMod") = DescMod
                .Item("DescMis") = DescMis
                .Item("DescCol") = DescCol
                .Item("Gruppo") = ArcElab.Gruppo
                ' QuantitaA1 up to NumericNumAnniArt − 1 start at 0 so later additions work on
                ' numbers.
                For i As Short = 1 To CShort(NumericNumAnniArt.Value - 1)
                    .Item("QuantitaA" & i) = 0.0F
                Next
            End With

            DsStat1.SelArcArticoli.Rows.Add(rowFind)

            If ArrGruppiArticoli.Contains(ArcElab.Gruppo) = False Then ArrGruppiArticoli.Add(ArcElab.Gruppo)
            If ArrColoriArticoli.Contains(ColID) = False Then ArrColoriArticoli.Add(ColID)

        End If

        With rowFind
            .Item(ColName) = .Item(ColName) + Quantita
        End With

    End Sub

    ''' <summary>
    ''' Returns {DescMod, MisCm, DescCol} from the database for the given key, or the passed-in
    ''' descriptions unchanged when no row matches. Nothing IDs are sent as "".
    ''' </summary>
    Private Function GetOriginalDesc(ModID As String, MisID As String, ColID As String, DescMod As String, DescMis As String, DescCol As String) As String()

        Dim ArrOrigDesc() As String = {DescMod, DescMis, DescCol}

        Dim sqlStr As String = ""
        Dim sqlComm As New SqlCommand(sqlStr, SqlConn)
        sqlStr = "SELECT Modelli.Desc" & VarCulture & " as DescMod, ArtDetail.MisCm, TabColori.Desc" & VarCulture & " as DescCol FROM ArtDetail INNER JOIN TabColori ON ArtDetail.ColID = TabColori.ID INNER JOIN Modelli ON ArtDetail.ModID = Modelli.ID WHERE (ModID=@ModID) AND (MisID=@MisID) AND (ColID=@ColID)"
        sqlComm.CommandText = sqlStr
        sqlComm.Parameters.AddWithValue("@ModID", If(ModID, ""))
        sqlComm.Parameters.AddWithValue("@MisID", If(MisID, ""))
        sqlComm.Parameters.AddWithValue("@ColID", If(ColID, ""))
        SqlConn.Open()
        Dim sqlDr As SqlDataReader = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
        sqlDr.Read()
        If sqlDr.HasRows Then
            ArrOrigDesc(0) = sqlDr("DescMod")
            ArrOrigDesc(1) = sqlDr("MisCm")
            ArrOrigDesc(2) = sqlDr("DescCol")
        End If
        sqlDr.Close()
        SqlConn.Close()

        Return ArrOrigDesc

    End Function

    ''' <summary>
    ''' Totals only the rows visible through the current filter. Each Importo is divided by its
    ''' Cambio, with 0 taken as 1, so the total is shown in one currency with "€"; Importo 200 with
    ''' Cambio 1.6 adds 125. Shows both the visible and the total row counts.
    ''' </summary>
    Private Sub TotaliGen()
        Dim TotImporto As Decimal = 0
        Dim TotQuantita As Single = 0

        If SelArchivioBindingSource.Count > 0 Then
            For Each row As DataRowView In SelArchivioBindingSource
                Dim Cambio As Decimal = 1
                Dim Quantita As Single = row("Quantita")
                If CDec(row("Cambio")) <> 0 Then Cambio = row("Cambio")
                Dim Importo As Decimal = CDec(row("Importo")) / Cambio
                TotImporto += Importo
                TotQuantita += Quantita
            Next
        End If

        labTotRigheVisualGen.Text = SelArchivioBindingSource.Count.ToString
        labTotRigheGen.Text = DsStat1.SelArchivio.Rows.Count.ToString
        labTotImportiGen.Text = TotImporto.ToString(FormatTotali & " €")
        labTotQuantitaGen.Text = TotQuantita.ToString
    End Sub

    ''' <summary>
    ''' Amounts are summed without conversion, so a currency suffix is added only when one client is
    ''' selected, taken from the first visible row's Valuta; otherwise the total has no currency.
    ''' </summary>
    Private Sub TotaliCli()
        ValutaCliente = ""
        Dim TotImporto As Decimal = 0
        Dim TotQuantita As Single = 0

        If SelArcClientiBindingSource.Count > 0 Then
            For Each row As DataRowView In SelArcClientiBindingSource
                TotImporto += CDec(row("Importo"))
                TotQuantita += CSng(row("Quantita"))
                If ValutaCliente = "" AndAlso ComboClientiClienti.Text <> AllClienti Then
                    ValutaCliente = " " + CStr(row("Valuta"))
                End If
            Next
        End If

        labTotRigheVisualCli.Text = SelArcClientiBindingSource.Count.ToString
        labTotRigheCli.Text = DsStat1.SelArcClienti.Rows.Count.ToString
        labTotImportiCli.Text = TotImporto.ToString(FormatTotali & ValutaCliente)
        labTotQuantitaCli.Text = TotQuantita.ToString
    End Sub

    ''' <summary>
    ''' Sums QuantitaA0 only, which is the selected year's quantity; older year columns are left out
    ''' of the total.
    ''' </summary>
    Private Sub TotaliArt()
        Dim TotImporto As Decimal = 0
        Dim TotQuantita As Single = 0

        If SelArcArticoliBindingSource.Count > 0 Then
            For Each row As DataRowView In SelArcArticoliBindingSource
                TotImporto += CDec(row("Importo"))
                TotQuantita += CSng(row("QuantitaA0"))
            Next
        End If

        labTotRigheVisualArt.Text = SelArcArticoliBindingSource.Count.ToString
        labTotRigheArt.Text = DsStat1.SelArcArticoli.Rows.Count.ToString
        labTotImportiArt.Text = TotImporto.ToString(FormatTotali & " €")
        labTotQuantitaArt.Text = TotQuantita.ToString
    End Sub

    ''' <summary>
    ''' Builds a DataView filter expression as an AND of the active criteria; each block adds " AND
    ''' " only when a condition comes before it, and an empty expression shows all rows.
    ''' </summary>
    Private Sub FilterGenChanged()
        If IsLoading Then Exit Sub
        Dim condition As String = ""
        Dim condDate As String = ""

        If CheckEsculdiDate.Checked = False Then
            ' Filtra le date della pagina generali
            If DateTimeDaGen.Value <> DataInizioGen Or
               DateTimeAGen.Value <> DataFineGen Then
                ' Filters dates only when a picker differs from its default bound. The end bound
                ' is "< next day", so the whole last day is included, and dates use ciEnUs short
                ' format inside # as filter date literals.
                condDate = condDate & "(DataDoc >= #" & DateTimeDaGen.Value.ToString("d", ciEnUs) & "# AND " &
                     "DataDoc < #" & DateTimeAGen.Value.AddDays(1).ToString("d", ciEnUs) & "#)"
            End If
        End If

        ' Filtra i documenti
        If ComboDocumentoGen.Text <> AllDocumenti Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "Cau" & VarCulture & " = '" & ComboDocumentoGen.Text & "'"
        End If


        If txbDocNumGen.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            ' NumDoc is compared without quotes, as a number.
            condDate = condDate + "NumDoc = " & txbDocNumGen.Text
        End If

        ' Filtra i clienti
        If ComboClientiGen.Text <> AllClienti Then
            condition = ComboClientiGen.Text
            ' Single quotes are doubled so the name stays one string literal in the expression.
            condition = condition.Replace("'", "''")
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "RagioneSoc = '" & condition & "'"
        End If

        ' Filtra le liste
        If ComboListePrezziGen.Text <> AllListePrezzi Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "TabID = '" & ComboListePrezziGen.Text & "'"
        End If


        ' Filtra i gruppi
        If ComboGruppiGen.SelectedValue IsNot Nothing Then
            condition = ComboGruppiGen.SelectedValue
            condition = condition.Replace("'", "''")
            If condition <> AllGruppi Then
                If condDate <> "" Then
                    condDate = condDate & " AND "
                End If
                condDate = condDate + "Gruppo = '" & condition & "'"
            End If
        End If

        ' Filtra i colori
        If ComboColoriGen.SelectedValue IsNot Nothing Then
            Dim condCol As String = ComboColoriGen.SelectedValue
            ' The "all colours" entry is recognised by comparing with the first five characters of
            ' AllColori.
            If condCol <> AllColori.Substring(0, 5) Then
                If condDate <> "" Then
                    condDate = condDate & " AND "
                End If
                condDate = condDate + "ColID = '" & condCol & "'"
            End If
        End If


        ' Filtra il codice postale
        If txbCapGen.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            ' A prefix match: rows whose Cap starts with the typed text.
            condDate = condDate + "Cap LIKE '" + txbCapGen.Text + "%'"
        End If

        'Filtra Nazione
        If ComboNazioniGen.Text <> AllNazioni Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "Nazione = '" + ComboNazioniGen.Text + "'"
        End If

        ' Filtra il model ID
        If txbModIDGen.Text <> "" Then
            Dim condModLike As String = ""
            ' The radio button chooses "starts with" or "ends with" matching for ModID.
            If RadioModIDBeginGen.Checked = True Then
                condModLike = "LIKE '" & txbModIDGen.Text.Replace("'", "''") & "%'"
            Else
                condModLike = "LIKE '%" & txbModIDGen.Text.Replace("'", "''") & "'"
            End If
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "ModID " + condModLike
        End If

        ' Filtra la misura
        If txbMisIDGen.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "MisID = '" & txbMisIDGen.Text & "'"
        End If


        'Filtra Descrizione unica
        If txbDescUnicaGen.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "DescUnica LIKE '%" & txbDescUnicaGen.Text.Replace("'", "''") & "%'"
        End If


        ' The filter is set before totals are computed, so the labels reflect the filtered rows.
        SelArchivioBindingSource.Filter = condDate
        TotaliGen()
    End Sub

    ''' <summary>
    ''' Same construction as FilterGenChanged, over the clients summary, with criteria for client,
    ''' group, colour, ModID, MisID and DescUnica only.
    ''' </summary>
    Private Sub FilterCliChanged()
        If IsLoading Then Exit Sub
        Dim condition As String = ""
        Dim condDate As String = ""

        ' Filtra i clienti
        If ComboClientiClienti.Text <> AllClienti Then
            condition = ComboClientiClienti.Text
            condition = condition.Replace("'", "''")
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "RagioneSoc = '" & condition & "'"
        End If

        ' Filtra i gruppi
        If ComboGruppiClienti.SelectedValue IsNot Nothing Then
            condition = ComboGruppiClienti.SelectedValue
            condition = condition.Replace("'", "''")
            If condition <> AllGruppi Then
                If condDate <> "" Then
                    condDate = condDate & " AND "
                End If
                condDate = condDate + "Gruppo = '" & condition & "'"
            End If
        End If

        ' Filtra i colori
        If ComboColoriCli.SelectedValue IsNot Nothing Then
            Dim condCol As String = ComboColoriCli.SelectedValue
            If condCol <> AllColori.Substring(0, 5) Then
                If condDate <> "" Then
                    condDate = condDate & " AND "
                End If
                condDate = condDate + "ColID = '" & condCol & "'"
            End If
        End If


        ' Filtra il model ID
        If txbModIDCli.Text <> "" Then
            Dim condModLike As String = ""
            If RadioModIDBeginCli.Checked = True Then
                condModLike = "LIKE '" & txbModIDCli.Text.Replace("'", "''") & "%'"
            Else
                condModLike = "LIKE '%" & txbModIDCli.Text.Replace("'", "''") & "'"
            End If
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "ModID " + condModLike
        End If

        ' Filtra la misura
        If txbMisIDCli.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "MisID = '" & txbMisIDCli.Text & "'"
        End If

        'Filtra Descrizione unica
        If txbDescUnicaCli.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "DescUnica LIKE '%" & txbDescUnicaCli.Text.Replace("'", "''") & "%'"
        End If

        SelArcClientiBindingSource.Filter = condDate
        ' Totals are recomputed after the filter so the currency suffix follows the selected
        ' client.
        TotaliCli()

    End Sub

    ''' <summary>
    ''' Same construction over the articles summary, with group, colour, ModID and MisID criteria.
    ''' </summary>
    Private Sub FilterArtChanged()
        If IsLoading Then Exit Sub
        Dim condition As String = ""
        Dim condDate As String = ""

        ' Filtra i gruppi
        If ComboGruppiArticoli.SelectedValue IsNot Nothing Then
            condition = ComboGruppiArticoli.SelectedValue
            condition = condition.Replace("'", "''")
            If condition <> AllGruppi Then
                If condDate <> "" Then
                    condDate = condDate & " AND "
                End If
                condDate = condDate + "Gruppo = '" & condition & "'"
            End If
        End If

        ' Filtra i colori
        If ComboColoriArt.SelectedValue IsNot Nothing Then
            Dim condCol As String = ComboColoriArt.SelectedValue
            If condCol <> AllColori.Substring(0, 5) Then
                If condDate <> "" Then
                    condDate = condDate & " AND "
                End If
                condDate = condDate + "ColID = '" & condCol & "'"
            End If
        End If


        ' Filtra il model ID
        If txbModIDArt.Text <> "" Then
            Dim condModLike As String = ""
            If RadioModIDBeginArt.Checked = True Then
                condModLike = "LIKE '" & txbModIDArt.Text.Replace("'", "''") & "%'"
            Else
                condModLike = "LIKE '%" & txbModIDArt.Text.Replace("'", "''") & "'"
            End If
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "ModID " + condModLike
        End If

        ' Filtra la misura
        If txbMisIDArt.Text <> "" Then
            If condDate <> "" Then
                condDate = condDate & " AND "
            End If
            condDate = condDate + "MisID = '" & txbMisIDArt.Text & "'"
        End If

        SelArcArticoliBindingSource.Filter = condDate
        ' Recomputes the article totals over the newly filtered rows.
        TotaliArt()
    End Sub

End Class
