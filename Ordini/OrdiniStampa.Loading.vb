' Prepares and prints orders. The caller can set an order ID, a PDF-on-save flag, custom detail
' rows and a customer ID through the properties. The load handler reads configuration and the
' store layout, binds the orders view and an empty copy of the detail table to the grids, sets the
' date range, and loads data. PrintDirect runs a similar setup for one order, chooses the print
' type from configuration, and can create the PDF and mail. It then either shows a preview or
' prints.
Imports System.Windows.Forms.DataGridTableStyle
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Drawing.Printing

Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

#Region " CODICE INSERITO "

    Public Property OrdineID() As Integer
        Get
            Return _OrdineID
        End Get
        Set(ByVal Value As Integer)
            _OrdineID = Value
        End Set
    End Property

    Public Property CreatePDFonSave() As Boolean
        Get
            Return _CreatePDFonSave
        End Get
        Set(ByVal Value As Boolean)
            _CreatePDFonSave = Value
        End Set
    End Property

    Public Property CustomOrdiniDetail() As DataTable
        Get
            Return _CustomOrdiniDetail
        End Get
        Set(ByVal Value As DataTable)
            _CustomOrdiniDetail = Value
        End Set
    End Property

    Public Property CustomOrdiniCliID() As Integer
        Get
            Return _CustomOrdiniCliID
        End Get
        Set(ByVal Value As Integer)
            _CustomOrdiniCliID = Value
        End Set
    End Property

    Private Sub OrdiniStampa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With a positive order ID, the orders grid shrinks to 60 pixels and the detail grid moves
        ' up and grows by the same amount. For example, a 200-pixel orders grid gives DeltaCoord
        ' -140, so the detail grid moves up 140 and gains 140 in height.
        If _OrdineID > 0 Then
            Dim DeltaCoord As Integer = 60 - DataGridOrdini.Height
            DataGridOrdiniDetail.Location = New Point(DataGridOrdiniDetail.Location.X, DataGridOrdiniDetail.Location.Y + DeltaCoord)
            DataGridOrdiniDetail.Height -= DeltaCoord
            DataGridOrdini.Height = 60
        End If

        DGAltBackColor = DataGridTableStyle1.AlternatingBackColor

        ReadConfiguration()

        LoadInsegnaLayout()
        SetupControlsAccordingLayout()

        ' For distributors or pooled-customer queries, column 6 is hidden by setting its width to
        ' zero. Its width goes to column 25, so the grid's total width stays the same.
        If IsDistributor Or QueryPoolCli Then
            DataGridTextBoxColumn25.Width += DataGridTextBoxColumn6.Width
            DataGridTextBoxColumn6.Width = 0
        End If

        DataViewOrdini.AllowNew = False
        DataViewOrdiniDetail.AllowNew = False
        DataViewOrdini.Sort = "Data"
        bmTblMain = Me.BindingContext(DataViewOrdini)
        ' Clone copies only the OrdiniDetail schema and no rows. The detail grid shows this
        ' table's view, with adding and deleting turned off, and not the dataset table itself.
        TblCompressa = DsOrdini1.OrdiniDetail.Clone
        TblCompressa.DefaultView.AllowNew = False
        TblCompressa.DefaultView.AllowDelete = False
        DataGridOrdiniDetail.DataSource = TblCompressa.DefaultView
        DataGridTableStyle2.AllowSorting = False
        LoadTables()

        ' The range starts OrdVisualPeriodo days back and ends tomorrow, so today's orders are
        ' included.
        DateTimeDa.Value = Date.Now.AddDays(OrdVisualPeriodo * -1)
        DateTimeA.Value = Date.Now.AddDays(1) 'fa slittare la data al giorno successivo, pur in mezzora di "inclusione"
        TotOrdineExpression = "Sum(Child.Importo)"

        'formatto i campi double
        DataGridTextBoxColumn11.Format = "0.00"
        DataGridTextBoxColumn19.Format = "0.00"
        DataGridTextBoxColumn20.Format = "0.00"

        ' Any current-row change from LoadData onward reaches TblMain_PositionChanged.
        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged

        LoadData()

        ' A CustomOrdiniCliID of -1 enables creating a new order from the view.
        If CustomOrdiniCliID = -1 Then
            butNewOrdineFromView.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The filter must leave exactly one row. Otherwise an assertion message is shown and the order
    ''' layout and print type are not set, but the PDF and print steps still run.
    ''' </summary>
    Public Sub PrintDirect(ByVal OrdineID As Integer)
        DataViewOrdini.RowFilter = "ID = " & OrdineID
        DocsIdToPrint.Add(OrdineID)
        ReadConfiguration()

        LoadInsegnaLayout()
        SetupControlsAccordingLayout()

        LoadTables()
        TblCompressa = DsOrdini1.OrdiniDetail.Clone

        bmTblMain = BindingContext(DataViewOrdini)
        If bmTblMain.Count = 1 Then
            Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
            ' The layout is applied twice: first the one from LoadInsegnaLayout, then the order's
            ' own LayoutInsegna.
            SetCurrInsegnaLayout(CStr(dr.Item("LayoutInsegna")))
            SetupControlsAccordingLayout()
            ' OrdStampaDefaultIdx selects the print type from 0 to 4. Any other value leaves the
            ' radio buttons as they are.
            Select Case CInt(Cfg.ReadCfg("OrdStampaDefaultIdx"))
                Case 0 ' conferma
                    RadioOrdineConferma.Checked = True
                Case 1 ' ordine cliente
                    RadioOrdineCliente.Checked = True
                Case 2 ' rimanenze cliente
                    RadioRimanenzaCliente.Checked = True
                Case 3 ' ordine azienda
                    RadioOrdineLavoro.Checked = True
                Case 4 ' rimanenza azienda
                    RadioRimanenzaLavoro.Checked = True
            End Select
        Else
            MsgBox("Assertion failed: bmTblMain.Count =" & bmTblMain.Count.ToString & " expected 1")
        End If

        If CBool(Cfg.ReadCfg("OrdCreatePDFonSave")) Then
            CreaPDFAndMail(True)
        End If

        If CBool(Cfg.ReadCfg("OrdNoPrtAfterSave")) Then
        Else
            ' Nothing is printed when OrdNoPrtAfterSave is true. On the configured development
            ' machine and folder, a preview is shown instead of printing.
            If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And (Environment.MachineName = Cfg.DevMachineName) Then
                Dim PrintPreviewDlg As New PrintPreviewDialog
                PrintPreviewDlg.Document = PrintDoc
                PrintPreviewDlg.Size = CType(New Point(768, 1024), Size) ' risoluzione video
                PrintPreviewDlg.ShowDialog()
                PrintPreviewDlg.Dispose()
            Else
                ' The copy count is set on PrintDoc's settings, which the print dialog shares. On
                ' OK, the document is printed through Config.Printing with the configuration named
                ' for 75 mm paper.
                PrintDoc.PrinterSettings.Copies = Convert.ToInt16(NumericNbrOfCopies.Value)
                PrintDialog1.Document = PrintDoc
                PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
                If PrintDialog1.ShowDialog() = DialogResult.OK Then
                    Const CfgnameFor75mmPaper As String = "Deu"
                    Dim PrProvider As New Config.Printing : PrProvider.PrintIncludeUnprintableBorders(PrintDoc, CfgnameFor75mmPaper) : Exit Sub ' non gestisce NumericNbrOfCopies, che è interna anche a printDoc_printPage(...)
                End If
            End If
        End If
    End Sub

#End Region

End Class
