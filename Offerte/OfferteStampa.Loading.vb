' Prepares the offers print form: settings and lookup tables are read, then offers and their lines
' are loaded either for one offer ID or for a date range, and a single filtered offer can be sent
' straight to the printer. The Load handler runs ReadConfiguration, LoadInsegnaLayout,
' SetupControlsAccordingLayout, LoadTables and LoadData in that order. ReadConfiguration must come
' first because it sets DittaKeyNbr, which builds the layout keys, and captures the description
' column width that SetupControlsAccordingLayout widens or restores. CurrLayout and CurrInsegna
' are shared state, set from config, from the user-to-layout table or from an offer row, and read
' to pick grid columns and field widths. SqlConn is one connection shared by every table adapter
' and by the price list query.
Imports System.Drawing.Imaging
Imports System.Data.SqlTypes
Imports System.Threading
Imports System.Globalization

Partial Public Class OfferteStampa
    Inherits System.Windows.Forms.Form

    Public Property OffertaID As Integer

#Region "Configuration and Printing Flags and Services"

    ''' <summary>
    ''' Sets only the UI culture of the current thread, so resources loaded afterwards follow the
    ''' configured name; a name that CultureInfo does not recognise throws here.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

#End Region


    ''' <summary>
    ''' Settings are read before the layout is resolved, and the layout before the grid is adjusted,
    ''' so each step sees the values the previous one stored.
    ''' </summary>
    Private Sub OfferteStampa_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable

        ReadConfiguration()
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()

        LoadTables()

        OfferteBindingSource.Sort = "Data"
        ' Example: with OffVisualPeriodo at 30 the range runs from 30 days before now up to now,
        ' and the A picker also carries the current time.
        DateTimeDa.Value = Date.Now.AddDays(OffVisualPeriodo * -1)
        DateTimeA.Value = Date.Now
        ' Subscribed once here; LoadData removes and re-adds the handler around its fills, so
        ' after each load exactly one subscription remains.
        AddHandler OfferteBindingSource.CurrentChanged, AddressOf TblMain_PositionChanged

        LoadData()

    End Sub

    ''' <summary>
    ''' Prints a single offer without the interactive form: the binding source is filtered to the
    ''' given ID, and printing happens only when exactly one row passes. LoadTables fills only
    ''' lookup tables, so the count depends on offers already held in DsOfferte1.
    ''' </summary>
    Public Sub PrintDirect(ByVal OffertaID As Integer)

        OfferteBindingSource.Filter = "ID = " & OffertaID.ToString
        ReadConfiguration()
        LoadInsegnaLayout()
        LoadTables()

        If OfferteBindingSource.Count = 1 Then
            ' After the filter the single row is at position 0, so that index is queued in
            ' DocIdxToPrint.
            DocIdxToPrint.Add(OfferteBindingSource.Position)
            Dim Row As DataRow = CType(OfferteBindingSource.Current, DataRowView).Row
            ' The offer's stored layout, such as "Shop;universal", overrides the one read from
            ' config before the grid is adjusted.
            SetCurrInsegnaLayout(CStr(Row("LayoutInsegna")))
            SetupControlsAccordingLayout()
            ' Only on the configured machine and under the configured folder is a preview shown
            ' instead of the print dialog; in that branch printing happens only from the preview.
            If (System.Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath)) And (System.Environment.MachineName = Cfg.DevMachineName) Then
                Dim dlg As New PrintPreviewDialog
                dlg.Document = PrintDoc
                dlg.Size = New Point(768, 1024)
                dlg.ShowDialog()
            Else
                ' Copies come from NumericNbrOfCopies, which ReadConfiguration filled from
                ' OrdNbrOfCopies.
                PrintDoc.PrinterSettings.Copies = Convert.ToInt16(NumericNbrOfCopies.Value)
                PrintDialog1.Document = PrintDoc
                PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
                ' Cancelling the dialog prints nothing; on OK the document is printed through
                ' Config.Printing with the "Deu" argument as given.
                If PrintDialog1.ShowDialog = DialogResult.OK Then
                    Dim prtcfg As New Config.Printing()
                    prtcfg.PrintIncludeUnprintableBorders(PrintDoc, "Deu")
                End If
            End If
        Else
            MsgBox("Assertion failed: OfferteBindingSource.Count =" &
                OfferteBindingSource.Count.ToString & " expected 1")
        End If

    End Sub

