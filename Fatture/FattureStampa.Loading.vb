' Sets up the invoice print form, both when it opens and when one invoice is printed directly.
' Settings from the configuration store go into form-level fields, then a shop-sign and print
' layout is chosen and the detail grid columns are adjusted to it, then tables and data are
' loaded. The Load handler and PrintDirect both call ReadConfiguration, LoadInsegnaLayout and
' SetupControlsAccordingLayout in that order, because each step reads fields that the step before
' it fills. In unattended (isFattDiretta) mode, errors go into two string lists instead of message
' boxes, and the form creates the PDF and closes itself. Mouse handlers on the detail grid let the
' user drag the boundary between the two grids.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class FattureStampa
    Inherits System.Windows.Forms.Form

#Region " WEB Form Designer Generated Controlvariables "
#End Region

    ''' <summary>
    ''' Shared by PrintDirect and the PDF path. Its default margins are set in ReadConfiguration,
    ''' and WithEvents lets page-printing handlers in the class attach to it.
    ''' </summary>
    Private WithEvents PrintDoc As New PrintDocument

    ''' <summary>
    ''' When above zero, Load shrinks the header grid to 60 pixels, and creates the PDF at the end
    ''' of Load if FattCreatePDFonSave is set.
    ''' </summary>
    Public Property FatturaID() As Integer
        Get
            Return _FatturaID
        End Get
        Set(ByVal Value As Integer)
            _FatturaID = Value
        End Set
    End Property

    Public Property FattAccompagna() As Boolean
        Get
            Return _FattAccompagna
        End Get
        Set(ByVal Value As Boolean)
            _FattAccompagna = Value
        End Set
    End Property

    Public Property isFatturaElettronica() As Boolean
        Get
            Return _isFatturaElettronica
        End Get
        Set(ByVal Value As Boolean)
            _isFatturaElettronica = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads. Load creates the two message lists only when this is
    ''' True, and ReadConfiguration then writes into them instead of showing message boxes.
    ''' </summary>
    Public Property isFattDiretta() As Boolean
        Get
            Return _isFattDiretta
        End Get
        Set(ByVal Value As Boolean)
            _isFattDiretta = Value
        End Set
    End Property

    ''' <summary>
    ''' Collects warnings in unattended mode. Configuration errors are prefixed "! " and layout
    ''' warnings "-&gt; ".
    ''' </summary>
    Public Property msgAvvisoFattDiretta() As List(Of String)
        Get
            Return _msgAvvisoFattDiretta
        End Get
        Set(ByVal Value As List(Of String))
            _msgAvvisoFattDiretta = Value
        End Set
    End Property

    ''' <summary>
    ''' Collects blocking errors in unattended mode. Only configuration failures are added here, and
    ''' each one is also added to the warning list.
    ''' </summary>
    Public Property msgBloccoFattDiretta() As List(Of String)
        Get
            Return _msgBloccoFattDiretta
        End Get
        Set(ByVal Value As List(Of String))
            _msgBloccoFattDiretta = Value
        End Set
    End Property

    ''' <summary>
    ''' VarCulture, derived from the configured culture name, is appended to column names such as
    ''' "Cau" and "Desc" to pick the localized display column.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

    ''' <summary>
    ''' Order matters here: the message lists must exist before ReadConfiguration, the layout is
    ''' chosen before SetLayoutControlsState and LoadTables, TblCompressa is cloned before the grid
    ''' binds to it, and IsFormLoaded is set only after LoadData.
    ''' </summary>
    Private Sub FattureStampa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable

        ' Binds the transport start box to InizioTrasporto through the two converters below, so a
        ' null date shows blank and a blank entry is stored as DBNull.
        Dim myBindingDate As New Binding("Text", DataViewFatture, "InizioTrasporto")
        AddHandler myBindingDate.Format, AddressOf DateToString
        AddHandler myBindingDate.Parse, AddressOf StringToDate
        txbInizioTrasp.DataBindings.Add(myBindingDate)

        ' se entro con la stampa non visualizzo la griglia inferiore
        If _FatturaID > 0 Then
            ' Example: if DataGridFatture is 200 high, diffForm is -140, so the detail grid moves
            ' up 140 and grows by 140 while the header grid becomes 60. The combined area stays
            ' the same.
            Dim diffForm As Integer = 60 - DataGridFatture.Height
            DataGridFattureDetail.Location = New Point(DataGridFattureDetail.Location.X, DataGridFattureDetail.Location.Y + diffForm)
            With DataGridFattureDetail
                .Height -= diffForm
            End With
            DataGridFatture.Height = 60
        End If

        DGAltBackColor = DataGridTableStyle1.AlternatingBackColor

        With DataGridComboBoxColumn1
            ' The cause column shows the localized cause text from TabCauParti but holds the ID,
            ' and is read-only so it cannot be changed in the grid.
            CType(.ColumnComboBox, ComboBox).DataSource = DsFatture1.TabCauParti.DefaultView
            CType(.ColumnComboBox, ComboBox).DisplayMember = "Cau" & VarCulture
            CType(.ColumnComboBox, ComboBox).ValueMember = "ID"
            .ReadOnly = True
        End With

        ' istanzio l'oggetto datarowBindingManaer che serve ad avere l bindingmanager della Datagrid principale 
        ' (datagrid senza grupo) e non a quella della gerarchia
        bmTblMain = Me.BindingContext(DataViewFatture)
        ' Neither grid can add rows, so rows come only from loaded data.
        DataViewFatture.AllowNew = False
        DataViewFattureDetail.AllowNew = False

        If isFattDiretta Then
            Me.msgAvvisoFattDiretta = New List(Of String)
            Me.msgBloccoFattDiretta = New List(Of String)
        End If

        ' Leggo la configurazione
        ReadConfiguration()
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()

        ' Example: with DocVisualPeriodo 30 the range starts 30 days ago and ends tomorrow, so
        ' today's documents fall inside it.
        DateTimeDa.Value = Date.Now.AddDays(DocVisualPeriodo * -1)
        DateTimeA.Value = Date.Now.AddDays(1)

        ' Clone copies the FattureDetail schema without rows. DescMis is widened to 100 characters
        ' so longer values fit in the compressed table.
        TblCompressa = DsFatture1.FattureDetail.Clone
        TblCompressa.Columns("DescMis").MaxLength = 100

        SetLayoutControlsState()

        ' carico la/e tabella/e
        LoadTables()

        ' impedisco di inserire righe manualmente
        TblCompressa.DefaultView.AllowNew = False
        TblCompressa.DefaultView.AllowDelete = False

        ' The detail grid shows the compressed table, not DataViewFattureDetail.
        DataGridFattureDetail.DataSource = TblCompressa.DefaultView

        DataGridTableStyle2.AllowSorting = False
        ' The invoice total is the sum of the three taxable amounts and the three VAT amounts.
        TotFatturaExpression = "Imponibile1 + Imponibile2 + Imponibile3 + Iva1 + Iva2 + Iva3"

        ' formattazione celle numeriche
        DataGridTextBoxColumn10.Format = "0.00"
        DataGridTextBoxColumn18.Format = "0.00"
        DataGridTextBoxColumn19.Format = "0.00"

        ' The port combo shows the description column for the current culture.
        ComboPorto.DisplayMember = "Desc" & VarCulture

        ' gestione eventi di cambiamento
        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged

        ' Sorting by Data before LoadData makes rows appear in date order from the start.
        DataViewFatture.Sort = "Data"

        ' carico i dati iniziali
        LoadData()

        ' flag per attivazione change
        IsFormLoaded = True

        ' In unattended mode, the lists created before ReadConfiguration collect warnings and
        ' blocking errors, and the form closes without waiting for the user.
        If isFattDiretta Then

            ' Creates the PDF and closes at once. Any messages collected during the load remain in
            ' the two lists.
            CreaPDFAndMail(True, False)
            Me.Close()
        Else
            ' In interactive mode the PDF is created automatically only when the form was opened
            ' for a single invoice and FattCreatePDFonSave is true.
            If _FatturaID > 0 And CBool(Cfg.ReadCfg("FattCreatePDFonSave")) = True Then CreaPDFAndMail(True, False)
        End If

    End Sub

    ' Gestione corretta delle date null
    Private Sub StringToDate(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' A blank text box is stored as DBNull, so the column stays null instead of failing date
        ' conversion.
        If e.Value = "" Then e.Value = DBNull.Value
    End Sub

    Private Sub DateToString(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Converts only when a string is requested and the value is not null, so a DBNull passes
        ' through and shows blank. A stored date is shown in the current culture's short date
        ' form.
        If e.DesiredType Is GetType(System.String) AndAlso e.Value IsNot DBNull.Value Then
            e.Value = CDate(e.Value).ToShortDateString()
        End If
    End Sub

    ''' <summary>
    ''' Prints one invoice without running Load. It filters the header view to that ID, repeats the
    ''' configuration and layout steps, loads tables and the customer, builds the compressed
    ''' details, then previews or prints.
    ''' </summary>
    Public Sub PrintDirect(ByVal FatturaID As Integer)

        ' Carico nella griglia la fattura selezionata
        DataViewFatture.RowFilter = "ID = " & FatturaID & ""


        ' carico in TblCompressa i dati del risultato da convertire 
        DocPosition.Add(0)

        'il dataset dei dettagli utilizzato nei grafici viene caricato e 
        'compresso andando ad elaborare le righe se contigue e se con lo stesso codice
        TblCompressa = DsFatture1.FattureDetail.Clone

        ReadConfiguration()

        LoadInsegnaLayout()
        SetupControlsAccordingLayout()

        ' The detail view is filtered to an ID that matches nothing while control state is set,
        ' and the filter is cleared before tables load.
        DataViewFattureDetail.RowFilter = "ID = -1"
        SetLayoutControlsState()
        DataViewFattureDetail.RowFilter = ""

        LoadTables()

        ' carico l'anagrafo adatto
        Dim drv As DataRow = DsFatture1.Fatture.FindByID(FatturaID)
        RetriveCliente(drv)

        LoadTblCompressa()

        ' stampa

        Try
            ' Preview is used only when the program runs from the development folder on the
            ' development machine. Everywhere else the print dialog is shown.
            If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
                Dim pvDialog As New PrintPreviewDialog        ' visualizzo in anteprima
                pvDialog.Document = PrintDoc
                pvDialog.Size = New System.Drawing.Point(768, 1024)
                pvDialog.ShowDialog()

            Else
                ' aggiorno le info sulla stampante dalla command in memoria
                PrintDoc.PrinterSettings.Copies = NumericNbrOfCopies.Value
                PrintDialog1.Document = PrintDoc
                PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
                ' A configured printer name preselects that printer. An empty value keeps the
                ' settings' current printer.
                If FattDefPrinterName <> "" Then PrintDialog1.PrinterSettings.PrinterName = FattDefPrinterName

                If PrintDialog1.ShowDialog = DialogResult.OK Then
                    ' Printing happens only when the user confirms the dialog.
                    Call New Config.Printing().PrintIncludeUnprintableBorders(PrintDoc, VarCulture)
                End If
            End If
        Catch ex As Exception
            ' Any exception during preview or printing shows a warning and ends the method.
            MessageBox.Show("Druckfehler oder kein Drucker installiert!", "Drucke", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try


    End Sub


    ''' <summary>
    ''' With no drag active, a pointer within the top band of the detail grid shows the split cursor
    ''' and sets HorMove. During a drag, e.Y is the offset from the grid's top edge and moves the
    ''' boundary by that amount.
    ''' </summary>
    Private Sub DataGridFattureDetail_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridFattureDetail.MouseMove

        If HorMoveDown = False Then
            Dim DGDeltaMove As Integer = e.Y

            ' Example: e.Y of 1, 2 or 3 is inside the band; 0 and 4 are not.
            If DGDeltaMove > 0 AndAlso DGDeltaMove < 4 Then
                If HorMove Then
                Else
                    Me.Cursor = Cursors.HSplit
                    HorMove = True
                End If
            Else
                Me.Cursor = Cursors.Default
                HorMove = False
            End If

        Else
            ' The header grid must stay taller than 60. The detail grid must stay taller than 0,
            ' or taller than GroupSpedizione's height when that group is hidden.
            Dim maxHeigntToMoveDown As Integer = 60
            Dim minHeigntToMoveDown As Integer = 0
            If GroupSpedizione.Visible = False Then minHeigntToMoveDown += GroupSpedizione.Height

            Dim DGDeltaMove As Integer = e.Y

            ' Example: header 100, detail 300, e.Y -30 gives 70 > 60, so the detail grid moves up
            ' 30 and becomes 330 while the header becomes 70. A further -15 would give 55, so that
            ' move is ignored.
            If ((DGDeltaMove < 0 AndAlso DataGridFatture.Height + DGDeltaMove > maxHeigntToMoveDown) Or (DGDeltaMove > 0 AndAlso DataGridFattureDetail.Height - DGDeltaMove > minHeigntToMoveDown)) Then
                ' Moving the grid also moves the origin of e.Y, so the next MouseMove reports only
                ' the new offset, not the total drag.
                Me.DataGridFattureDetail.Location = New Point(DataGridFattureDetail.Location.X, DataGridFattureDetail.Location.Y + e.Y)
                With DataGridFattureDetail
                    .Height -= e.Y
                    With DataGridFatture
                        .Height += e.Y
                    End With
                    Me.Invalidate()
                End With
            End If

        End If


    End Sub


    Private Sub DataGridFattureDetail_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridFattureDetail.MouseDown
        ' A drag starts only if the button is pressed while the split cursor is showing.
        If HorMove Then HorMoveDown = True Else HorMoveDown = False

    End Sub

    Private Sub DataGridFattureDetail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridFattureDetail.MouseUp
        ' HorMove stays set after the drag ends until the pointer leaves the band again.
        If HorMoveDown Then
            HorMoveDown = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub DataGridFattureDetail_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridFattureDetail.MouseLeave
        ' Only the cursor is reset here; HorMoveDown is not cleared on leaving.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' One outer Try covers the whole read, so a failing setting stops the ones after it. The
    ''' failure goes into both lists in unattended mode, or into an error box otherwise.
    ''' CheckCliente is set after the Try, so it is set either way.
    ''' </summary>
    Private Sub ReadConfiguration()

        Try
            SqlConn.ConnectionString = CStr(Cfg.ReadCfg("connection"))

            ' The "6;6;6;6" default is used when FattMargini is empty. The string is turned into
            ' margins by Config.Printing.
            Dim Margini As String = "6;6;6;6"
            Dim FattMargini As String = CStr(Cfg.ReadCfg("FattMargini"))
            If FattMargini <> "" Then Margini = FattMargini

            PrintDoc.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(Margini)
            PrintGraphics = CBool(Cfg.ReadCfg("FattPrintGraphics"))

            ' Nazione del package
            PackageCountry = CStr(Cfg.ReadCfg("PackageCountry")) ' leggere

            FattPrtCodiceArt = CInt(Cfg.ReadCfg("FattPrtCodiceArt"))
            DefDetailLineH = CSng(Cfg.ReadCfg("FattDetailLineH"))
            FattBordoIndirizzo = CBool(Cfg.ReadCfg("FattBordoIndirizzo")) ' leggere
            FattLogoPage = CBool(Cfg.ReadCfg("FattLogoPage")) ' leggere

            ' Both settings need at least nine comma-separated numbers. The inner Try reports a
            ' short or non-numeric list but lets the rest of the configuration continue, and
            ' entries read before the failure keep their values.
            Dim varFieldWidthWood As String() = CStr(Cfg.ReadCfg("FattProductFieldWidth")).Split(CChar(","))
            Dim varFieldWidthUniv As String() = CStr(Cfg.ReadCfg("FattProductFieldWidthAlt")).Split(CChar(","))
            Try
                For h As Int16 = 0 To 8
                    ProdFieldWidthWood(h) = CSng(varFieldWidthWood(h))
                    ProdFieldWidthUniv(h) = CSng(varFieldWidthUniv(h))
                Next
            Catch ex As Exception
                Dim msgCfgErr As String = "Error in Config item 'FattProductFieldWidth' or 'FattProductFieldWidthAlt': expected 9 numbers"
                If isFattDiretta Then
                    Me.msgAvvisoFattDiretta.Add("! " & msgCfgErr)
                    Me.msgBloccoFattDiretta.Add("! " & msgCfgErr)
                Else
                    MsgBox(msgCfgErr)
                End If
            End Try

            ScontoActive = CInt(Cfg.ReadCfg("ScontoActive"))
            ' Index 6 of each width array is the discount column. With discounts active, a zero
            ' width in either layout raises a warning; in unattended mode it is a warning only,
            ' not a blocking error.
            If ScontoActive > 0 Then
                If ProdFieldWidthWood(6) = 0 Then
                    Dim msgBoxText = "Drucklayout Kontrolle: die Skontospalte wurde aktiviert, doch im Drucklayout ""woodcarvings"" ist sie nicht vorhanden! Ändere die Einstellungen!"
                    If isFattDiretta Then
                        Me.msgAvvisoFattDiretta.Add("-> " & msgBoxText)
                    Else
                        MessageBox.Show(msgBoxText, "Drucklayout Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                If ProdFieldWidthUniv(6) = 0 Then
                    Dim msgBoxText = "Drucklayout Kontrolle: die Skontospalte wurde aktiviert, doch im Drucklayout ""universal"" ist sie nicht vorhanden!m Ändere die Einstellungen!"
                    If isFattDiretta Then
                        Me.msgAvvisoFattDiretta.Add("-> " & msgBoxText)
                    Else
                        MessageBox.Show(msgBoxText, "Drucklayout Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If

            FontStd = New Config.Printing().GetFontFromText(CStr(Cfg.ReadCfg("FattFont")))

            ' String formats for right-aligned and centered text when printing.
            FormatRight = New StringFormat
            FormatRight.Alignment = StringAlignment.Far

            FormatCenter = New StringFormat
            FormatCenter.Alignment = StringAlignment.Center

            PicturePath = CStr(Cfg.ReadCfg("PicturePath")) ' leggere

            ' dittakeysNbr
            DittaKeyNbr = Cfg.GetDittaKeyNbr()
            DittaKey = CStr(Cfg.ReadCfg("DittaKey")) ' leggere

            EsportatoreAutorizzatoTxt = CStr(Cfg.ReadCfg("FattDichExport"))
            FattDefPrinterName = CStr(Cfg.ReadCfg("FattDefPrinterName"))

            ' Logo nel documento
            IsLogoDitta = CBool(Cfg.ReadCfg("FattLogoDitta"))

            ' Data Banca
            IsBancaCliente = CBool(Cfg.ReadCfg("FattBancaCliente")) ' BANCA

            'Telefono Cliente
            IsTelefonoCliente = CBool(Cfg.ReadCfg("FattTelefonoCliente")) 'TEL

            'Email Cliente
            IsEmailCliente = CBool(Cfg.ReadCfg("FattEmailCliente"))

            'periodo di note inserite da rowFilter
            Dim rf As String = CStr(Cfg.ReadCfg("DocVisualPeriodo"))

            ' An empty or non-numeric value keeps the current DocVisualPeriodo.
            If rf <> "" AndAlso IsNumeric(rf) Then DocVisualPeriodo = Integer.Parse(rf)

            IsDocsNomeCognome = CBool(Cfg.ReadCfg("DocsNomeCognome")) ' sostituire dittadocs

            ' Distributor, PDF and OSS flags come from Config.Control, not from ReadCfg.
            Dim cfgCtl As New Config.Control

            IsDistributor = CBool(cfgCtl.CtlRead("BoolIsDistributor"))
            CfgDistributorID = CInt(cfgCtl.CtlRead("Int32DistributorID"))
            QueryPoolCli = CBool(cfgCtl.CtlRead("BoolQryPoolCliSenzaDistributor"))

            IsPdfEmailActive = CBool(cfgCtl.CtlRead("BoolPdfEmailActive"))
            PdfRootDirectory = cfgCtl.CtlRead("StrPdfRootDirectory")
            ' An unset PDF root falls back to the user's Documents folder.
            If PdfRootDirectory = Nothing Then
                PdfRootDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If
            PdfCreaRequiredVersion = Cfg.PdfCreaRequiredVersion
            PdfCreaRequiredPrinterName = Cfg.PdfCreaRequiredPrinterName
            FattProgUnivoco = CBool(Cfg.ReadCfg("FattProgUnivoco"))


            ' Empty entries are dropped, so "3,,7," gives the two IDs "3" and "7".
            ReverseChargeIDs = CStr(Cfg.ReadCfg("ReverseChargeIDs")).Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            ' Stores the current widths of the seven layout-dependent columns.
            ' SetupControlsAccordingLayout restores them from here; index 2 is column 14.
            saveDGColumnWidth(0) = DataGridTextBoxColumn12.Width
            saveDGColumnWidth(1) = DataGridTextBoxColumn13.Width
            saveDGColumnWidth(2) = DataGridTextBoxColumn14.Width
            saveDGColumnWidth(3) = DataGridTextBoxColumn15.Width
            saveDGColumnWidth(4) = DataGridTextBoxColumn16.Width
            saveDGColumnWidth(5) = DataGridTextBoxColumn20.Width
            saveDGColumnWidth(6) = DataGridTextBoxColumn24.Width

            ' Both settings must be true.
            isRicevutaElettronicaActive = CBool(Cfg.ReadCfg("RicevutaActive")) AndAlso CBool(Cfg.ReadCfg("RicevutaNonFiscale"))

            OssEnabled = CBool(cfgCtl.CtlRead("BoolOssEnable"))

        Catch ex As Exception
            Dim msg() As String = {"FattureStampa ReadConfiguration():", ex.Message}
            If isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("! " & msg(0) & " " & msg(1))
                Me.msgBloccoFattDiretta.Add("! " & msg(0) & " " & msg(1))
            Else
                MessageBox.Show(msg(0) & Chr(13) & Chr(10) & msg(1), msg(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

        'attivazione di checkcliente
        DefaultCheckCli = False

        ' The customer check box always starts unchecked.
        CheckCliente.Checked = DefaultCheckCli

    End Sub

    ''' <summary>
    ''' CurrLayout first comes from the per-company key suffixed with DittaKeyNbr, which
    ''' ReadConfiguration sets. With sign layouts enabled, an entry for the current Windows user
    ''' wins. If no entry matches and a standard sign is configured, that sign's entry is used
    ''' instead.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        CurrLayout = CStr(Cfg.ReadCfg("SimoartLayout" & DittaKeyNbr))

        InsegnaLayoutEnabled = CBool(Cfg.ReadCfg("EnableInsegnaLayout" & DittaKeyNbr))
        Dim InsegnaStandard As String = CStr(Cfg.ReadCfg("InsegnaStandard" & DittaKeyNbr))

        If InsegnaLayoutEnabled Then
            InsegnaLayoutCombinaz = New Config.Control().CtlRead("StrInsegnaLayoutCombinaz")

            GetCurrentInsegnaLayout("", Environment.UserName)
            If CurrInsegna = "" And InsegnaStandard <> "" Then GetCurrentInsegnaLayout(InsegnaStandard, "")
        End If

    End Sub

    ''' <summary>
    ''' Entries are separated by "|" and fields by ";" as sign;layout;operator. A sign match needs
    ''' two fields; an operator match needs three and ignores case. Every entry is checked, so the
    ''' last match wins. Example: "A;universal;OP1|B;woodcarvings" with operator "op1" gives sign A
    ''' and layout universal. With no match CurrInsegna stays empty and CurrLayout keeps its value.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)
        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then

            Dim sCombin() = CStr(InsegnaLayoutCombinaz).Split(CChar("|"))
            For s = 0 To sCombin.Length - 1
                Dim sCombin1() = sCombin(s).Split(CChar(";"))
                If (SelectedInsegna <> "" AndAlso sCombin1.Length > 1 AndAlso sCombin1(0) = SelectedInsegna) _
                    OrElse (SelectedOperatore <> "" AndAlso sCombin1.Length > 2 AndAlso sCombin1(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = sCombin1(0)
                    CurrLayout = sCombin1(1)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Accepts "sign;layout" or just "layout". With two fields the layout is the second one, and
    ''' the sign is kept only when sign layouts are enabled. Any other count takes the first field
    ''' as the layout. Example: "B;woodcarvings" gives layout woodcarvings, and sign B if enabled.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        Dim sComboCurr() = LayoutInsegnaValue.Split(CChar(";"))
        CurrInsegna = ""
        If sComboCurr.Length = 2 Then
            CurrLayout = sComboCurr(1)
            If InsegnaLayoutEnabled Then CurrInsegna = sComboCurr(0)
        Else
            CurrLayout = sComboCurr(0)
        End If
    End Sub


    ''' <summary>
    ''' "universal" hides six columns and gives their widths to column 14, while "woodcarvings"
    ''' restores every saved width. Any other value leaves the grid and ProdFieldWidth unchanged.
    ''' ProdFieldWidth then points to the same array as the chosen layout's widths, since arrays are
    ''' reference types.
    ''' </summary>
    Private Sub SetupControlsAccordingLayout()
        If CurrLayout = "universal" Then
            ' Example: saved widths 40, 50, 200, 60, 60, 50, 30 make column 14 490 wide.
            DataGridTextBoxColumn14.Width = saveDGColumnWidth(2) + saveDGColumnWidth(0) + saveDGColumnWidth(1) + saveDGColumnWidth(3) + saveDGColumnWidth(4) + saveDGColumnWidth(5) + saveDGColumnWidth(6)
            DataGridTextBoxColumn12.Width = 0
            DataGridTextBoxColumn13.Width = 0
            DataGridTextBoxColumn15.Width = 0
            DataGridTextBoxColumn16.Width = 0
            DataGridTextBoxColumn20.Width = 0
            DataGridTextBoxColumn24.Width = 0
            ' Compression can only be switched on in the woodcarvings layout.
            CheckCompressione.Enabled = False
            ProdFieldWidth = ProdFieldWidthUniv
        ElseIf CurrLayout = "woodcarvings" Then
            DataGridTextBoxColumn12.Width = saveDGColumnWidth(0)
            DataGridTextBoxColumn13.Width = saveDGColumnWidth(1)
            DataGridTextBoxColumn14.Width = saveDGColumnWidth(2)
            DataGridTextBoxColumn15.Width = saveDGColumnWidth(3)
            DataGridTextBoxColumn16.Width = saveDGColumnWidth(4)
            DataGridTextBoxColumn20.Width = saveDGColumnWidth(5)
            DataGridTextBoxColumn24.Width = saveDGColumnWidth(6)
            CheckCompressione.Enabled = True
            ProdFieldWidth = ProdFieldWidthWood
        End If
        ' The discount column width is taken from index 6 of whichever array ProdFieldWidth points
        ' to.
        ScontoProdFieldWidth = ProdFieldWidth(6)
    End Sub

End Class
