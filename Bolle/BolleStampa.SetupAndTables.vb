' Loads the lookup tables and the delivery documents (Bolle with their BolleDetail rows) for a
' date range or for one document ID, then refreshes each row's pool-client name and price list
' from Clienti and adds a computed TotBolla column. For each selected document, SetTipoBolla
' filters the detail view, picks the layout and Insegna, sets the grid column widths and page
' margins, and shows the panels for its document type. TblCompressa is then rebuilt from the
' filtered detail view, so the filter must be set before it is copied. Helper methods format
' measure quantities, reprice rows from a public price list, and let the user drag a splitter
' between the two grids. Each database method opens and closes the shared SqlConn itself.
Imports System.Drawing.Printing
Imports System.reflection
Imports System.Data.SqlClient
Imports DocDataNumLibero.DocDataNumLibero
Imports SelGenericDoc
Imports CliForQuery.QueryCliFor
Imports ExcelDocuments
Imports Config.Cfg
Imports Config.Printing
Imports Bolle.BolleUtility
Imports System.ComponentModel.CategoryAttribute
Imports RTFDocument

Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because AndAlso binds tighter than OrElse, an entry matches either by Insegna (first field)
    ''' or by operator (third field, case-insensitive). Later matches overwrite earlier ones, so the
    ''' last matching entry wins. If nothing matches, CurrLayout keeps its old value. Example:
    ''' "A;universal;OP1|B;woodcarvings;OP2" with operator "op2" gives CurrInsegna "B" and
    ''' CurrLayout "woodcarvings".
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, _
                                        ByVal SelectedOperatore As String)
        Dim ArInsegnaLayout() As String
        Dim ArInsegnaLayoutComb() As String
        Dim IX_IL As Integer
        Dim Lng_IL As Integer

        CurrInsegna = ""

        'If InsegnaLayoutCombinaz is not nothing (from the configuration)
        'do strings split with CharSet "|" (chr separator between Insegna-layout combinations in the configuration)
        'In every Insegna-layout combination (separator ";") search the SelectedInsegna
        'as first field or the SelectedOperatore as third field

        If InsegnaLayoutCombinaz <> Nothing Then
            ArInsegnaLayout = CStr(InsegnaLayoutCombinaz).Split("|"c)
            Lng_IL = ArInsegnaLayout.Length - 1
            For IX_IL = 0 To Lng_IL
                ArInsegnaLayoutComb = ArInsegnaLayout(IX_IL).Split(";")
                ' The Length checks come before any indexing, so short entries are skipped and no
                ' index error is raised.
                If SelectedInsegna <> "" AndAlso ArInsegnaLayoutComb.Length > 1 AndAlso _
                    ArInsegnaLayoutComb(0) = SelectedInsegna OrElse _
                    SelectedOperatore <> "" AndAlso ArInsegnaLayoutComb.Length > 2 AndAlso _
                    ArInsegnaLayoutComb(2).ToUpper = SelectedOperatore.ToUpper Then
                    CurrInsegna = ArInsegnaLayoutComb(0)
                    CurrLayout = ArInsegnaLayoutComb(1)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Takes a value of the form "Insegna;layout" or just "layout". Example: "X;woodcarvings" sets
    ''' CurrLayout "woodcarvings" and sets CurrInsegna "X" only when InsegnaLayoutEnabled is set.
    ''' "universal" sets only CurrLayout. A value with three or more parts also falls to the Else
    ''' branch and uses its first part as the layout.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        Dim ArLayoutInsegna() As String

        ArLayoutInsegna = LayoutInsegnaValue.Split(";")
        CurrInsegna = ""
        If ArLayoutInsegna.Length = 2 Then
            CurrLayout = ArLayoutInsegna(1)
            If InsegnaLayoutEnabled = True Then
                CurrInsegna = ArLayoutInsegna(0)
            End If
        Else 'assign only layout as default
            CurrLayout = ArLayoutInsegna(0)
        End If

    End Sub

    ''' <summary>
    ''' saveDGColumnWidth indices 0 to 6 map, in order, to columns 10, 11, 12, 13, 14, 20 and 22.
    ''' Any layout other than these two leaves the widths and ProdFieldWidth as they are.
    ''' </summary>
    Private Sub SetupControlsAccordingLayout()
        Dim lh As Integer = 0

        If CurrLayout = "universal" Then
            ' The universal layout folds all seven columns into column 12. Example: saved widths
            ' 40, 60, 100, 30, 30, 50, 50 give column 12 a width of 360, and the other six columns
            ' are hidden with width 0.
            lh = saveDGColumnWidth(2) + saveDGColumnWidth(0) + saveDGColumnWidth(1) + _
                 saveDGColumnWidth(3) + saveDGColumnWidth(4) + saveDGColumnWidth(5) + saveDGColumnWidth(6)

            DataGridTextBoxColumn12.Width = lh
            DataGridTextBoxColumn10.Width = 0
            DataGridTextBoxColumn11.Width = 0
            DataGridTextBoxColumn13.Width = 0
            DataGridTextBoxColumn14.Width = 0
            DataGridTextBoxColumn20.Width = 0
            DataGridTextBoxColumn22.Width = 0
            ProdFieldWidth = ProdFieldWidthUniv
            ' ProdFieldWidth now refers to the layout array itself. The copy gives
            ' ProdFieldWidthCopy separate values, and it must be at least as long as the source.
            Array.Copy(ProdFieldWidth, ProdFieldWidthCopy, ProdFieldWidth.Length)

        ElseIf CurrLayout = "woodcarvings" Then
            DataGridTextBoxColumn10.Width = saveDGColumnWidth(0)
            DataGridTextBoxColumn11.Width = saveDGColumnWidth(1)
            DataGridTextBoxColumn12.Width = saveDGColumnWidth(2)
            DataGridTextBoxColumn13.Width = saveDGColumnWidth(3)
            DataGridTextBoxColumn14.Width = saveDGColumnWidth(4)
            DataGridTextBoxColumn20.Width = saveDGColumnWidth(5)
            DataGridTextBoxColumn22.Width = saveDGColumnWidth(6)
            ProdFieldWidth = ProdFieldWidthWood
            Array.Copy(ProdFieldWidth, ProdFieldWidthCopy, ProdFieldWidth.Length)

        End If

    End Sub

    ''' <summary>
    ''' Switches the form to marking documents as prepared. The print buttons and option groups are
    ''' hidden, and the boolean column takes over column 7's width while column 7 is hidden. The
    ''' save button stays disabled until a cell is toggled in DataGridBolle_Click.
    ''' </summary>
    Private Sub ShowPreparato()
        butSavePreparato.Visible = True
        butSavePreparato.Enabled = False
        GroupPrtOptions.Visible = False
        GroupSetupPage.Visible = False
        butPDF.Visible = False
        butPreview.Visible = False
        butStampa.Visible = False
        butStampaIndirizzi.Visible = False
        butStampaEtichette.Visible = False
        DataGridBoolColumn1.Width = DataGridTextBoxColumn7.Width
        DataGridTextBoxColumn7.Width = 0

        RadioAll.Checked = True
        GroupPreparatoOptions.BringToFront()
        GroupPreparatoOptions.Visible = True
        SetupControlsEnableState(True)

        ' Moves the current row to the last document, the same way LoadData does.
        Me.BindingContext(DataViewBolle).Position = Me.BindingContext(DataViewBolle).Count - 1

    End Sub

    Private Sub SetDefaults()

        ' The Contains check keeps the blank entry from being added twice when this runs once per
        ' selected document.
        If Not ComboAspettoColli.Items.Contains("") Then ComboAspettoColli.Items.Add("")

        txbInizioTrasp.Text = Date.Now.ToShortDateString

    End Sub

    ''' <summary>
    ''' The date-selection group is enabled exactly when the data controls are disabled, so the user
    ''' can choose a new range only while no documents are being shown. When a single document ID
    ''' was given, butSelData stays disabled either way.
    ''' </summary>
    Private Sub SetupControlsEnableState(ByVal State As Boolean)

        GroupOptions.Enabled = State
        DataGridBolle.Enabled = State
        GroupSpedizione.Enabled = State
        GroupPrtOptions.Enabled = State
        butPDF.Enabled = State
        butPreview.Enabled = State
        butStampa.Enabled = State

        ' With the controls disabled, the alternating row color is set to white so the grids look
        ' inactive.
        If State Then
            DataGridTableStyle1.AlternatingBackColor = DGAltBackColor
            DataGridTableStyle2.AlternatingBackColor = DGAltBackColor
        Else
            DataGridTableStyle1.AlternatingBackColor = System.Drawing.Color.White
            DataGridTableStyle2.AlternatingBackColor = System.Drawing.Color.White
        End If

        GroupSelData.Enabled = Not State
        If _BollaID > 0 Then
            butSelData.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' TabCauParti feeds the caption in SetTipoBolla, and TabTipoMisure feeds ScaricaMisure, so
    ''' these tables must be filled before documents are selected.
    ''' </summary>
    Private Sub LoadTables()

        Me.daVettori.Fill(Me.DsBolle1.TabVettori)
        Me.daTabCauParti.Fill(Me.DsBolle1, "TabCauParti")
        Me.daTabPagamenti.Fill(Me.DsBolle1, "TabPagamenti")
        Me.daTabPorto.Fill(Me.DsBolle1.TabPorto)
        Me.daTabCauTrasp.Fill(Me.DsBolle1.TabCauTrasp)
        Me.daTabTipoMisure.Fill(Me.DsBolle1.TabTipoMisure)

        Dim sqlComm As New SqlCommand()
        sqlComm.Connection = SqlConn
        Dim sqlRead As SqlDataReader

        ' A leading blank entry lets the shipping country be left empty.
        ComboSpedNaz.Items.Add("")
        SqlConn.Open()
        sqlComm.CommandText = "SELECT DescInternaz FROM TabNazioni ORDER BY DescInternaz"
        sqlRead = sqlComm.ExecuteReader
        Do While sqlRead.Read()
            ComboSpedNaz.Items.Add(CStr(sqlRead.Item("DescInternaz")))
        Loop
        sqlRead.Close()
        SqlConn.Close()

    End Sub

    ''' <summary>
    ''' The detail rows are cleared before the parent rows. TotBolla depends on the child relation,
    ''' so it is dropped here and added again after the new fill.
    ''' </summary>
    Private Sub LoadData()

        GroupSelData.Enabled = False
        DataGridBolle.Enabled = True
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        DsBolle1.BolleDetail.Clear()
        DsBolle1.Bolle.Clear()
        If DsBolle1.Bolle.Columns.Contains("TotBolla") Then
            DsBolle1.Bolle.Columns.Remove("TotBolla")
        End If

        ' For a single document, the range is widened to the same bounds the ElseIf tests, and an
        ' ID condition is appended to both select commands. AllDataReaded marks whether the full
        ' span was loaded.
        If _BollaID > 0 Then
            GroupOptions.Enabled = False
            DateTimeDa.Value = "#1/1/2000#"
            DateTimeA.Value = "#1/1/2100#"
            SqlSelectCommand1.CommandText += " AND (Bolle.ID=" & CStr(_BollaID) & ")"
            SqlSelectCommand2.CommandText += " AND (BollaID=" & CStr(_BollaID) & ")"
        ElseIf DateTimeDa.Value = "#1/1/2000#" And DateTimeA.Value = "#1/1/2100#" Then
            AllDataReaded = True
        Else
            AllDataReaded = False
        End If
        SqlSelectCommand1.Parameters.Item(0).Value = DateTimeDa.Value
        SqlSelectCommand1.Parameters.Item(1).Value = DateTimeA.Value
        SqlSelectCommand2.Parameters.Item(0).Value = DateTimeDa.Value
        SqlSelectCommand2.Parameters.Item(1).Value = DateTimeA.Value

        ' The position handler is detached during the fill so it does not run for each row loaded,
        ' and it is attached again once the details are in.
        RemoveHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged
        Me.daBolle.Fill(Me.DsBolle1.Bolle)
        'NEW: get customer info from Clienti table ad override cli.info 
        'loaded in Bolle table to get allway the updated info
        LoadPoolCliInfo(Me.DsBolle1.Bolle)
        ' AcceptChanges marks the client info written by LoadPoolCliInfo as unchanged, so it does
        ' not show up as a pending edit on the Bolle rows.
        DsBolle1.Bolle.AcceptChanges()
        Me.daBolleDetail.Fill(Me.DsBolle1.BolleDetail)
        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged
        System.Windows.Forms.Cursor.Current = Cursors.Default


        'Create the field row "TotBolla"
        TotBollaExpression = "Sum(Child(BolleBolleDetail).Importo)"
        ' An expression column that adds up the Importo of the row's detail rows. Example: details
        ' of 49.50 and 20.00 give a TotBolla of 69.50.
        DsBolle1.Bolle.Columns.Add("TotBolla", GetType(System.Decimal), TotBollaExpression)

        ' A single document opens with all rows shown. A date range opens filtered to the
        ' documents still to be processed.
        If _BollaID > 0 Then
            RadioAll.Checked = True
        Else
            RadioDaEvadere.Checked = True
        End If

        ' Selecting the last document and running SetTipoBolla on it prepares the layout, filter
        ' and panels for that row.
        If bmTblMain.Count > 0 Then
            SetupControlsEnableState(True)
            bmTblMain.Position = bmTblMain.Count - 1

            DataGridBolle.Select(bmTblMain.Position)
            Dim Row As DataRow, RowView As DataRowView
            RowView = bmTblMain.Current
            Row = RowView.Row

            SetTipoBolla(Row)
            SetDefaults()

        Else
            SetupControlsEnableState(False)
            MessageBox.Show("Keinen Eintrag gefunden", "Abfrage nach Zeitraum", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    'Get PoolCliID from Bolle table, read infos in Clienti table and put into Bolle columns
    Private Sub LoadPoolCliInfo(ByVal TblDocument As DataTable)
        ' The Hashtable maps a client ID to "RagioneSoc|Listino", so each distinct ID is queried
        ' at most once when found. IDs not found in Clienti are not cached, so they are queried
        ' again for each row that uses them, and those rows are left unchanged.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'NEW: use hash - every ListID is read once 
        Dim PoolCliInfo As New Hashtable
        Dim PoolCli(1) As String

        Dim sql As String = "SELECT RagioneSoc, Listino FROM Clienti WHERE (ID = @ID)"
        Dim Reader As SqlDataReader
        Dim objCmd As New SqlCommand(sql, SqlConn)
        objCmd.Parameters.Add("@ID", SqlDbType.Int)

        Try
            SqlConn.Open()

            For Each Row As DataRow In TblDocument.Rows
                ' Rows with no pool client (null or 0) keep the values they were loaded with.
                If Row("PoolCliID") Is DBNull.Value OrElse Row("PoolCliID") = 0 Then Continue For

                Dim ListID As Integer = CInt(Row("PoolCliID"))

                ' A cache hit replaces PoolCli with a new two-part array split from the stored
                ' string.
                If PoolCliInfo(ListID) IsNot Nothing Then
                    PoolCli = CStr(PoolCliInfo(ListID)).Split("|")
                Else
                    objCmd.Parameters.Item(0).Value = CInt(ListID)
                    Reader = objCmd.ExecuteReader(CommandBehavior.SingleRow)
                    Reader.Read()
                    Dim Found As Boolean = Reader.HasRows
                    If Found Then
                        PoolCli(0) = CStr(Reader("RagioneSoc"))
                        PoolCli(1) = ""
                        ' A null Listino becomes an empty string, and an empty string later leaves
                        ' the row's PoolCliListino untouched.
                        If Not Reader("Listino") Is DBNull.Value Then PoolCli(1) = CStr(Reader("Listino"))
                        PoolCliInfo.Add(ListID, PoolCli(0) & "|" & PoolCli(1))
                    End If
                    Reader.Close()
                    If Not Found Then Continue For
                End If
                ' Distributors see the ID before the name. Example: ID 42 with name "Rossi" gives
                ' "42 - Rossi".
                If IsDistributor Then
                    Row("PoolCliDesc") = ListID & " - " & PoolCli(0)
                Else
                    Row("PoolCliDesc") = PoolCli(0)
                End If

                If PoolCli(1) <> "" Then Row("PoolCliListino") = PoolCli(1)
            Next

        Catch Err As Exception
            MsgBox(Err.Message)
        Finally
            SqlConn.Close()
            PoolCliInfo = Nothing

        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Package types follow the client's language, and the first one is selected. SetDefaults later
    ''' adds a blank choice.
    ''' </summary>
    Private Sub LoadComboAspettoColli()

        ComboAspettoColli.Items.Clear()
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
            Case Else
                ComboAspettoColli.Items.Add("box")
                ComboAspettoColli.Items.Add("bag")
                ComboAspettoColli.Items.Add("package")
        End Select
        ComboAspettoColli.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Shows help text about the end-user price option only. No settings are changed.
    ''' </summary>
    Private Sub LinkInfoPrezziPubb_LinkClicked(ByVal sender As Object, _
    ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkInfoPrezziPubb.LinkClicked
        MessageBox.Show("Im Transportdokument werden die Verkaufspreise mit Enduserpreise ersetzt" & ControlChars.CrLf & _
        "wenn in den Einstellungen der Schlüssel 'ImpListinoPubb' auf einer gültigen Preiseliste gesetzt wird.", _
        "Druckoption Transportdokuemnt", _
        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub DataGridBolle_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles DataGridBolle.Click

        ' The mouse position is in screen coordinates, so it is converted to grid coordinates
        ' before the hit test.
        Dim Mypoint As Point = DataGridBolle.PointToClient(Control.MousePosition)
        Dim hti As DataGrid.HitTestInfo = DataGridBolle.HitTest(Mypoint)
        Dim row As Integer = hti.Row
        Dim column As Integer = hti.Column

        ' Only column 10 toggles, and only on a data row with a non-null value. A change enables
        ' saving.
        If hti.Row > -1 AndAlso column = 10 AndAlso _
                    Not DataGridBolle.Item(row, column) Is DBNull.Value Then
            DataGridBolle.Item(row, column) = Not CBool(DataGridBolle.Item(row, column))
            butSavePreparato.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Acts as a splitter between the two grids. While the button is up, the cursor becomes a split
    ''' cursor only in the 3-pixel band at the top of the detail grid (Y from 1 to 3).
    ''' </summary>
    Private Sub DataGridBolleDetail_MouseMove(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles DataGridBolleDetail.MouseMove

        If Not HorMoveDown Then
            If e.Y > 0 AndAlso e.Y < 4 Then
                If Not HorMove Then
                    Me.Cursor = Cursors.HSplit
                    HorMove = True
                End If
            Else
                Me.Cursor = Cursors.Default
                HorMove = False
            End If

        Else
            ' While dragging, e.Y is the offset from the detail grid's current top. The grid moves
            ' with the drag, so each event applies only the new offset.
            Dim GridMinHeight As Integer = 60

            ' Example: e.Y = -20 with DataGridBolle at 100 pixels gives 80, which is above 60, so
            ' the detail grid moves up 20 and grows by 20 while the master grid shrinks to 80. A
            ' move that would leave either grid at 60 pixels or less is ignored.
            If (e.Y < 0 AndAlso DataGridBolle.Height + e.Y > GridMinHeight) Or _
            (e.Y > 0 AndAlso DataGridBolleDetail.Height - e.Y > GridMinHeight) Then
                DataGridBolleDetail.Location = New Point(DataGridBolleDetail.Location.X, _
                        DataGridBolleDetail.Location.Y + e.Y)
                DataGridBolleDetail.Height -= e.Y
                With DataGridBolle
                    .Height += e.Y
                    Me.Invalidate()
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' A drag starts only if the button is pressed while the split cursor is showing.
    ''' </summary>
    Private Sub DataGridBolleDetail_MouseDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles DataGridBolleDetail.MouseDown
        If HorMove Then
            HorMoveDown = True
        Else
            HorMoveDown = False
        End If

    End Sub

    Private Sub DataGridBolleDetail_MouseUp(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles DataGridBolleDetail.MouseUp
        If HorMoveDown Then
            HorMoveDown = False
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Leaving the grid resets the cursor but leaves the drag flag as it is. The flag is cleared on
    ''' mouse up.
    ''' </summary>
    Private Sub DataGridBolleDetail_MouseLeave(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles DataGridBolleDetail.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the rows currently visible in DataViewBolleDetail, in view order, into TblCompressa
    ''' by ItemArray. This assumes both tables have the same column layout. Nothing happens if
    ''' TblCompressa has not been created.
    ''' </summary>
    Private Sub LoadTblCompressa()
        Dim drC As DataRow

        If Not TblCompressa Is Nothing Then
            drC = Nothing
            TblCompressa.Clear()
            For Each drv As DataRowView In DataViewBolleDetail
                Dim drVal As Object = drv.Row.ItemArray
                drC = TblCompressa.NewRow
                drC.ItemArray = CType(drVal, Object())
                TblCompressa.Rows.Add(drC)
            Next
        End If

    End Sub

    ''' <summary>
    ''' HashMisure maps each measure name (key) to its quantity (value). The model's UnitaMis is
    ''' read over a separate connection built from the shared connection string.
    ''' </summary>
    Private Sub ScaricaMisure(ByRef drT As DataRow, ByVal HashMisure As Hashtable)
        Dim NewDescMis As String = ""

        If drT Is Nothing Then Exit Sub
        If HashMisure Is Nothing Then Exit Sub

        Dim StrUnitaMis As String = ""
        Dim conn As System.Data.SqlClient.SqlConnection = New System.Data.SqlClient.SqlConnection()
        conn.ConnectionString = SqlConn.ConnectionString
        Dim comm As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand()
        comm.Connection = conn
        comm.CommandText = "SELECT UnitaMis FROM Modelli WHERE (ID = @ModID)"
        comm.Parameters.AddWithValue("@ModID", CStr(drT("ModID")))
        conn.Open()
        Try
            Dim Reader As System.Data.SqlClient.SqlDataReader
            Reader = comm.ExecuteReader(CommandBehavior.SingleRow)
            Reader.Read()
            If Reader.HasRows Then
                If Not Reader("UnitaMis") Is DBNull.Value Then StrUnitaMis = CStr(Reader("UnitaMis"))
            End If
            Reader.Close()
        Catch Err As Exception
            MsgBox(Err.Message)
        Finally
            conn.Close()
        End Try
        ' If the model has a known measure type, SortMisure orders the text by that type's slots.
        ' Otherwise each entry is put in front of the text built so far, in Hashtable order, which
        ' leaves two trailing spaces. Example: entries M=3 and S=2 can give "2*S  3*M  ".
        If StrUnitaMis <> "" AndAlso DsBolle1.TabTipoMisure.FindByID(StrUnitaMis) IsNot Nothing Then
            Dim drTMis As DataRow = DsBolle1.TabTipoMisure.FindByID(StrUnitaMis)
            SortMisure(drTMis, HashMisure, NewDescMis)
        Else
            For Each entry As DictionaryEntry In HashMisure
                NewDescMis = CStr(entry.Value) & "*" & CStr(entry.Key) & "  " & NewDescMis
            Next
        End If
        drT("DescMis") = NewDescMis
        ' Sconto is used as a fraction. Example: Quantita 10, Prezzo 5.50, Sconto 0.1 gives 49.50.
        ' The product is computed as Decimal before rounding to 2 decimals.
        drT("Importo") = Math.Round(CDec(drT("Quantita")) * CDec(drT("Prezzo")) * _
            (1 - CDec(drT("Sconto"))), 2)

    End Sub

    ''' <summary>
    ''' Slots Mis1 to Mis20 of the measure type set the order. Example: Mis1 "S" and Mis2 "M" with
    ''' entries M=3 and S=2 give "2*S  3*M". Slots that are null are skipped.
    ''' </summary>
    Private Sub SortMisure(ByVal drTMis As DataRow, ByVal HashMisure As Hashtable, _
                            ByRef NewDescMis As String)
        Dim entry As DictionaryEntry
        Dim StrOutOfCustomFormat As String
        Dim IX_Mis As Short
        For IX_Mis = 1 To 20
            If drTMis("Mis" & CStr(IX_Mis)) IsNot DBNull.Value Then
                For Each entry In HashMisure
                    If entry.Key = CStr(drTMis("Mis" & CStr(IX_Mis))) Then
                        If NewDescMis = "" Then
                            NewDescMis = NewDescMis & CStr(entry.Value) & "*" & CStr(entry.Key)
                        Else
                            NewDescMis = NewDescMis & "  " & CStr(entry.Value) & "*" & CStr(entry.Key)
                        End If
                        Exit For
                    End If
                Next
            End If
        Next

        ' A second pass collects keys that match no slot. Those keys were left out of NewDescMis
        ' and are listed in a warning.
        StrOutOfCustomFormat = ""
        For Each entry In HashMisure
            For IX_Mis = 1 To 20
                If Not drTMis("Mis" & CStr(IX_Mis)) Is DBNull.Value AndAlso _
                        CStr(drTMis("Mis" & CStr(IX_Mis))) = entry.Key Then Exit For
            Next
            ' When the inner loop finishes without Exit For, the counter ends at 21, which marks
            ' the key as missing from every slot.
            If IX_Mis > 20 Then StrOutOfCustomFormat += vbCrLf + entry.Key
        Next

        If StrOutOfCustomFormat > "" Then
            StrOutOfCustomFormat = "folgende Masse in den Bestellzeilen sind im Masstypen Tabelleneintrag '" & CStr(drTMis!ID) & _
                "' nicht vorhanden:" & StrOutOfCustomFormat & vbCrLf & "Menge pro Mass wird nicht gedruckt!"
            MessageBox.Show(StrOutOfCustomFormat, "Check MassTypen Tabelle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Copies a single row into TblCompressa, using the same ItemArray copy as LoadTblCompressa, so
    ''' the column layouts must match.
    ''' </summary>
    Private Sub AddRowNoCompress(ByVal drD As DataRow)
        Dim dr As DataRow
        Dim drVal As Object

        drVal = drD.ItemArray
        dr = TblCompressa.NewRow
        dr.ItemArray = CType(drVal, Object())
        TblCompressa.Rows.Add(dr)

    End Sub

    ''' <summary>
    ''' Reprices each row of TblCompressa from the price list in ListinoPubblico. Rows with a price
    ''' of 0 are left as they are.
    ''' </summary>
    Private Sub LoadPrezziPubblico()
        Dim myPrezzo As GetPrezzi.GetPrezzi = New GetPrezzi.GetPrezzi
        myPrezzo.ConnStr = SqlConn.ConnectionString
        Dim StrMsg As String

        For Each drC As DataRow In TblCompressa.Rows
            If drC("Prezzo") <> 0 Then
                myPrezzo.PrezziKeys.CodControl = drC("CodControl").ToString
                myPrezzo.PrezziKeys.TabID = ListinoPubblico
                myPrezzo.PrezziKeys.ModID = drC("ModID").ToString
                myPrezzo.PrezziKeys.MisID = drC("MisID").ToString
                myPrezzo.PrezziKeys.ColID = drC("ColID").ToString
                myPrezzo.ChkZeroInSammel = False  'Hier ist nicht gefragt, ob in Sammelposition existiert
                myPrezzo.ChkCompoInAllMisure = CompoInAllMisure
                myPrezzo.Prezzi()

                StrMsg = myPrezzo.GPMessage
                ' An empty GPMessage means the lookup succeeded. Importo is then recomputed as
                ' Quantita times the new Prezzo without rounding, for example 4 × 12.50 = 50.00.
                ' On a message the row keeps its old values.
                If StrMsg = "" Then
                    drC("Prezzo") = myPrezzo.PrezziImporti.Prezzo
                    drC("Importo") = CDec(drC("Quantita")) * CDec(drC("Prezzo"))
                Else
                    MsgBox(StrMsg)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' The order of steps matters: the detail filter must be set before LoadTblCompressa copies
    ''' from the view, and the layout must be resolved before the column widths are applied.
    ''' </summary>
    Private Sub SetTipoBolla(ByVal dr As DataRow)
        Dim drTCP As DataRow
        Dim TxbDescCau As String

        'Filter on selected Bolla detail
        DataViewBolleDetail.RowFilter = "BollaID=" & dr("ID").ToString

        TipoBollaID = CStr(dr("CauPartiID"))

        SetCurrInsegnaLayout(CStr(dr("LayoutInsegna")))

        SetupControlsAccordingLayout()

        RetriveCliente(dr)
        LoadTblCompressa()  'Update temp. table TblCompressa from the Bolla' DataView

        ' The page margins come from "FattMargini" for PRETRASP and from "VendMargini" for every
        ' other type. An empty setting keeps the current margins.
        If TipoBollaID = "PRETRASP" Then
            ComboPorto.DisplayMember = "Desc" & CliForLingua
            Dim strPrtMargini As String = Cfg.ReadCfg("FattMargini")
            If strPrtMargini <> "" Then
                PrintDoc.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(strPrtMargini)
            End If
        Else
            Dim strPrtMargini As String = Cfg.ReadCfg("VendMargini")
            If strPrtMargini <> "" Then
                PrintDoc.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(strPrtMargini)
            End If
        End If

        Try
            ' Shows the transport fields only for PRETRASP, and other-document options only for
            ' PRECOMM. Any other type leaves the panels as they were. For PREDIST, the detail sort
            ' is cleared when no-sort is chosen.
            Select Case TipoBollaID
                Case "PREDIST"
                    GroupSpedizione.Visible = False
                    If RadioNoSortRighe.Checked Then
                        DataViewBolleDetail.Sort = ""
                    End If
                Case "PRECOMM"
                    ControlsShiftUp(False)
                    GroupOtherDoc.Enabled = True
                    GroupTraspDoc.Enabled = False
                    GroupSpedizione.Visible = False
                Case "PRETRASP"
                    ControlsShiftUp(True)
                    LoadComboAspettoColli()
                    GroupOtherDoc.Enabled = False
                    GroupTraspDoc.Enabled = True
                    GroupSpedizione.Visible = True
                Case "PRECASH"
                    GroupSpedizione.Visible = False
            End Select


        Catch Err As Exception
            MsgBox(Err.Message)
        End Try

        ' The description column is picked by culture suffix. If the type is not found in
        ' TabCauParti, the caption starts with an empty description.
        drTCP = DsBolle1.TabCauParti.FindByID(CStr(dr("CauPartiID")))
        TxbDescCau = ""
        If Not drTCP Is Nothing Then
            TxbDescCau = CStr(drTCP("Cau" & VarCulture))
        End If

        DataGridBolleDetail.CaptionText = TxbDescCau + " Nr. " + dr("ID").ToString + " " + CDate(dr("data")).ToShortDateString + " " + dr("RagioneSoc")

    End Sub

#End Region


End Class
