' Reads settings from configuration into form fields and controls, loads order headers and their
' detail lines into DsOrdini1, and adjusts the grids to the active layout. ReadConfiguration must
' run first: it sets the connection string, the company key suffix that LoadInsegnaLayout uses,
' and the saved column widths that SetupControlsAccordingLayout restores. LoadData fills the
' orders, writes client pool names through LoadPoolCliInfo, adds the computed total column and
' selects the last order. LoadTblCompressa and ScaricaMisure prepare detail rows for printing.
' LoadPoolCliInfo and GetPrezziIvatiInfo share SqlConn, while ScaricaMisure opens its own
' connection.
Imports Config
Imports Ordini.DsOrdini
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

#Region " Ricavo inizio config "

    ''' <summary>
    ''' One outer Try covers every setting, so the first failing conversion (for example CBool or
    ''' CInt of an empty value) skips all settings after it and shows a single message, leaving
    ''' those fields at their previous values.
    ''' </summary>
    Private Sub ReadConfiguration()
        Try
            SqlConn.ConnectionString = ReadCfg("connection")
            PackageCountry = ReadCfg("PackageCountry")
            ' When VendMargini is empty the four margins fall back to 6 each.
            Dim defaultMargini As String = "6;6;6;6"
            Dim letto As String = ReadCfg("VendMargini")
            If letto <> "" Then defaultMargini = letto
            PrintDoc.DefaultPageSettings.Margins = New Config.Printing().SimoMarginiToMargins(defaultMargini)

            VendPrtCodiceArt = CInt(ReadCfg("VendPrtCodiceArt"))
            SalesPrintGraphics = CBool(ReadCfg("SalesPrintGraphics"))
            DefDetailLineH = CSng(ReadCfg("OrdiniDetailLineH"))
            OrdiniLogoPage = CBool(ReadCfg("OrdiniLogoPage"))
            IsTelefonoCliente = CBool(ReadCfg("OrdTelefonoCliente"))
            IsEmailCliente = CBool(ReadCfg("OrdEmailCliente"))

            'larghezza campi prodotto
            Dim WidthFields() As String = ReadCfg("OrdProductFieldWidth").Split(CChar(","))    'carica i valori delle 9 larghezze nell'array
            ' Each list must hold at least nine numbers separated by commas. A short list or a
            ' non-number stops the loop at that index, leaving the earlier widths set, and the
            ' inner Catch lets the rest of the configuration still load.
            Dim WidthFieldsAlt() As String = ReadCfg("OrdProductFieldWidthAlt").Split(CChar(","))
            Try
                For n As Int16 = 0 To 8
                    ProdFieldWidthWood(n) = CSng(WidthFields(n))
                    ProdFieldWidthUniv(n) = CSng(WidthFieldsAlt(n))
                Next
            Catch ex As Exception
                MsgBox("Error in Config item 'FattProductFieldWidth' or 'FattProductFieldWidthAlt': expected 9 numbers")
            End Try

            ScontoActive = CInt(ReadCfg("ScontoActive"))
            CheckQtaInTesta.Checked = CBool(ReadCfg("OrdQtaInTesta"))           '23/6/09
            ' If more than one sort key is true and these radio buttons share a container, the
            ' last one set stays checked.
            RadioNoSortRighe.Checked = CBool(ReadCfg("OrdNoSortRighe"))         '18/12/09
            RadioSortGruppoCol.Checked = CBool(ReadCfg("OrdSortGruppoCol"))         '18/12/09
            RadioSortGruppoMod.Checked = CBool(ReadCfg("OrdSortGruppoMod"))         '18/12/09
            RadioSortColModMis.Checked = CBool(ReadCfg("OrdSortColModMis"))             '13.11.12
            SfondoBianco = CBool(ReadCfg("OrdSfondoBianco"))                'aggiunti 9.10.13
            SfondoRighe = CBool(ReadCfg("OrdSfondoRighe"))
            SfondoRetino = CBool(ReadCfg("OrdSfondoRetino"))
            SfondoWaterSign = CBool(ReadCfg("OrdSfondoWaterSign"))

            FontStd = New Config.Printing().GetFontFromText(ReadCfg("SalesFont"))
            FormatRight = New StringFormat : FormatRight.Alignment = StringAlignment.Far
            FormatCenter = New StringFormat : FormatCenter.Alignment = StringAlignment.Center

            PicturePath = ReadCfg("PicturePath")
            ' DittaKeyNbr becomes the suffix of the per-company keys read in LoadInsegnaLayout, so
            ' this must be set before that call.
            DittaKeyNbr = Cfg.GetDittaKeyNbr()
            DittaKey = Cfg.ReadCfg("DittaKey")

            ' A value outside the control's Minimum and Maximum throws, and the outer Catch then
            ' skips every setting below.
            NumericNbrOfCopies.Value = CInt(ReadCfg("OrdNbrOfCopies"))

            ' The period is replaced only by a numeric entry; an empty or text value keeps the
            ' current OrdVisualPeriodo.
            Dim StrOrdVisualPeriodo As String = ReadCfg("OrdVisualPeriodo")
            If StrOrdVisualPeriodo <> "" AndAlso IsNumeric(StrOrdVisualPeriodo) Then
                OrdVisualPeriodo = Integer.Parse(StrOrdVisualPeriodo)
            End If

            Dim CfgCtl As New Config.Control()
            IsDistributor = CBool(CfgCtl.CtlRead(Control.CtlVarNames.BoolIsDistributor))
            CfgDistributorID = CInt(CfgCtl.CtlRead(Control.CtlVarNames.Int32DistributorID))
            QueryPoolCli = CBool(CfgCtl.CtlRead(Control.CtlVarNames.BoolQryPoolCliSenzaDistributor))

            IsDocsNomeCognome = CBool(ReadCfg("DocsNomeCognome"))

            IsPdfEmailActive = CBool(CfgCtl.CtlRead(Control.CtlVarNames.BoolPdfEmailActive))
            PdfRootDirectory = CStr(CfgCtl.CtlRead(Control.CtlVarNames.StrPdfRootDirectory))
            ' In VB an empty string also equals Nothing, so both a missing and an empty directory
            ' fall back to My Documents.
            If PdfRootDirectory = Nothing Then PdfRootDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)

            PdfCreaRequiredVersion = Cfg.PdfCreaRequiredVersion
            PdfCreaRequiredPrinterName = Cfg.PdfCreaRequiredPrinterName

            ' Keeps the eight product column widths (index 0 to 7 for columns 13, 14, 15, 16, 17,
            ' 21, 22, 23), because the universal layout sets them to zero and woodcarvings
            ' restores them from here.
            saveDGColumnWidth(0) = DataGridTextBoxColumn13.Width
            saveDGColumnWidth(1) = DataGridTextBoxColumn14.Width
            saveDGColumnWidth(2) = DataGridTextBoxColumn15.Width
            saveDGColumnWidth(3) = DataGridTextBoxColumn16.Width
            saveDGColumnWidth(4) = DataGridTextBoxColumn17.Width
            saveDGColumnWidth(5) = DataGridTextBoxColumn21.Width
            saveDGColumnWidth(6) = DataGridTextBoxColumn22.Width
            saveDGColumnWidth(7) = DataGridTextBoxColumn23.Width

            CheckFotoModello.Checked = CBool(ReadCfg("OrdFotoModello"))

        Catch ex As Exception
            MsgBox("OrdiniStampa ReadConfiguration():" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region
#Region " InsegnaLayout "
    ''' <summary>
    ''' Key names get the company number appended, e.g. DittaKeyNbr 2 reads "ElrirenLayout2". When
    ''' insegna layouts are enabled, a match on the Windows user name is tried first, and the
    ''' standard insegna is used only if no operator entry matched.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        CurrLayout = ReadCfg("ElrirenLayout" & DittaKeyNbr)
        InsegnaLayoutEnabled = CBool(ReadCfg("EnableInsegnaLayout" & DittaKeyNbr))
        Dim InsegnaStandard As String = ReadCfg("InsegnaStandard" & DittaKeyNbr)
        If InsegnaLayoutEnabled Then
            InsegnaLayoutCombinaz = New Config.Control().CtlRead(Control.CtlVarNames.StrInsegnaLayoutCombinaz)
            GetCurrentInsegnaLayout("", System.Environment.UserName)
            If CurrInsegna = "" AndAlso InsegnaStandard <> "" Then
                GetCurrentInsegnaLayout(InsegnaStandard, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Entries are separated by "|" and each holds "insegna;layout;operator". With
    ''' "A;universal;OP1|B;woodcarvings" and operator "op1", CurrInsegna becomes "A" and CurrLayout
    ''' "universal". The loop does not stop at a match, so the last matching entry wins. The
    ''' operator match ignores case but the insegna match does not. With no match CurrInsegna is ""
    ''' and CurrLayout keeps its value.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)
        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim InsegnaLayoutCombinazArr() As String = CStr(InsegnaLayoutCombinaz).Split(CChar("|"))
            For n As Integer = 0 To InsegnaLayoutCombinazArr.Length - 1
                Dim layArr() As String = InsegnaLayoutCombinazArr(n).Split(CChar(";"))
                If (SelectedInsegna <> "" AndAlso layArr.Length > 1 AndAlso layArr(0) = SelectedInsegna) OrElse _
                    (SelectedOperatore <> "" AndAlso layArr.Length > 2 AndAlso layArr(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = layArr(0)
                    CurrLayout = layArr(1)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' "B;woodcarvings" sets the layout and, only when insegna layouts are enabled, the insegna
    ''' "B". Any other number of parts uses the first part as the layout and leaves CurrInsegna
    ''' empty.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        Dim insegnaActive As String() = LayoutInsegnaValue.Split(CChar(";"))
        CurrInsegna = ""
        If insegnaActive.Length = 2 Then
            CurrLayout = insegnaActive(1)
            If InsegnaLayoutEnabled Then
                CurrInsegna = insegnaActive(0)
            End If
        Else
            CurrLayout = insegnaActive(0)
        End If
    End Sub
    ''' <summary>
    ''' In universal mode column 15 takes the summed width of the other seven saved columns (e.g.
    ''' seven widths of 50 give 350) and those seven get width 0. Woodcarvings restores all eight
    ''' saved widths. Any other layout value leaves the widths unchanged.
    ''' </summary>
    Private Sub SetupControlsAccordingLayout()

        If CurrLayout = "universal" Then
            DataGridTextBoxColumn15.Width = saveDGColumnWidth(0) + saveDGColumnWidth(1) + saveDGColumnWidth(3) _
                + saveDGColumnWidth(4) + saveDGColumnWidth(5) + saveDGColumnWidth(6) + saveDGColumnWidth(7)
            DataGridTextBoxColumn13.Width = 0
            DataGridTextBoxColumn14.Width = 0
            DataGridTextBoxColumn16.Width = 0
            DataGridTextBoxColumn17.Width = 0
            DataGridTextBoxColumn21.Width = 0
            DataGridTextBoxColumn22.Width = 0
            DataGridTextBoxColumn23.Width = 0
        ElseIf CurrLayout = "woodcarvings" Then
            DataGridTextBoxColumn13.Width = saveDGColumnWidth(0)
            DataGridTextBoxColumn14.Width = saveDGColumnWidth(1)
            DataGridTextBoxColumn15.Width = saveDGColumnWidth(2)
            DataGridTextBoxColumn16.Width = saveDGColumnWidth(3)
            DataGridTextBoxColumn17.Width = saveDGColumnWidth(4)
            DataGridTextBoxColumn21.Width = saveDGColumnWidth(5)
            DataGridTextBoxColumn22.Width = saveDGColumnWidth(6)
            DataGridTextBoxColumn23.Width = saveDGColumnWidth(7)
        End If
    End Sub
