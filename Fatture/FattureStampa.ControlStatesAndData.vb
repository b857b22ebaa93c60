' Fills the invoice print form with saved print settings, lookup tables, the invoices of a date
' range, a single invoice or a customer, and the combo lists, and switches its controls between
' selection and output mode. SetLayoutControlsState and LoadTables prepare the form, and then
' LoadData or LoadDataByCliente fill Fatture, enrich it through LoadPoolCliInfo, load details and
' IntraStat, and finish in SetupControlsEnableState. Each method opens and closes the shared
' SqlConn itself, so they must not overlap on it. Errors and notices go to msgAvvisoFattDiretta
' when isFattDiretta is set, and otherwise to a message box.
Imports System.Data.SqlClient

Partial Public Class FattureStampa
	Inherits System.Windows.Forms.Form

#Region " SetLayoutControlsState/SetupControlsEnableState Subs "

    Private Sub SetLayoutControlsState()
        Try
            ' Index 0 of DocNbrOfCopies is the value shown first in NumericNbrOfCopies, and index
            ' 1 is kept for the other copy setting. A setting that fails CInt or CBool jumps to
            ' the Catch, so every setting after it keeps its designer value.
            DocNbrOfCopies(0) = CInt(Cfg.ReadCfg("FattNbrOfCopies"))
            DocNbrOfCopies(1) = CInt(Cfg.ReadCfg("FattAccNbrOfCopies"))
            NumericNbrOfCopies.Value = DocNbrOfCopies(0)
            CheckCliPosBusta.Checked = CBool(Cfg.ReadCfg("FattCliPosBusta"))
            RadioNoSortRighe.Checked = CBool(Cfg.ReadCfg("FattNoSortRighe"))
            RadioSortGruppoCol.Checked = CBool(Cfg.ReadCfg("FattSortGruppoCol"))
            RadioSortGruppoMod.Checked = CBool(Cfg.ReadCfg("FattSortGruppoMod"))
            RadioCompConMisCol.Checked = CBool(Cfg.ReadCfg("FattCompConMisCol"))
            RadioCompSenzaMisCol.Checked = CBool(Cfg.ReadCfg("FattCompSenzaMisCol"))
            DefaultCompress = CBool(Cfg.ReadCfg("FattCompressione"))
            RadioSfondoBianco.Checked = CBool(Cfg.ReadCfg("FattSfondoBianco"))
            RadioSfondoRighe.Checked = CBool(Cfg.ReadCfg("FattSfondoRighe"))
            RadioSfondoRetino.Checked = CBool(Cfg.ReadCfg("FattSfondoRetino"))
            RadioSfondoWaterSign.Checked = CBool(Cfg.ReadCfg("FattSfondoWaterSign"))

            ' Non-short-circuit And, so both operands are evaluated. The warning appears only when
            ' reference insertion is on and a sorted line order is selected, because inserted
            ' references need the entry order.
            If CBool(Cfg.ReadCfg("SelDocInsertRifBolle")) And Not RadioNoSortRighe.Checked Then
                Dim msg As String = "wenn Dokumentbezüge in den Zeilen eingefügt werden sollen, muss die Zeilenreihenfolge nach Eingabe gesetzt werden!"
                If Me.isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & msg)
                Else
                    MessageBox.Show(msg, "Kontrolle der Einstellungen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        Catch exc As Exception
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("-> " & exc.Message)
            Else
                MsgBox(exc.Message)
            End If
        End Try
    End Sub

	''' <summary>
	''' True enables the output controls and locks the date selection, and False does the opposite.
	''' The date group is always set to the inverse of State.
	''' </summary>
	Private Sub SetupControlsEnableState(ByVal State As Boolean)
		GroupOptions.Enabled = State
		DataGridFatture.Enabled = State
		GroupSpedizione.Enabled = State
		GroupPrtOptions.Enabled = State
		butStampaIndirizzi.Enabled = State
		butStampaEtichette.Enabled = State
		butPreview.Enabled = State
        butStampa.Enabled = State
        butPdfMail.Enabled = State
		If State Then
			' Alternating row colour is shown only while the grids are active, and disabled grids
			' look plain white.
			DataGridTableStyle1.AlternatingBackColor = DGAltBackColor
			DataGridTableStyle2.AlternatingBackColor = DGAltBackColor
		Else
			DataGridTableStyle1.AlternatingBackColor = Color.White
			DataGridTableStyle2.AlternatingBackColor = Color.White
		End If
		GroupSelData.Enabled = Not State
		' In single-invoice mode the date selection button stays off even when State is False.
		If _FatturaID > 0 Then butSelData.Enabled = False
	End Sub

#End Region

#Region " LoadTables/LoadData/LoadDataByCliente Subs "

	Private Sub LoadTables()
		daVettori.Fill(DsFatture1.TabVettori)
		daTabCauParti.Fill(DsFatture1.TabCauParti)
		daTabPagamenti.Fill(DsFatture1, "TabPagamenti")
		daTabPorto.Fill(DsFatture1.TabPorto)
		daBanche.Fill(DsFatture1.TabBanche)
		daTabTipoMisure.Fill(DsFatture1.TabTipoMisure)

		' Qui leggo TabIva tramite una connessione in sola lettura direttamente al Db di Elriren
		' questo perchè DsFatture1 non può avere in 'TabLookupAliq1 j' il campo 'AliquotaPrec0'
		' che è necessario per il trattamento 'SplitPayment'.
		Dim ConnSplit As New SqlConnection
		' Item 1 of the "Elriren" connection entry is the connection string. When it is empty, the
		' main SqlConn string is reused, so the read still works against the main database.
		Dim SplitConnStr As String = Cfg.CurrentConnections("Elriren")(1)
		If SplitConnStr = "" Then
			ConnSplit.ConnectionString = SqlConn.ConnectionString
		Else
			ConnSplit.ConnectionString = SplitConnStr
		End If
		SqlSelectCommand6.Connection = ConnSplit



		daTabIva.Fill(DsFatture1, "TabIva")


        Dim listNazioni As List(Of String) = New List(Of String)

        ' "DE" packages check a longer list of country codes, and every other package checks only
        ' two.
        If PackageCountry = "DE" Then
            listNazioni.Add("AL")
            listNazioni.Add("BA")
            listNazioni.Add("CH")
            listNazioni.Add("CL")
            listNazioni.Add("DZ")
            listNazioni.Add("EG")
            listNazioni.Add("IL")
            listNazioni.Add("IS")
            listNazioni.Add("JO")
            listNazioni.Add("LB")
            listNazioni.Add("LI")
            listNazioni.Add("MA")
            listNazioni.Add("ME")
            listNazioni.Add("MK")
            listNazioni.Add("MX")
            listNazioni.Add("NO")
            listNazioni.Add("PS")
            listNazioni.Add("RS")
            listNazioni.Add("TN")
            listNazioni.Add("TR")
            listNazioni.Add("ZA")
        Else
            listNazioni.Add("CH")
            listNazioni.Add("LI")
        End If

        ' Gets the international description of each listed code that exists in TabNazioni. Codes
        ' missing from the table are skipped, so the list can be shorter than listNazioni.
        NazioniDichiarazExport = New ArrayList()
        Dim cmd = New SqlCommand()
        cmd.Connection = SqlConn
        ' The parameter is declared once, and only its value changes on each pass of the loop.
        cmd.Parameters.Add("@NazioneID", SqlDbType.NVarChar)

        SqlConn.Open()

        Dim rdr As SqlDataReader

        Try
            For Each element In listNazioni
                cmd.CommandText = "SELECT NazioneID, DescInternaz FROM TabNazioni WHERE NazioneID = @NazioneID"
                cmd.Parameters("@NazioneID").Value = element

                ' SingleRow with Read then HasRows means that at most one description is taken per
                ' code.
                rdr = cmd.ExecuteReader(CommandBehavior.SingleRow)

                rdr.Read()

                If rdr.HasRows Then
                    NazioniDichiarazExport.Add(rdr("DescInternaz"))
                End If

                rdr.Close()
            Next

            ' The leading empty entry lets the shipping nation combo show no selection.
            ComboSpedNaz.Items.Add("")

            cmd.CommandText = "SELECT DescInternaz FROM TabNazioni ORDER BY DescInternaz"
            rdr = cmd.ExecuteReader()

            While rdr.Read
                ComboSpedNaz.Items.Add(CStr(rdr("DescInternaz")))
            End While

            rdr.Close()
        Catch exc As Exception
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("-> " & exc.Message)
            Else
                MsgBox(exc.Message)
            End If
        Finally
                ' Closes the shared connection even after a failed query, so the next loader can
                ' open it again.
                SqlConn.Close()
        End Try

    End Sub

    Private Sub LoadData()
        Dim TotalRows As DataRow

        ' Switches the form out of date-selection mode before the fill.
        GroupSelData.Enabled = False
		DataGridFatture.Enabled = True

        Cursor.Current = Cursors.WaitCursor

        DsFatture1.IntraStat.Clear()
        DsFatture1.FattureDetail.Clear()
        DsFatture1.Fatture.Clear()

        ' The computed TotFattura column is dropped before the fills and re-added at the end, so
        ' the table is filled as a plain table and the expression is rebuilt over the new rows.
        If DsFatture1.Fatture.Columns.Contains("TotFattura") Then _
             DsFatture1.Fatture.Columns.Remove("TotFattura")


        ' For a single invoice, the range 2000 to 2100 keeps the date parameters from excluding
        ' it, and the ID filter is appended to the three select commands. The appended text stays
        ' in CommandText after this method ends.
        If _FatturaID > 0 Then
            GroupOptions.Enabled = False
            DateTimeDa.Value = "#1/1/2000#"
            DateTimeA.Value = "#1/1/2100#"
            SqlSelectCommand2.CommandText &= " AND (Fatture.ID=" & CStr(_FatturaID) & ")"
            SqlSelectCommand3.CommandText &= " AND (FatturaID=" & CStr(_FatturaID) & ")"
            SqlSelectCommand7.CommandText &= " AND (FatturaID=" & CStr(_FatturaID) & ")"
        End If
        ' The same date pair bounds the master, detail and IntraStat selects, so details are
        ' loaded only for invoices in the range.
        SqlSelectCommand2.Parameters(0).Value = DateTimeDa.Value
        SqlSelectCommand2.Parameters(1).Value = DateTimeA.Value

        SqlSelectCommand3.Parameters(0).Value = DateTimeDa.Value
        SqlSelectCommand3.Parameters(1).Value = DateTimeA.Value

        SqlSelectCommand7.Parameters(0).Value = DateTimeDa.Value
        SqlSelectCommand7.Parameters(1).Value = DateTimeA.Value

        ' Detached while the table is filled, so the position changes caused by the fills do not
        ' run TblMain_PositionChanged. It is reattached after the fills.
        RemoveHandler bmTblMain.CurrentChanged, AddressOf Me.TblMain_PositionChanged

        daFatture.Fill(DsFatture1.Fatture)

        LoadPoolCliInfo(DsFatture1.Fatture)

        ' Accepting changes after LoadPoolCliInfo keeps its PoolCliDesc and PoolCliListino writes
        ' from counting as pending row edits.
        DsFatture1.Fatture.AcceptChanges()

        daFattureDetail.Fill(DsFatture1.FattureDetail)
        daIntraStat.Fill(DsFatture1.IntraStat)

        AddHandler bmTblMain.CurrentChanged, AddressOf Me.TblMain_PositionChanged

        Cursor.Current = Cursors.Default

        DsFatture1.Fatture.Columns.Add("TotFattura", GetType(Decimal), TotFatturaExpression)

        ' With rows, the last invoice becomes current and selected in the grid, and SetTipoFattura
        ' is set from it. With no rows, the options group is unlocked again so another range can
        ' be chosen.
        If DsFatture1.Fatture.Rows.Count > 0 Then
            SetupControlsEnableState(True)
            If bmTblMain.Count > 0 Then
                bmTblMain.Position = bmTblMain.Count - 1
                Me.DataGridFatture.Select(bmTblMain.Position)
                TotalRows = CType(bmTblMain.Current, DataRowView).Row
                SetTipoFattura(TotalRows)
            End If
        Else
            Dim msg As String = "Abfrage nach Zeitraum: keinen Eintrag gefunden"
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("-> " & msg)
            Else
                MessageBox.Show(msg, "Abfrage nach Zeitraum", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            GroupOptions.Enabled = True
        End If



    End Sub

	''' <summary>
	''' Loads every invoice of one customer over the 2000 to 2100 range. It saves the user's dates
	''' in SaveDateTimeDa and SaveDateTimeA, and it restores each select command's text once that
	''' command is used.
	''' </summary>
	Private Sub LoadDataByCliente(ByVal CliID As Integer)
		Dim TotalRows As DataRow
        Dim SaveSqlSelectCommand2 As String
        Dim SaveSqlSelectCommand3 As String
        Dim SaveSqlSelectCommand7 As String

        GroupSelData.Enabled = False
		DataGridFatture.Enabled = True

		Cursor.Current = Cursors.WaitCursor

        DsFatture1.IntraStat.Clear()
        DsFatture1.FattureDetail.Clear()
		DsFatture1.Fatture.Clear()

		If DsFatture1.Fatture.Columns.Contains("TotFattura") Then _
			 DsFatture1.Fatture.Columns.Remove("TotFattura")


		RemoveHandler bmTblMain.CurrentChanged, AddressOf Me.TblMain_PositionChanged

		SaveDateTimeDa = DateTimeDa.Value
		SaveDateTimeA = DateTimeA.Value
		DateTimeDa.Value = "#1/1/2000#"
		DateTimeA.Value = "#1/1/2100#"
		SaveSqlSelectCommand2 = SqlSelectCommand2.CommandText
		' Only the master select is narrowed by customer, and its original text is restored right
		' after the fill.
		SqlSelectCommand2.CommandText &= " AND (Fatture.CliID=" & CStr(CliID) & ")"

		SqlSelectCommand2.Parameters(0).Value = DateTimeDa.Value
		SqlSelectCommand2.Parameters(1).Value = DateTimeA.Value

		daFatture.Fill(DsFatture1.Fatture)

		LoadPoolCliInfo(DsFatture1.Fatture)

		DsFatture1.Fatture.AcceptChanges()

		SqlSelectCommand2.CommandText = SaveSqlSelectCommand2

		If DsFatture1.Fatture.Rows.Count > 0 Then
			SaveSqlSelectCommand3 = SqlSelectCommand3.CommandText
			SaveSqlSelectCommand7 = SqlSelectCommand7.CommandText
			' Details and IntraStat are loaded invoice by invoice. For invoices with IDs 5 and 9,
			' each adapter runs twice, with FatturaID=5 and then FatturaID=9, and each Fill adds
			' its rows to the rows already loaded.
			For Each FatturaRecord As DataRow In DsFatture1.Fatture.Rows
				' leggo prima i dettagli e le tabelle INTRA-Stat
                Dim Str As String = CStr(FatturaRecord("ID"))
                SqlSelectCommand3.CommandText = SaveSqlSelectCommand3 & " AND (FatturaID=" & Str & ")"
                SqlSelectCommand7.CommandText = SaveSqlSelectCommand7 & " AND (FatturaID=" & Str & ")"

                SqlSelectCommand3.Parameters(0).Value = DateTimeDa.Value
                SqlSelectCommand3.Parameters(1).Value = DateTimeA.Value

                SqlSelectCommand7.Parameters(0).Value = DateTimeDa.Value
                SqlSelectCommand7.Parameters(1).Value = DateTimeA.Value


                daFattureDetail.Fill(DsFatture1.FattureDetail)
                daIntraStat.Fill(DsFatture1.IntraStat)
            Next
            ' Restores both select texts so a later LoadData starts from the unfiltered commands.
            SqlSelectCommand3.CommandText = SaveSqlSelectCommand3
            SqlSelectCommand7.CommandText = SaveSqlSelectCommand7
        End If

		AddHandler bmTblMain.CurrentChanged, AddressOf Me.TblMain_PositionChanged

		Cursor.Current = Cursors.Default

		DsFatture1.Fatture.Columns.Add("TotFattura", GetType(Decimal), TotFatturaExpression)

		' Unlike LoadData, an empty result here does not re-enable GroupOptions.
		If DsFatture1.Fatture.Rows.Count > 0 Then
			SetupControlsEnableState(True)
			If bmTblMain.Count > 0 Then
                bmTblMain.Position = bmTblMain.Count - 1
                Me.DataGridFatture.Select(bmTblMain.Position)
                TotalRows = CType(bmTblMain.Current, DataRowView).Row
                SetTipoFattura(TotalRows)
            End If
        Else
            Dim msg As String = "Abfrage nach Kunde: keinen Eintrag gefunden"
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("-> " & msg)
            Else
                MessageBox.Show(msg, "Abfrage nach Kunde", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If



    End Sub

    ''' <summary>
    ''' Fills PoolCliDesc and, when available, PoolCliListino for each row with a non-zero
    ''' PoolCliID. It reads the name and price list from Clienti and caches them per ID as
    ''' "name|list".
    ''' </summary>
    Private Sub LoadPoolCliInfo(ByVal TblDocument As DataTable)

        Cursor.Current = Cursors.WaitCursor

        Dim CliPool_HshTbl As Hashtable = New Hashtable()
        Dim RowData As String()

        RowData = New String(1) {}

        Const SqlPoolCli As String = "SELECT RagioneSoc, Listino FROM Clienti WHERE (ID = @ID)"

        Dim soReader As SqlDataReader
        Dim cmdPoolCli As SqlCommand = New SqlCommand(SqlPoolCli, SqlConn)
        cmdPoolCli.Parameters.Add("@ID", SqlDbType.Int)
        Try

            SqlConn.Open()

            For Each RowDoc As DataRow In TblDocument.Rows
                ' AndAlso makes sure a DBNull value is never compared with 0.
                If Not IsDBNull(RowDoc("PoolCliID")) AndAlso RowDoc("PoolCliID") <> 0 Then
                    Dim PoolCliID As Integer = RowDoc("PoolCliID")
                    ' Cached IDs are not queried again. For PoolCliID values 12, 12 and 30, the
                    ' query runs twice.
                    If Not CliPool_HshTbl.Item(PoolCliID) Is Nothing Then
                        RowData = CType(CliPool_HshTbl.Item(PoolCliID), String).Split("|"c)
                    Else
                        ' Blanked before the query, so an ID that is not found in Clienti gets an
                        ' empty description. That ID is not cached and is queried again on its
                        ' next row.
                        RowData(0) = ""
                        RowData(1) = ""
                        cmdPoolCli.Parameters(0).Value = PoolCliID
                        soReader = cmdPoolCli.ExecuteReader(CommandBehavior.SingleRow)
                        soReader.Read()
                        If soReader.HasRows Then
                            RowData(0) = CStr(soReader("RagioneSoc"))
                            RowData(1) = ""
                            If Not IsDBNull(soReader("Listino")) Then RowData(1) = CStr(soReader("Listino"))
                            CliPool_HshTbl.Add(PoolCliID, RowData(0) & "|" & RowData(1))
                        End If
                        soReader.Close()
                    End If

                    ' Distributors see the ID in front of the name, for example "12 - name", and
                    ' other users see the name alone.
                    If IsDistributor Then
                        RowDoc("PoolCliDesc") = CStr(PoolCliID) & " - " & RowData(0)
                    Else
                        RowDoc("PoolCliDesc") = RowData(0)
                    End If
                    ' An empty price list leaves the row's existing PoolCliListino unchanged.
                    If RowData(1) <> "" Then RowDoc("PoolCliListino") = RowData(1)
                End If
            Next

        Catch exc As Exception
            ' ERRORE
            Dim ErrMsg As String = exc.Message
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("-> " & ErrMsg)
            Else
                MsgBox(ErrMsg)
            End If

        Finally
            SqlConn.Close()
            ' The cache lives only for this call, so each load reads the client data again.
            CliPool_HshTbl = Nothing
        End Try

        Cursor.Current = Cursors.Default

    End Sub

#End Region

    ''' <summary>
    ''' Refills the packaging combo in the customer or supplier language. The DBNull first entry
    ''' allows no packaging to be chosen, and any language code not listed falls back to English.
    ''' </summary>
    Private Sub LoadComboAspettoColli()
        ComboAspettoColli.Items.Clear()
        ComboAspettoColli.Items.Add(DBNull.Value)
        Select Case CliForLingua
            Case "Deu"
                ComboAspettoColli.Items.Add("Karton")
                ComboAspettoColli.Items.Add("Packet")
                ComboAspettoColli.Items.Add("Tragtasche")
                ComboAspettoColli.Items.Add("Lose")
            Case "Ita"
                ComboAspettoColli.Items.Add("cartone")
                ComboAspettoColli.Items.Add("pacco")
                ComboAspettoColli.Items.Add("borsa")
                ComboAspettoColli.Items.Add("sfuso")
            Case "Esp"
                ComboAspettoColli.Items.Add("cartulina")
                ComboAspettoColli.Items.Add("paquete")
                ComboAspettoColli.Items.Add("bolso")
                ComboAspettoColli.Items.Add("desatado")
            Case "Fra"
                ComboAspettoColli.Items.Add("carton")
                ComboAspettoColli.Items.Add("paquet")
                ComboAspettoColli.Items.Add("bourse")
                ComboAspettoColli.Items.Add("dénoué")
            Case Else
                ComboAspettoColli.Items.Add("cardboard")
                ComboAspettoColli.Items.Add("package")
                ComboAspettoColli.Items.Add("bag")
                ComboAspettoColli.Items.Add("untied")
        End Select
    End Sub

End Class