#Region "Productions Info and Services"
    ''' <summary>
    ''' Reads all file and control settings inside one Try, so the first failing read or conversion
    ''' shows a message and skips every later setting, which then keeps its previous value.
    ''' </summary>
    Private Sub ReadConfiguration()
        Try

            ' All six adapters share this connection, so changing it here redirects every fill.
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")

            ClientiTableAdapter1.Connection = SqlConn
            OfferteTableAdapter1.Connection = SqlConn
            OfferteDetailTableAdapter1.Connection = SqlConn
            TabCauPartiTableAdapter1.Connection = SqlConn
            TabPagamentiTableAdapter1.Connection = SqlConn
            TabPortoTableAdapter1.Connection = SqlConn

            PkgCountry = Cfg.ReadCfg("PackageCountry")

            ' The default of four 6s is used whenever VendMargini is empty in the configuration.
            Dim VendMargini As String = "6;6;6;6"
            Dim ConfVendMargini As String
            ConfVendMargini = Cfg.ReadCfg("VendMargini")
            If ConfVendMargini <> "" Then
                VendMargini = ConfVendMargini
            End If
            PrintDoc.DefaultPageSettings.Margins = New Config.Printing().SimoMarginiToMargins(VendMargini)
            VendPrtCodiceArt = CInt(Cfg.ReadCfg("VendPrtCodiceArt"))

            SalesPrintGraphics = CBool(Cfg.ReadCfg("SalesPrintGraphics"))

            DefDetailLineH = CSng(Cfg.ReadCfg("OrdiniDetailLineH"))

            OfferteLogoPage = CBool(Cfg.ReadCfg("OrdiniLogoPage"))

            IsTelefonoCliente = CBool(Cfg.ReadCfg("OrdTelefonoCliente"))
            IsEmailCliente = CBool(Cfg.ReadCfg("OrdEmailCliente"))
            IsDocsNomeCognome = CBool(Cfg.ReadCfg("DocsNomeCognome"))

            Const NumProdFieldWidth = 9
            ' Each key must hold nine comma-separated numbers, one per product field.
            Dim result1() As String = Cfg.ReadCfg("OrdProductFieldWidth").Split(","c)
            Dim result2() As String = Cfg.ReadCfg("OrdProductFieldWidthAlt").Split(","c)
            ' If a list is short, GetValue throws and the loop stops: with "10,20,30" the first
            ' three widths of each array are set and the rest keep earlier values. Non-numeric
            ' entries stop it the same way, and the remaining settings are still read because this
            ' error is caught here.
            Try
                For p As Int16 = 0 To NumProdFieldWidth - 1
                    ProdFieldWidthWood(p) = CSng(result1.GetValue(p))
                    ProdFieldWidthUniv(p) = CSng(result2.GetValue(p))
                Next
            Catch ex As Exception
                MsgBox("Error in Config item 'OrdProductFieldWidth' or 'OrdProductFieldWidthAlt': expected 9 numbers")
            End Try

            ScontoActive = CInt(Cfg.ReadCfg("ScontoActive"))

            CheckLogoDitta.Checked = CBool((Cfg.ReadCfg("OrdLogoDitta")))
            CheckCliOnlyName.Checked = CBool((Cfg.ReadCfg("OrdCliOnlyName")))
            CheckCliPosBusta.Checked = CBool((Cfg.ReadCfg("OrdCliPosBusta")))
            CheckSavePaper.Checked = CBool((Cfg.ReadCfg("OrdSavePaper")))

            RadioNoSortRighe.Checked = CBool((Cfg.ReadCfg("OrdNoSortRighe")))
            RadioSortGruppoCol.Checked = CBool((Cfg.ReadCfg("OrdSortGruppoCol")))
            RadioSortGruppoMod.Checked = CBool((Cfg.ReadCfg("OrdSortGruppoMod")))
            RadioSortColModMis.Checked = CBool((Cfg.ReadCfg("OrdSortColModMis")))

            isSfondoBianco = CBool((Cfg.ReadCfg("OrdSfondoBianco")))
            isSfondoRighe = CBool((Cfg.ReadCfg("OrdSfondoRighe")))
            isSfondoRetino = CBool((Cfg.ReadCfg("OrdSfondoRetino")))
            isSfondoWaterSign = CBool((Cfg.ReadCfg("OrdSfondoWaterSign")))

            Dim prtcfg As New Config.Printing
            FontStd = prtcfg.GetFontFromText(Cfg.ReadCfg("SalesFont"))
            FormatRight = New StringFormat()
            FormatRight.Alignment = StringAlignment.Far
            FormatCenter = New StringFormat()
            FormatCenter.Alignment = StringAlignment.Center

            PicturePath = Cfg.ReadCfg("PicturePath")

            DittaKeyNbr = Cfg.GetDittaKeyNbr()
            DittaKey = Cfg.ReadCfg("DittaKey")

            NumericNbrOfCopies.Value = CInt(Cfg.ReadCfg("OrdNbrOfCopies"))

            ' The period is applied only when the setting is present and numeric; otherwise
            ' OffVisualPeriodo keeps its prior value.
            Dim OffVisPeriodo As String = Cfg.ReadCfg("OrdVisualPeriodo")
            If OffVisPeriodo <> "" Then
                If IsNumeric(OffVisPeriodo) Then
                    OffVisualPeriodo = Int32.Parse(OffVisPeriodo)
                End If
            End If

            '----- lettura confighe da db ----------

            Dim ctl As New Config.Control

            ' These three flags are fixed to their defaults on every read rather than taken from
            ' settings.
            IsDistributor = False
            CfgDistributorID = 0
            QueryPoolCli = False

            '----------  CONFIGS PDF EMAIL DOC -------------

            IsPdfEmailActive = CBool(ctl.CtlRead("BoolPdfEmailActive"))
            PdfRootDirectory = CStr(ctl.CtlRead("StrPdfRootDirectory"))
            ' In Visual Basic an empty string compares equal to Nothing, so both a missing and an
            ' empty setting fall back to the user's documents folder.
            If PdfRootDirectory = Nothing Then PdfRootDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            PdfCreaRequiredVersion = Cfg.PdfCreaRequiredVersion
            PdfCreaRequiredPrinterName = Cfg.PdfCreaRequiredPrinterName

            '------------------------------------------------------------------

            saveDGDescModColumnWidth = DescModDataGridViewTextBoxColumn.Width

            CheckFotoModello.Checked = CBool(Cfg.ReadCfg("OrdFotoModello"))

        Catch ex As Exception
            MsgBox("OfferteStampa ReadConfiguration():" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Starts from the company's layout setting; if sign layouts are enabled, the user-to-layout
    ''' table is searched first by the Windows user name and then by the standard sign, each match
    ''' replacing CurrLayout.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        CurrLayout = Cfg.ReadCfg("ElrirenLayout" & DittaKeyNbr)

        InsegnaLayoutEnabled = CBool(Cfg.ReadCfg("EnableInsegnaLayout" & DittaKeyNbr))
        Dim InsegnaConfStd As String = Cfg.ReadCfg("InsegnaStandard" & DittaKeyNbr)
        If InsegnaLayoutEnabled Then
            Dim ctlconf As New Config.Control
            InsegnaLayoutCombinaz = ctlconf.CtlRead("StrInsegnaLayoutCombinaz")

            ' Matching by operator name ignores case.
            GetCurrentInsegnaLayout("", Environment.UserName)
            ' CurrInsegna stays empty when no entry names this user, which is what triggers the
            ' fallback to the standard sign.
            If CurrInsegna = "" Then
                If InsegnaConfStd <> "" Then
                    GetCurrentInsegnaLayout(InsegnaConfStd, "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' InsegnaLayoutCombinaz holds entries separated by "|", each "sign;layout;operator". An entry
    ''' matches on its sign, which needs at least two parts, or case-insensitively on its operator,
    ''' which needs three. The loop does not stop, so the last matching entry wins. Example:
    ''' "A;universal;OP1|B;woodcarvings;OP2" with operator "op2" gives CurrInsegna B and CurrLayout
    ''' woodcarvings.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(SelectedInsegna As String, SelectedOperatore As String)

        ' Reset so that an empty CurrInsegna tells the caller nothing matched; CurrLayout is left
        ' untouched in that case.
        CurrInsegna = ""

        If InsegnaLayoutCombinaz <> Nothing Then ' is enabled

            Dim Combinaz() As String = CStr(InsegnaLayoutCombinaz).Split("|"c)

            For x As Integer = 0 To Combinaz.Length - 1
                Dim Pair() As String = Combinaz(x).Split(";"c)

                If (SelectedInsegna <> "" AndAlso Pair.Length > 1 AndAlso Pair(0) = SelectedInsegna) _
                    OrElse (SelectedOperatore <> "" AndAlso Pair.Length > 2 AndAlso Pair(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = Pair(0)
                    CurrLayout = Pair(1)
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' "Shop;universal" sets layout universal and, only when sign layouts are enabled, sign Shop; a
    ''' value without ";" is the layout alone, and any other part count also takes the first part as
    ''' the layout.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        Dim Stringa() As String = LayoutInsegnaValue.Split(";"c)

        CurrInsegna = ""
        If Stringa.Length = 2 Then
            CurrLayout = CStr(Stringa.GetValue(1))
            If InsegnaLayoutEnabled Then
                CurrInsegna = CStr(Stringa.GetValue(0))
            End If
        Else
            CurrLayout = CStr(Stringa.GetValue(0))
        End If
    End Sub

    ''' <summary>
    ''' Fills only the three lookup tables; offers and their lines are loaded by LoadData.
    ''' </summary>
    Private Sub LoadTables()

        TabCauPartiTableAdapter1.Fill(Me.DsOfferte1.TabCauParti)
        TabPagamentiTableAdapter1.Fill(Me.DsOfferte1.TabPagamenti)
        TabPortoTableAdapter1.Fill(Me.DsOfferte1.TabPorto)

    End Sub

    ''' <summary>
    ''' For "universal" the four Mis and Col columns are hidden and their widths added to the model
    ''' description, so the visible grid keeps its total width; "woodcarvings" shows them again.
    ''' Widths start from the width saved in ReadConfiguration, so repeated calls do not accumulate.
    ''' Any other layout value leaves the grid and ProdFieldWidth unchanged.
    ''' </summary>
    Private Sub SetupControlsAccordingLayout()

        If CurrLayout = "universal" Then

            Me.DescModDataGridViewTextBoxColumn.Width = saveDGDescModColumnWidth +
                                Me.MisIDDataGridViewTextBoxColumn.Width +
                                Me.ColIDDataGridViewTextBoxColumn.Width +
                                Me.DescMisDataGridViewTextBoxColumn.Width +
                                Me.DescColDataGridViewTextBoxColumn.Width

            Me.MisIDDataGridViewTextBoxColumn.Visible = False
            Me.ColIDDataGridViewTextBoxColumn.Visible = False
            Me.DescMisDataGridViewTextBoxColumn.Visible = False
            Me.DescColDataGridViewTextBoxColumn.Visible = False

            ProdFieldWidth = ProdFieldWidthUniv

        ElseIf CurrLayout = "woodcarvings" Then

            Me.DescModDataGridViewTextBoxColumn.Width = saveDGDescModColumnWidth
            Me.MisIDDataGridViewTextBoxColumn.Visible = True
            Me.ColIDDataGridViewTextBoxColumn.Visible = True
            Me.DescMisDataGridViewTextBoxColumn.Visible = True
            Me.DescColDataGridViewTextBoxColumn.Visible = True

            ProdFieldWidth = ProdFieldWidthWood

        End If

    End Sub

    ''' <summary>
    ''' True enables the offers grid, output buttons and option groups and disables date selection;
    ''' False does the reverse so a new range can be chosen. The green alternating row colour marks
    ''' the enabled state.
    ''' </summary>
    Private Sub SetupControlsEnableState(State As Boolean)
        DataGridOfferte.Enabled = State
        butPreview.Enabled = State
        butStampa.Enabled = State
        butPDF.Enabled = State

        Dim defstyle As DataGridViewCellStyle = Me.DataGridOfferte.AlternatingRowsDefaultCellStyle
        Dim defstyleD As DataGridViewCellStyle = Me.DataGridOfferteDetail.AlternatingRowsDefaultCellStyle

        If State = True Then
            defstyle.BackColor = Color.FromArgb(230, 255, 230)
            defstyleD.BackColor = Color.FromArgb(230, 255, 230)
        Else
            defstyle.BackColor = Color.White
            defstyleD.BackColor = Color.White
        End If

        GroupOptions.Enabled = State
        GroupPrtOptions.Enabled = State
        GroupSelData.Enabled = Not State
        ' When the form was opened for one offer, the date button stays disabled even in the False
        ' state.
        If _OffertaID > 0 Then
            butSelData.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads offers and lines for _OffertaID when it is positive, otherwise for the picker range,
    ''' then selects the last offer or, when none was found, reports the range and disables output.
    ''' </summary>
    Private Sub LoadData()
        GroupSelData.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        ' Detached while the tables are cleared and refilled, so the position changes this causes
        ' do not reach TblMain_PositionChanged.
        RemoveHandler OfferteBindingSource.CurrentChanged, AddressOf TblMain_PositionChanged

        ' Lines are cleared before the offers they belong to.
        DsOfferte1.OfferteDetail.Clear()
        DsOfferte1.Offerte.Clear()

        If _OffertaID > 0 Then
            OfferteTableAdapter1.FillByID(DsOfferte1.Offerte, _OffertaID)
            OfferteDetailTableAdapter1.FillByOffertaID(DsOfferte1.OfferteDetail, _OffertaID)
        Else
            ' AllDataReaded is True only when the pickers hold exactly the bounds 1/1/2000 and
            ' 1/1/2100.
            If (DateTimeDa.Value = "#1/1/2000#" And DateTimeA.Value = "#1/1/2100#") Then
                AllDataReaded = True
            Else
                AllDataReaded = False
            End If
            OfferteTableAdapter1.FillByData(DsOfferte1.Offerte, DateTimeDa.Value, DateTimeA.Value)
            OfferteDetailTableAdapter1.FillByData(DsOfferte1.OfferteDetail, DateTimeDa.Value, DateTimeA.Value)
        End If

        AddHandler OfferteBindingSource.CurrentChanged, AddressOf TblMain_PositionChanged

        Cursor.Current = Cursors.Default

        If OfferteBindingSource.Count = 0 Then
            Dim StringsA() As String = New String(1) {"Kein Eintrag im folgenden Zeitraum gefunden:" & vbCrLf & DateTimeDa.Value.ToShortDateString() & " - " & DateTimeA.Value.ToShortDateString(),
                                                       "Angebote Abrufen & Drucken"}
            MessageBox.Show(StringsA(0), StringsA(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' After the message only date selection is left enabled, so the user can pick another
            ' range.
            SetupControlsEnableState(False)
        Else
            ' With the Data sort set at load, the last position is the latest offer.
            OfferteBindingSource.Position = OfferteBindingSource.Count - 1
            ' Under Mono the lines' grid takes its columns from the lines' list as it is when bound (none
            ' before an offer is loaded), so it is bound again to the lines of the offers loaded.
            DataGridOfferteDetail.DataSource = Nothing
            DataGridOfferteDetail.DataSource = FKOfferteDetailOfferteBindingSource
            SetupControlsEnableState(True)
        End If

    End Sub

    ''' <summary>
    ''' Returns whether the price list with the given ID has IsPrezziIvati set; a missing row or a
    ''' NULL value gives False. The shared connection is opened for this query and closed in
    ''' Finally, even when the read fails.
    ''' </summary>
    Private Function GetPrezziIvatiInfo(TabID As String) As Boolean
        Dim qry As String
        Dim Cmd As SqlClient.SqlCommand
        Dim rdr As SqlClient.SqlDataReader = Nothing
        Dim IsPrezziIvati As Boolean = False

        qry = "SELECT IsPrezziIvati FROM TabListePrezzi WHERE (ID = @ID)"
        Cmd = New SqlClient.SqlCommand(qry, SqlConn)
        ' The ID is passed as an NVarChar parameter, not joined into the SQL text.
        Cmd.Parameters.Add("@ID", SqlDbType.NVarChar)

        SqlConn.Open()
        Try
            Cmd.Parameters(0).Value = TabID
            rdr = Cmd.ExecuteReader(CommandBehavior.SingleRow)
            rdr.Read()
            If rdr.HasRows Then
                If rdr("IsPrezziIvati") IsNot DBNull.Value Then
                    IsPrezziIvati = CBool(rdr("IsPrezziIvati"))
                End If
            End If
        Finally
            If rdr IsNot Nothing Then rdr.Close()
            SqlConn.Close()
        End Try

        Return IsPrezziIvati

    End Function

#End Region

#Region "Tabella Compressa"

    ''' <summary>
    ''' Copies every line visible through the lines binding source, that is the lines of the current
    ''' offer, into TblCompressa by ItemArray, so both tables need the same columns in the same
    ''' order. Nothing happens while TblCompressa is Nothing.
    ''' </summary>
    Private Sub LoadTblCompressa()
        If TblCompressa IsNot Nothing Then
            Dim newrow As DataRow = Nothing
            TblCompressa.Clear()
            For Each xr As DataRowView In FKOfferteDetailOfferteBindingSource
                Dim ItemArray As Object = xr.Row.ItemArray
                newrow = TblCompressa.NewRow()
                newrow.ItemArray = CType(ItemArray, Object())
                TblCompressa.Rows.Add(newrow)
            Next

            ' The view filter is cleared so all copied rows are visible.
            TblCompressa.DefaultView.RowFilter = ""
        End If
    End Sub

#End Region


End Class