#End Region
#Region " Subs "
    ''' <summary>
    ''' The date-selection group always gets the opposite state of the grids and buttons. While
    ''' disabled the grids lose their alternating row colour.
    ''' </summary>
    Private Sub SetupControlsEnableState(ByVal State As Boolean)
        GroupOptions.Enabled = State
        DataGridOrdini.Enabled = State
        GroupPrtOptions.Enabled = State
        GroupTipoOrdine.Enabled = State

        butPreview.Enabled = State
        butStampa.Enabled = State
        butPDF.Enabled = State

        If State Then
            DataGridTableStyle1.AlternatingBackColor = DGAltBackColor
            DataGridTableStyle2.AlternatingBackColor = DGAltBackColor
        Else
            DataGridTableStyle1.AlternatingBackColor = Color.White
            DataGridTableStyle2.AlternatingBackColor = Color.White
        End If

        GroupSelData.Enabled = Not State
        ' When the form shows a single order, the data selection button stays disabled whatever
        ' the state.
        If _OrdineID > 0 Then
            butSelData.Enabled = False
        End If

    End Sub

    Private Sub LoadTables()
        Me.daTabPagamenti.Fill(Me.DsOrdini1.TabPagamenti)
        Me.daTabPorto.Fill(Me.DsOrdini1.TabPorto)
        Me.daTabTipoMisure.Fill(Me.DsOrdini1.TabTipoMisure)
        Me.daTabCauParti.Fill(Me.DsOrdini1.TabCauParti)
        Me.daTabVettori.Fill(Me.DsOrdini1.TabVettori)
    End Sub

    ''' <summary>
    ''' Clears and refills the orders and details for the chosen dates, or for the single order in
    ''' _OrdineID, then selects the last order and the default print type.
    ''' </summary>
    Private Sub LoadData()
        GroupSelData.Enabled = False
        DataGridOrdini.Enabled = True
        Cursor.Current = Cursors.WaitCursor

        Me.DsOrdini1.OrdiniDetail.Clear()
        Me.DsOrdini1.Ordini.Clear()
        ' TotOrdine is an expression column. It is removed before the fill and added again below,
        ' because adding a column whose name already exists throws on the next load.
        If DsOrdini1.Ordini.Columns.Contains("TotOrdine") Then DsOrdini1.Ordini.Columns.Remove("TotOrdine")

        If _OrdineID > 0 Then
            GroupOptions.Enabled = False
            ' A single order uses the widest date range so that the date parameters cannot exclude
            ' it.
            DateTimeDa.Value = "#1/1/2000#" : DateTimeA.Value = "#1/1/2100#"
            ' Header rows are filtered by Ordini.ID and detail rows by OrdineID.
            SqlSelectCommand1.CommandText &= " AND (Ordini.ID=" & _OrdineID & ")"
            SqlSelectCommand2.CommandText &= " AND (OrdineID=" & _OrdineID & ")"

        ElseIf DateTimeDa.Value = "#1/1/2000#" And DateTimeA.Value = "#1/1/2100#" Then
            AllDataReaded = True
        Else
            AllDataReaded = False
        End If

        SqlSelectCommand1.Parameters(0).Value = DateTimeDa.Value : SqlSelectCommand1.Parameters(1).Value = DateTimeA.Value
        SqlSelectCommand2.Parameters(0).Value = DateTimeDa.Value : SqlSelectCommand2.Parameters(1).Value = DateTimeA.Value
        ' The handler is detached while tables are cleared and filled, so that position changes
        ' during loading do not run TblMain_PositionChanged. It is attached again after the total
        ' column exists.
        RemoveHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged
        Try
            Me.daOrdini.Fill(Me.DsOrdini1.Ordini)
            Me.daOrdiniDetail.Fill(Me.DsOrdini1.OrdiniDetail)
        Catch ex As Exception
            ' A fill error is only shown, so the steps below run on whatever rows were loaded.
            MsgBox(ex.Message)
        End Try
        LoadPoolCliInfo(DsOrdini1.Ordini)
        ' Marks the pool client names and price lists just written as unchanged.
        DsOrdini1.Ordini.AcceptChanges()

        OrdiniForm.SetEvasoPreparato(DsOrdini1.Ordini, DsOrdini1.OrdiniDetail)   '29.7.11
        DsOrdini1.Ordini.Columns.Add("TotOrdine", GetType(System.Decimal), TotOrdineExpression)

        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged

        Cursor.Current = Cursors.Default

        If DsOrdini1.Ordini.Rows.Count > 0 Then
            SetupControlsEnableState(True)
            FilterChanged()


            DefaultCheckCli = False
            ' The last order in the view becomes current, and the detail view is filtered to its
            ' ID.
            With Me.BindingContext(DataViewOrdini)
                If .Count > 0 Then
                    .Position = .Count - 1
                    DataGridOrdini.Select(.Position)
                    Dim CurrentRow As DataRowView = CType(.Current, DataRowView)
                    DataViewOrdiniDetail.RowFilter = "OrdineID=" & CurrentRow("ID").ToString

                    ' Values 0 to 4 pick the default print type; any other number leaves the radio
                    ' buttons as they are.
                    Select Case CInt(ReadCfg("OrdStampaDefaultIdx"))
                        Case 0 : RadioOrdineConferma.Checked = True
                        Case 1 : RadioOrdineCliente.Checked = True
                        Case 2 : RadioRimanenzaCliente.Checked = True
                        Case 3 : RadioOrdineLavoro.Checked = True
                        Case 4 : RadioRimanenzaLavoro.Checked = True
                    End Select
                End If
            End With

        Else
            SetupControlsEnableState(False)
            MessageBox.Show("Keinen Eintrag gefunden", "Abfrage nach Zeitraum", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub
    ''' <summary>
    ''' Adds the client name (PoolCliDesc) and price list (PoolCliListino) for each row with a
    ''' non-null, non-zero PoolCliID. Results are cached as "name|list" per ID, so two rows with
    ''' PoolCliID 7 cause one query. An ID with no client row gets an empty name and is not cached,
    ''' so it is queried again.
    ''' </summary>
    Private Sub LoadPoolCliInfo(ByVal TblDocument As DataTable)
        Cursor.Current = Cursors.WaitCursor
        Dim HashCli As New Hashtable

        Dim CliInfo(1) As String

        Dim StrCliSel As String = "SELECT RagioneSoc, Listino FROM Clienti WHERE (ID = @ID)"
        Dim CommCliSel As New SqlCommand(StrCliSel, SqlConn)
        CommCliSel.Parameters.Add("@ID", SqlDbType.Int)
        Dim RCli As SqlDataReader
        Try
            SqlConn.Open()
            For Each dr As DataRow In TblDocument.Rows
                ' The DBNull test comes first; AndAlso then skips the comparison with 0 for null
                ' IDs.
                If dr("PoolCliID") IsNot System.DBNull.Value AndAlso dr("PoolCliID") <> 0 Then
                    Dim CliID As Integer = CInt(dr("PoolCliID"))

                    If HashCli(CliID) IsNot Nothing Then
                        CliInfo = CStr(HashCli(CliID)).Split(CChar("|"))
                    Else
                        CliInfo = New String() {"", ""}
                        CommCliSel.Parameters(0).Value = CliID
                        RCli = CommCliSel.ExecuteReader(CommandBehavior.SingleRow)
                        RCli.Read()
                        If RCli.HasRows = True Then
                            CliInfo(0) = CStr(RCli("RagioneSoc"))
                            CliInfo(1) = ""
                            If RCli("Listino") IsNot System.DBNull.Value Then CliInfo(1) = CStr(RCli("Listino"))
                            HashCli.Add(CliID, CliInfo(0) & "|" & CliInfo(1))
                        End If
                        RCli.Close()
                    End If

                    If IsDistributor Then
                        ' Distributors see the ID before the name, e.g. "7 - " followed by the
                        ' name.
                        dr("PoolCliDesc") = CliID & " - " & CliInfo(0)
                    Else
                        dr("PoolCliDesc") = CliInfo(0)
                    End If
                    ' The price list column is written only when the client has one, otherwise the
                    ' row keeps its loaded value.
                    If CliInfo(1) <> "" Then dr("PoolCliListino") = CliInfo(1)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The shared connection is closed even after an error, so later users of SqlConn can
            ' open it again.
            SqlConn.Close()
            HashCli = Nothing
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns the IsPrezziIvati flag of price list TabID, or False when the list is missing or the
    ''' flag is null. It opens the shared SqlConn, so SqlConn must be closed when this is called.
    ''' </summary>
    Private Function GetPrezziIvatiInfo(ByVal TabID As String) As Boolean
        Dim IsPrezziIvati As Boolean = False
        Dim StrTabListPrezziSel As String = "SELECT IsPrezziIvati FROM TabListePrezzi WHERE (ID = @ID)"
        Dim CommTabListPrezziSel As New SqlCommand(StrTabListPrezziSel, SqlConn)
        CommTabListPrezziSel.Parameters.Add("@ID", SqlDbType.NVarChar)

        Dim RCli As SqlDataReader
        SqlConn.Open()
        CommTabListPrezziSel.Parameters(0).Value = TabID
        RCli = CommTabListPrezziSel.ExecuteReader(CommandBehavior.SingleRow)
        RCli.Read()
        If RCli.HasRows AndAlso RCli("IsPrezziIvati") IsNot System.DBNull.Value Then IsPrezziIvati = CBool(RCli("IsPrezziIvati"))
        RCli.Close() : SqlConn.Close()

        Return IsPrezziIvati
    End Function

    ''' <summary>
    ''' While HorMoveDown is False, the top three pixels of the detail grid show a split cursor and
    ''' set HorMove. While it is True, e.Y is the drag distance from the detail grid's top edge.
    ''' Each grid must stay taller than 76 pixels: with e.Y = -10 and an orders grid 200 high, the
    ''' detail grid moves up 10 and grows by 10 while the orders grid becomes 190.
    ''' </summary>
    Private Sub DataGridOrdiniDetail_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniDetail.MouseMove
        If HorMoveDown = False Then
            Select Case e.Y
                Case 1 To 3
                    If HorMove = False Then Me.Cursor = Cursors.HSplit : HorMove = True
                Case Else
                    Me.Cursor = Cursors.Default : HorMove = False
            End Select
            Exit Sub
        End If
        Dim limitY As Integer = 76
        Select Case True
            ' And binds tighter than Or, so this checks the upward and downward moves separately;
            ' e.Y = 0 matches neither.
            Case e.Y < 0 AndAlso DataGridOrdini.Height + e.Y > limitY Or e.Y > 0 AndAlso DataGridOrdiniDetail.Height - e.Y > limitY
                DataGridOrdiniDetail.Location = New Point(DataGridOrdiniDetail.Location.X, DataGridOrdiniDetail.Location.Y + e.Y)
                DataGridOrdiniDetail.Height -= e.Y : DataGridOrdini.Height += e.Y
                Me.Invalidate()
        End Select
    End Sub
    Private Sub DataGridOrdini_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdini.MouseMove

        Dim ToolMsg As String = ""
        Dim ClickPoint As DataGrid.HitTestInfo = DataGridOrdini.HitTest(e.X, e.Y)
        ' Only column 8 and column 12 have tooltips; everywhere else the empty text clears the
        ' tooltip.
        If ClickPoint.Type = DataGrid.HitTestType.ColumnHeader Or ClickPoint.Type = DataGrid.HitTestType.Cell Then
            Select Case ClickPoint.Column
                Case 8
                    ToolMsg = "Als erledigt wird die Bestellung erst dann betrachtet, wenn die Mengen der darin enthaltenen Zeilen zur Gänze ausgeliefert wurden." & vbCrLf & _
                    "(Mengenkontrolle erfolgt nur in der Übernahme Bestellung->Auftrag," & vbCrLf & _
                    "Übernahmen Bestellung->Rechnung werden hier nie als erledigt markiert)"
                Case 12
                    ToolMsg = "Zähler (nicht Nummer) des Übernahmedokuments: Auftrag oder Rechnung." & vbCrLf & _
                                                        "Wird gesetzt auch wenn nur eine Bestellzeile übernommen wurde."
            End Select
        End If
        SetToolTipChanged(ToolTip1, DataGridOrdini, ToolMsg)
    End Sub

    Private Sub SetToolTipChanged(ByVal MyToolTyp As ToolTip, ByVal g As System.Windows.Forms.Control, ByVal Msg As String)
        ' The tooltip is set only when the text changes, so it is not reset on every mouse move.
        If String.Compare(MyToolTyp.GetToolTip(g), Msg) <> 0 Then MyToolTyp.SetToolTip(g, Msg)
    End Sub

    ''' <summary>
    ''' Copies the detail rows currently visible in DataViewOrdiniDetail into TblCompressa. For
    ''' remainder prints each quantity becomes the part still open. With Quantita 10, QEvaso 4,
    ''' Prezzo 2.50 and Sconto 0.1, the row gets 6 and Importo 13.50. Rows left at 0 are hidden by
    ''' the row filter.
    ''' </summary>
    Private Sub LoadTblCompressa()
        If TblCompressa Is Nothing Then Exit Sub

        Dim NvDr As DataRow = Nothing
        TblCompressa.Clear()
        For Each drV As DataRowView In DataViewOrdiniDetail
            NvDr = TblCompressa.NewRow()
            NvDr.ItemArray = drV.Row.ItemArray
            TblCompressa.Rows.Add(NvDr)
        Next
        If RadioRimanenzaCliente.Checked = True Or RadioRimanenzaLavoro.Checked = True Then
            For Each drVRim As DataRowView In TblCompressa.DefaultView
                Dim dr As DataRow = drVRim.Row
                Dim DiffQuant As Single = CSng(dr("Quantita"))
                If dr("QEvaso") IsNot System.DBNull.Value Then
                    ' Quantities already exceeded are floored at 0, and QEvaso is zeroed so the
                    ' printed row shows no delivered quantity.
                    DiffQuant = Math.Max(0.0F, (CSng(dr("Quantita")) - CSng(dr("QEvaso"))))
                    dr("QEvaso") = 0.0
                End If
                If DiffQuant <> CSng(dr("Quantita")) Then
                    dr("Quantita") = DiffQuant
                    ' Sconto is a fraction (0.1 is 10 percent). Importo is rounded to two
                    ' decimals, and rows that drop to 0 keep their old Importo but are filtered
                    ' out.
                    If DiffQuant <> 0 Then dr("Importo") = CDec(Math.Round(dr("Prezzo") * CDbl(dr("Quantita")) * (1 - CDbl(dr("Sconto"))), 2))
                End If
            Next
            TblCompressa.DefaultView.RowFilter = "Quantita <> 0.0"
        Else
            TblCompressa.DefaultView.RowFilter = ""
        End If

    End Sub
    ''' <summary>
    ''' Writes a measurement description into DescMis from HashMisure (measure to count) and
    ''' recomputes Importo without rounding. The model's unit is read through a separate connection,
    ''' so SqlConn's state does not matter here. When the unit exists in TabTipoMisure the text
    ''' comes from SortMisure.
    ''' </summary>
    Private Sub ScaricaMisure(ByRef drT As DataRow, ByVal HashMisure As Hashtable)
        Dim StrMisure As String = ""
        If drT IsNot Nothing AndAlso HashMisure IsNot Nothing Then

            Dim UnitaMisura As String = ""
            Dim drM As DataRow = Nothing

            Dim DbConn As New SqlConnection
            DbConn.ConnectionString = SqlConn.ConnectionString
            Dim DbComm As New SqlCommand
            DbComm.Connection = DbConn

            DbComm.CommandText = "SELECT UnitaMis FROM Modelli WHERE (ID = @ModID)"
            DbComm.Parameters.AddWithValue("@ModID", CStr(drT.Item("ModID")))

            ' Open sits outside the Try, so a connection failure goes to the caller without a
            ' message.
            DbConn.Open()
            Try
                Dim drMisure As SqlDataReader = DbComm.ExecuteReader(CommandBehavior.SingleRow)
                drMisure.Read()
                If drMisure.HasRows AndAlso drMisure("UnitaMis") IsNot System.DBNull.Value Then UnitaMisura = CStr(drMisure("UnitaMis"))
                drMisure.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                DbConn.Close()
            End Try

            If UnitaMisura <> "" AndAlso DsOrdini1.TabTipoMisure.FindByID(UnitaMisura) IsNot Nothing Then
                drM = DsOrdini1.TabTipoMisure.FindByID(UnitaMisura)
                SortMisure(drM, HashMisure, StrMisure)

            Else
                ' Without a known unit each entry is prepended as count*measure followed by two
                ' spaces, e.g. {"30x40": 2} gives "2*30x40  ". Entries come out in reverse
                ' Hashtable enumeration order, and that order is not fixed.
                Dim de As IDictionaryEnumerator = HashMisure.GetEnumerator
                While de.MoveNext
                    StrMisure = de.Value & "*" & de.Key & "  " & StrMisure
                End While
            End If

            drT.Item("DescMis") = StrMisure
            drT.Item("Importo") = CDec(drT.Item("Quantita")) * CDec(drT.Item("Prezzo")) * (1 - CDec(drT.Item("Sconto")))

        End If
    End Sub

#End Region


End Class
