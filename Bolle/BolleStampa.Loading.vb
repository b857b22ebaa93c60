' Configures a document print form from stored settings, binds its grids and either shows it for
' browsing or prints one document straight away. The Load handler and PrintDirect run the same
' setup chain of ReadConfiguration, LoadInsegnaLayout, SetupControlsAccordingLayout and
' LoadTables, in that order, because LoadInsegnaLayout builds its keys from DittaKeyNbr, which
' ReadConfiguration sets. VarCulture is a suffix added to column names so that combos and grids
' show the text column for the current language. The detail grid is bound to TblCompressa, a
' read-only table with the BolleDetail schema, rather than to BolleDetail itself.
Imports System.Drawing.Printing
Imports System.Globalization

Partial Public Class BolleStampa
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' When greater than zero, the Load handler shrinks the document grid so the detail grid gets
    ''' the room of a single-document view.
    ''' </summary>
    Property BollaID() As Integer
        Get
            Return _BollaID
        End Get
        Set(ByVal value As Integer)
            _BollaID = value
        End Set
    End Property
    Property IsPwd() As String
        Get
            Return _IsPwd
        End Get
        Set(ByVal Value As String)
            _IsPwd = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the configured culture name, derives the VarCulture column suffix from it and sets the
    ''' thread's UI culture; the culture name must be one CultureInfo accepts.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = Config.Cfg.ReadCfg("culture")
        VarCulture = Config.Cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

    Private Sub BolleStampa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormBorderStyle = FormBorderStyle.Sizable

        ' addHeight is the change in height of the top grid, so the detail grid moves by it and
        ' grows by its opposite. If DataGridBolle is 200 high, addHeight is -140, the detail grid
        ' moves up 140 and gets 140 taller, filling the freed space.
        If BollaID > 0 Then
            ' One doc must be printed: Enlarge DataGridBollaDetail
            Dim addHeight As Int32 = 60 - DataGridBolle.Height     ' 60 show max 2-4 rows
            DataGridBolleDetail.Location = New Point(DataGridBolleDetail.Location.X, DataGridBolleDetail.Location.Y + addHeight)
            With DataGridBolleDetail
                .Height -= addHeight
            End With
            DataGridBolle.Height = 60
        End If

        ' Captures the designer's alternating row colour before configuration and layout setup
        ' run.
        DGAltBackColor = DataGridTableStyle1.AlternatingBackColor

        ' Order matters: ReadConfiguration sets DittaKeyNbr, which LoadInsegnaLayout uses to build
        ' its setting keys.
        ReadConfiguration()
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()

        CType(Me.DataGridComboBoxColumn1.ColumnComboBox, ComboBox).DataSource = DsBolle1.TabCauParti.DefaultView
        ' Shows the language-specific cause column, for example "Cau" followed by the VarCulture
        ' suffix, while the stored value stays the ID.
        CType(Me.DataGridComboBoxColumn1.ColumnComboBox, ComboBox).DisplayMember = "Cau" & VarCulture
        CType(Me.DataGridComboBoxColumn1.ColumnComboBox, ComboBox).ValueMember = "ID"

        DataGridComboBoxColumn1.ReadOnly = True

        ' No blank new row in the document list, which is ordered by date; the binding manager is
        ' taken from this same view so its Current follows the grid.
        DataViewBolle.AllowNew = False
        DataViewBolle.Sort = "Data"
        ' Create a BindingManagerBase for the DataGrid.
        bmTblMain = Me.BindingContext(DataViewBolle)

        ' Clone copies only the schema, so TblCompressa starts empty and is filled separately; its
        ' view blocks add, delete and edit.
        TblCompressa = DsBolle1.BolleDetail.Clone
        TblCompressa.DefaultView.AllowNew = False
        TblCompressa.DefaultView.AllowDelete = False
        TblCompressa.DefaultView.AllowEdit = False
        DataGridBolleDetail.DataSource = TblCompressa.DefaultView

        DataGridTableStyle2.AllowSorting = False   ' In TblCompressa non deve essere possibile ordinare

        LoadTables()   ' Clienti, Modelli

        ' With DocVisualPeriodo = 30 the range runs from 30 days ago to tomorrow, so documents
        ' dated today are included.
        DateTimeDa.Value = Date.Now.AddDays(DocVisualPeriodo * (-1))
        DateTimeA.Value = Date.Now.AddDays(1)
        DateTimePreparatoDa.Value = "#1/1/2000#"
        DateTimePreparatoA.Value = Date.Now.AddDays(-30)
        DataGridTextBoxColumn7.Format = "0.00"      ' 2 valori decimali: fissato 

        ComboPorto.DisplayMember = "Desc" & VarCulture

        ' The handler is attached before LoadData, so any change of current row raised by LoadData
        ' reaches TblMain_PositionChanged.
        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged

        LoadData()

    End Sub


    ''' <summary>
    ''' Prints one document without the Load handler: the view is filtered to that ID, and the
    ''' current row of the filtered view drives SetTipoBolla and SetDefaults. The filter must match
    ''' a row, because the current row is read directly.
    ''' </summary>
    Public Sub PrintDirect(ByVal BollaID As Integer)
        DataViewBolle.RowFilter = "ID = " & BollaID
        DocsIdToPrint.Add(BollaID)

        ReadConfiguration()
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()
        LoadTables()   ' Clienti, Modelli

        TblCompressa = DsBolle1.BolleDetail.Clone
        If BollaID < 0 Then DataViewBolleDetail.Sort = "" ' per evitare errore: Non riesco a capire perchè 

        bmTblMain = Me.BindingContext(DataViewBolle)
        Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
        SetTipoBolla(dr)

        SetDefaults()

        ' Both the folder prefix and the machine name must match. Then a 768 by 1024 preview is
        ' shown instead of the print dialog.
        If Environment.CurrentDirectory.StartsWith(Config.Cfg.DevFolderPath) And Environment.MachineName = Config.Cfg.DevMachineName Then
            Dim PrintPreviewDialog1 As New PrintPreviewDialog
            PrintPreviewDialog1.Document = PrintDoc
            PrintPreviewDialog1.Size = New Point(CInt(768), CInt(1024))
            PrintPreviewDialog1.ShowDialog()
        Else
            ' The copy count comes from the transport-copies box for PRETRASP documents and from
            ' the normal copies box otherwise.
            If TipoBollaID = "PRETRASP" Then
                PrintDoc.PrinterSettings.Copies = CShort(NumericTraspNbrOfCopies.Value)
            Else
                PrintDoc.PrinterSettings.Copies = CShort(NumericNbrOfCopies.Value)
            End If

            PrintDialog1.Document = PrintDoc
            PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
            ' The configured default printer replaces the dialog's printer only for PRETRASP
            ' documents and only when a name is set.
            If FattDefPrinterName <> "" And TipoBollaID = "PRETRASP" Then PrintDialog1.PrinterSettings.PrinterName = FattDefPrinterName
            ' Printing happens only when the user confirms the dialog.
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim PrintConfig As New Config.Printing
                PrintConfig.PrintIncludeUnprintableBorders(PrintDoc, VarCulture)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads every setting into fields and controls inside one Try. The first failed conversion,
    ''' such as CInt or CBool on a missing value, skips all later reads and shows a message, and
    ''' those fields keep their earlier values.
    ''' </summary>
    Private Sub ReadConfiguration()
        If Environment.CurrentDirectory.StartsWith(Config.Cfg.DevFolderPath) And Environment.MachineName = Config.Cfg.DevMachineName Then
            ' The password button is visible only on the development machine and folder.
            butPwd.Visible = True
        Else
            butPwd.Visible = False
        End If
        Try
            SqlConn.ConnectionString = Config.Cfg.ReadCfg("connection")

            PkgCountry = Config.Cfg.ReadCfg("PackageCountry")
            PwdNumber = CInt(Config.Cfg.ReadCfg("PwdNumber"))
            Pwd1 = Config.Cfg.DeCripta(Config.Cfg.ReadCfg("Pwd1"))
            Pwd2 = Config.Cfg.DeCripta(Config.Cfg.ReadCfg("Pwd2"))
            Pwd3 = Config.Cfg.DeCripta(Config.Cfg.ReadCfg("Pwd3"))
            FattPrintGraphics = CBool(Config.Cfg.ReadCfg("FattPrintGraphics"))
            SalesPrintGraphics = CBool(Config.Cfg.ReadCfg("SalesPrintGraphics"))
            VendPrtCodiceArt = CInt(Config.Cfg.ReadCfg("VendPrtCodiceArt"))
            DefDetailLineH = CSng(Config.Cfg.ReadCfg("SalesDetailLineH"))
            BolTraspLogoPage = CBool(Config.Cfg.ReadCfg("BolTraspLogoPage"))

            IsTelefonoCliente = CBool(Config.Cfg.ReadCfg("FattTelefonoCliente"))
            IsEmailCliente = CBool(Config.Cfg.ReadCfg("FattEmailCliente"))

            ' Margins are four semicolon-separated numbers; "6;6;6;6" applies when the setting is
            ' empty.
            Dim DefDocMargini As String = "6;6;6;6"
            If Config.Cfg.ReadCfg("DefDocMargini") <> "" Then
                DefDocMargini = Config.Cfg.ReadCfg("DefDocMargini")
            End If
            Dim prtConfig As New Config.Printing
            PrintDoc.DefaultPageSettings.Margins = prtConfig.SimoMarginiToMargins(DefDocMargini)

            ' The document list always prints in landscape with fixed margins, whatever the
            ' settings say.
            DefDocMargini = "10;6;6;6"
            PrintDocListaDdt.DefaultPageSettings.Margins = New Config.Printing().SimoMarginiToMargins(DefDocMargini)
            PrintDocListaDdt.DefaultPageSettings.Landscape = True

            ' Each setting must hold nine comma-separated widths, one per product column. Fewer
            ' entries or a non-numeric one stops the loop at that index and shows the message, but
            ' the widths already read stay set and the rest of the configuration still loads.
            Dim parColumnsWood() As String = Config.Cfg.ReadCfg("BolProductFieldWidth").Split(",")
            Dim parColumnsUniv() As String = Config.Cfg.ReadCfg("BolProductFieldWidthAlt").Split(",")
            Try
                For i As Int16 = 0 To 8
                    ProdFieldWidthWood(i) = CType(parColumnsWood(i), Single)
                    ProdFieldWidthUniv(i) = CType(parColumnsUniv(i), Single)
                Next
            Catch ex As Exception
                MsgBox("Error in Config item 'BolProductFieldWidth' or 'BolProductFieldWidthAlt': expected 9 numbers")
            End Try

            ScontoActive = CInt(Config.Cfg.ReadCfg("ScontoActive"))
            ' Index 6 is the discount column. With ScontoActive 2 or 4, a width of 0 in either
            ' layout only triggers a warning, and loading goes on.
            If (ScontoActive = 2 Or ScontoActive = 4) And (ProdFieldWidthWood(6) = 0 Or ProdFieldWidthUniv(6) = 0) Then
                MessageBox.Show("Die Skontospalte wurde aktiviert, doch im Drucklayout ist sie nicht vorhanden!" & ControlChars.CrLf &
                                "Ändere die Einstellungen!", "Drucklayout Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ScontoProdFieldWidth = ProdFieldWidth(6)

            Dim prtDocument As New Config.Printing
            FontStd = prtDocument.GetFontFromText(Config.Cfg.ReadCfg("SalesFont"))

            ' Shared right- and centre-aligned formats for the text the print routines draw.
            FormatRight = New StringFormat()
            FormatRight.Alignment = StringAlignment.Far
            FormatCenter = New StringFormat()
            FormatCenter.Alignment = StringAlignment.Center

            PicturePath = Config.Cfg.ReadCfg("PicturePath")

            ' DittaKeyNbr is the key suffix LoadInsegnaLayout appends to its setting names.
            DittaKeyNbr = Config.Cfg.GetDittaKeyNbr()
            DittaKey = Config.Cfg.ReadCfg("DittaKey")
            FattDefPrinterName = Config.Cfg.ReadCfg("FattDefPrinterName")
            NumericNbrOfCopies.Value = CInt(Config.Cfg.ReadCfg("BolNbrOfCopies"))
            CheckLogoDitta.Checked = CBool(Config.Cfg.ReadCfg("BolLogoDitta"))
            CheckCliOnlyName.Checked = CBool(Config.Cfg.ReadCfg("BolCliOnlyName"))
            CheckSavePaper.Checked = CBool(Config.Cfg.ReadCfg("BolSavePaper"))
            NumericTraspNbrOfCopies.Value = CInt(Config.Cfg.ReadCfg("BolTraspNbrOfCopies"))
            CheckCliPosBusta.Checked = CBool(Config.Cfg.ReadCfg("BolTraspCliPosBusta"))
            CheckTraspLogoDitta.Checked = CBool(Config.Cfg.ReadCfg("BolTraspLogoDitta"))
            RadioNoSortRighe.Checked = CBool(Config.Cfg.ReadCfg("BolNoSortRighe"))
            RadioSortGruppoCol.Checked = CBool(Config.Cfg.ReadCfg("BolSortGruppoCol"))
            RadioSortGruppoMod.Checked = CBool(Config.Cfg.ReadCfg("BolSortGruppoMod"))
            RadioSfondoBianco.Checked = CBool(Config.Cfg.ReadCfg("BolSfondoBianco"))
            RadioSfondoRighe.Checked = CBool(Config.Cfg.ReadCfg("BolSfondoRighe"))
            RadioSfondoRetino.Checked = CBool(Config.Cfg.ReadCfg("BolSfondoRetino"))
            RadioSfondoWaterSign.Checked = CBool(Config.Cfg.ReadCfg("BolSfondoWaterSign"))
            Dim ValDocVisualPeriodo As String = Config.Cfg.ReadCfg("DocVisualPeriodo")
            ' An empty or non-numeric setting leaves DocVisualPeriodo at its previous value.
            If ValDocVisualPeriodo <> "" AndAlso IsNumeric(ValDocVisualPeriodo) Then DocVisualPeriodo = Integer.Parse(ValDocVisualPeriodo)
            Dim CtlConfig As New Config.Control
            With CtlConfig
                IsDistributor = CBool(.CtlRead("BoolIsDistributor"))
                CfgDistributorID = CInt(.CtlRead("Int32DistributorID"))
                QueryPoolCli = CBool(.CtlRead("BoolQryPoolCliSenzaDistributor"))
            End With

            CompoInAllMisure = CBool(Config.Cfg.ReadCfg("CompoInAllMisure"))

            IsDocsNomeCognome = CBool(Config.Cfg.ReadCfg("DocsNomeCognome"))

            With CtlConfig
                IsPdfEmailActive = CBool(.CtlRead("BoolPdfEmailActive"))
                PdfRootDirectory = .CtlRead("StrPdfRootDirectory")
            End With

            ' In Visual Basic, comparing a string to Nothing is also true for an empty string, so
            ' an empty setting falls back to My Documents.
            If PdfRootDirectory = Nothing Then
                PdfRootDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            End If
            PdfCreaRequiredVersion = Config.Cfg.PdfCreaRequiredVersion
            PdfCreaRequiredPrinterName = Config.Cfg.PdfCreaRequiredPrinterName

            CheckTraspConPrezzo.Checked = CBool(Config.Cfg.ReadCfg("BolTraspConPrezzo"))

            FattProgUnivoco = Config.Cfg.ReadCfg("FattProgUnivoco")

            ' Keeps the designer widths of seven detail columns in slots 0 to 6, before any later
            ' setup changes them.
            saveDGColumnWidth(0) = DataGridTextBoxColumn10.Width
            saveDGColumnWidth(1) = DataGridTextBoxColumn11.Width
            saveDGColumnWidth(2) = DataGridTextBoxColumn12.Width
            saveDGColumnWidth(3) = DataGridTextBoxColumn13.Width
            saveDGColumnWidth(4) = DataGridTextBoxColumn14.Width
            saveDGColumnWidth(5) = DataGridTextBoxColumn20.Width
            saveDGColumnWidth(6) = DataGridTextBoxColumn22.Width

            CheckFotoModello.Checked = CBool(Config.Cfg.ReadCfg("BolleFotoModello"))

        Catch ex As Exception
            MsgBox("BolleStampa ReadConfiguration():" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every key carries the DittaKeyNbr suffix, for example "SimoartLayout2" when it is 2. When
    ''' the feature is enabled, the layout is first looked up for the Windows user. Only if that
    ''' leaves CurrInsegna empty and a standard sign is configured does it retry with that standard
    ''' name.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        CurrLayout = Config.Cfg.ReadCfg("SimoartLayout" & DittaKeyNbr)
        InsegnaLayoutEnabled = CBool(Config.Cfg.ReadCfg("EnableInsegnaLayout" & DittaKeyNbr))
        Dim InsegnaStandard As String = Config.Cfg.ReadCfg("InsegnaStandard" & DittaKeyNbr)
        If InsegnaLayoutEnabled Then
            Dim ctlConfig As New Config.Control
            InsegnaLayoutCombinaz = ctlConfig.CtlRead("StrInsegnaLayoutCombinaz")
            GetCurrentInsegnaLayout("", Environment.UserName)
            If CurrInsegna = "" AndAlso InsegnaStandard <> "" Then GetCurrentInsegnaLayout(InsegnaStandard, "")
        End If
    End Sub

End Class
