' Loads web orders from SQL Server into the typed dataset `DsOrdini1`, shows the customers they
' belong to in two read-only grids (existing customers and web customers), and lists the separate
' orders of a clicked customer in a checked list. On load, the form reads its settings, binds the
' grids, disables the order controls and checks the configured distributor ID. `LoadOrdiniWeb`
' clears and refills the order tables and the customer rows they reference. A grid click stores
' the customer ID and type in `SelClienteOrd` and `SelClienteTyp`, which `GetOrdineByData` then
' uses to build the order list. `ReadConfiguration` must run before any fill, because it sets the
' connection string.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class OrdiniWebForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' `LoadOrdiniWeb` opens this connection once around all its fills; the other fills run it
    ''' closed, and a `SqlDataAdapter` opens and closes a closed connection itself.
    ''' </summary>
    Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
    Friend WithEvents DataGridClientiWeb As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridClienti As System.Windows.Forms.DataGrid
    Friend WithEvents daOrdiniWeb As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daClientiWeb As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ChkListSingoliOrdini As System.Windows.Forms.CheckedListBox
    Friend WithEvents ListViewOrdWeb As System.Windows.Forms.ListView
    Friend WithEvents daListePrezzi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents daSelOrdiniWeb As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents butTransfer As System.Windows.Forms.Button
    Friend WithEvents DsOrdini1 As dsOrdini
    Friend WithEvents ButTransferOtherCli As System.Windows.Forms.Button
    Friend WithEvents butDeleteOrdiniWeb As System.Windows.Forms.Button
    Friend WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuOrdiniNuovi As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOrdiniAperti As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOrdiniChiusi As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageTools As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents labShop As System.Windows.Forms.Label
    ''' <summary>
    ''' `CliForListino` holds the `Listino` value of the clicked existing customer, and stays empty
    ''' for web customers or when that column is DBNull.
    ''' </summary>
    Dim LocCulture, VarCulture, CliForListino, NoBild As String
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' `SelClienteOrd` is the ID of the last clicked customer, and `SelClienteTyp` is "Cli" or
    ''' "CliWeb". The type string is also a column prefix, so "Cli" &amp; "ID" names the `CliID`
    ''' column of `SelOrdiniWeb`.
    ''' </summary>
    Dim SelClienteOrd As Int32
    Dim SelClienteTyp As String
    ''' <summary>
    ''' Passed as the parameter of both order selects, so its value decides which set of orders
    ''' `LoadOrdiniWeb` fetches.
    ''' </summary>
    Dim IsTransferred As Boolean
    Dim ShopActive As Boolean
    Dim ChangedShopCliPath As String
    Friend WithEvents SqlUpdateCommand3 As System.Data.SqlClient.SqlCommand
    Dim ShopCliImportDittaOnly As Boolean
    Dim ShopRagSocNewCliNomeCognome As Boolean
    Dim Country As String
    Dim IsDistributor As Boolean
    ''' <summary>
    ''' Copied from `CfgDistributorID` only after the ID is validated on load, so it stays 0 when
    ''' distributor mode is switched off.
    ''' </summary>
    Dim DistributorID As Integer
    Dim CfgDistributorID As Integer
    Dim QueryPoolCli As Boolean
    ''' <summary>
    ''' Read right after `GetPoolCli(dr)`; a `PoolCliID` of -1 stops `GetOrdineByData`.
    ''' </summary>
    Dim CurrPoolCli As PoolCli
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Rebuilt on each load as the distinct `CliID` values of `SelOrdiniWeb` rows that have a
    ''' positive `CliWebID`.
    ''' </summary>
    Dim arrClientiConCliWeb As ArrayList
    Friend WithEvents PanelShopConn As System.Windows.Forms.Panel
    Dim _LoopOrdiniWeb As Boolean

    ''' <summary>
    ''' When True at load time, the form calls `OrdiniAperti` at once, so it must be set before the
    ''' form is shown.
    ''' </summary>
    Public Property LoopOrdiniWeb() As Boolean
        Get
            Return _LoopOrdiniWeb
        End Get
        Set(ByVal value As Boolean)
            _LoopOrdiniWeb = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the UI culture of the calling thread only, so only resources loaded afterwards follow
    ''' it; it also fills `VarCulture`, which `ReadConfiguration` uses in the no-image file name.
    ''' </summary>
    Private Sub CfgCulture()
        'Read current culture from config file
        Dim CurrUICulture As System.Globalization.CultureInfo
        Dim CurrThread As Threading.Thread

        Dim Cfg As New Config.Config
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)

        'Set desired Culture to current Thread
        CurrThread = Threading.Thread.CurrentThread
        CurrUICulture = New System.Globalization.CultureInfo(LocCulture)
        CurrThread.CurrentUICulture = CurrUICulture

    End Sub

    ''' <summary>
    ''' The order matters: settings and the connection string first, then grid binding, then control
    ''' states, then the distributor check that may clear `IsDistributor` before it hides the column
    ''' or orders are loaded.
    ''' </summary>
    Private Sub OrdiniWebForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadConfiguration()

        DataGridClientiWeb.DataSource = DsOrdini1.ClientiWeb.DefaultView
        DsOrdini1.ClientiWeb.DefaultView.AllowNew = False
        DataGridTableStyle1.AllowSorting = False
        DataGridTableStyle1.ReadOnly = True

        DataGridClienti.DataSource = DsOrdini1.Clienti.DefaultView
        DsOrdini1.Clienti.DefaultView.AllowNew = False
        DataGridTableStyle2.AllowSorting = False
        DataGridTableStyle2.ReadOnly = True

        SetupControlsEnableState(False)
        SetupMainButState(True)

        If IsDistributor Then
            Dim arrDistributor() As String
            ' `Nothing` from `GetCliCliWebFields` is treated as an unknown distributor. The
            ' message text and caption are kept in one string and split on "|".
            If GetCliCliWebFields(CfgDistributorID, False) Is Nothing Then
                arrDistributor = ("Die definierte Distributor Nummer " & CfgDistributorID & " ist ungültig!" & vbCrLf & "Distributorenverwaltung wird ausgeschaltet!|" & "Distributor ID Check").Split("|"c)
                MessageBox.Show(arrDistributor(0), arrDistributor(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                IsDistributor = False
            Else
                DistributorID = CfgDistributorID
            End If
        End If

        If IsDistributor = False Then
            ' A width of 0 hides the distributor column instead of removing it.
            ColumnHeader9.Width = 0
        End If

        If LoopOrdiniWeb Then OrdiniAperti()

    End Sub

    ''' <summary>
    ''' The grids and lists follow `State`, but the three action buttons are always disabled here;
    ''' only `SetTransferButEnableState` re-enables them after a customer is clicked.
    ''' </summary>
    Private Sub SetupControlsEnableState(ByVal State As Boolean)
        DataGridClientiWeb.Enabled = State
        DataGridClienti.Enabled = State
        ListViewOrdWeb.Enabled = State
        ChkListSingoliOrdini.Enabled = State
        butDeleteOrdiniWeb.Enabled = False
        ButTransferOtherCli.Enabled = False
        butTransfer.Enabled = False
    End Sub

    Private Sub SetupMainButState(ByVal State As Boolean)
        MenuOrdiniNuovi.Enabled = State
        MenuOrdiniAperti.Enabled = State
        MenuOrdiniChiusi.Enabled = State
    End Sub

    Private Sub ReadConfiguration()
        Dim Cfg As New Config.Config
        ' Set first, because `daListePrezzi.Fill` below already uses this connection.
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        Dim dittaNbr As String = Cfg.GetDittaKeyNbr()

        Dim shopActiveStr As String
        shopActiveStr = Cfg.ReadCfg("ShopActive" + dittaNbr)
        ' The shop flag changes only when its key has a value, since CBool of an empty string
        ' would throw; otherwise `ShopActive` keeps False. Keys are suffixed with the company
        ' number, so each company has its own settings.
        If shopActiveStr <> "" Then ShopActive = CBool(Cfg.ReadCfg("ShopActive" + dittaNbr))
        ChangedShopCliPath = Cfg.ReadCfg("PicturePath") & "\" & "ShopData" + dittaNbr

        ' Inside the development folder the image comes from the `Dorribexdata` subfolder;
        ' elsewhere it is looked for in the working directory. In both cases the culture suffix
        ' goes before ".jpg".
        If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) Then
            NoBild = Cfg.DevFolderPath & "\Dorribexdata\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = IO.Path.Combine(Environment.CurrentDirectory, "No_Image" & VarCulture & ".jpg")
        End If


        daListePrezzi.Fill(DsOrdini1, "TabListePrezzi")

        Dim MyControl As New Config.Control
        IsDistributor = MyControl.CtlRead("BoolIsDistributor")
        CfgDistributorID = MyControl.CtlRead("Int32DistributorID")
        QueryPoolCli = MyControl.CtlRead("BoolQryPoolCliSenzaDistributor")
        ShopCliImportDittaOnly = Cfg.ReadCfg("ShopCliImportDittaOnly")
        Country = Cfg.ReadCfg("Country")
        ShopRagSocNewCliNomeCognome = Cfg.ReadCfg("ShopRagSocNewCliNomeCognome")
    End Sub

    ''' <summary>
    ''' Fills `Clienti` with the customer `CliForID` and returns `Rows(0)` of the whole table. That
    ''' row is this customer only if the caller cleared `Clienti` first. `PoolCliID` is used only in
    ''' the error text. A failure shows a message box and returns `Nothing`.
    ''' </summary>
    Private Function GetCliRow(ByVal CliForID As Integer, ByVal PoolCliID As Integer) As DataRow
        '***** Carica il cliente in DsOrdini1.Clienti ****
        '***** Ritorna una references al cliente caricato  "DsOrdini1.Clienti.Rows(0))" , se il clinte esiste; ritorna NULL se il cliente non esiste
        Dim RetClienteRow As DataRow = Nothing

        Try
            SqlSelectCommand3.Parameters(0).Value = CliForID
            ' Fill adds rows to the table without clearing it first.
            daClienti.Fill(DsOrdini1.Clienti)
            If DsOrdini1.Clienti.Rows.Count > 0 Then
                RetClienteRow = DsOrdini1.Clienti.Rows(0)
            End If
        Catch ex As Exception
            Dim Msg As String = "CliForID=" & CliForID.ToString & ", PoolCliID=" & PoolCliID.ToString & ", " & vbCrLf & vbCrLf & ex.Message
            MsgBox(Msg)
        End Try

        Return RetClienteRow

    End Function

    ''' <summary>
    ''' Clears everything, fetches orders and order lines for the current `IsTransferred` value,
    ''' then loads the customer row each order refers to. The outer Try has no Catch, so a failed
    ''' open or fill reaches the caller after the Finally has closed the connection.
    ''' </summary>
    Private Sub LoadOrdiniWeb()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ClearOrdiniWeb()

        SqlSelectCommand1.Parameters(0).Value = IsTransferred
        SqlSelectCommand6.Parameters(0).Value = IsTransferred

        Try
        SqlConn.Open()
        daOrdiniWeb.Fill(DsOrdini1.OrdiniWeb)
        daSelOrdiniWeb.Fill(DsOrdini1.SelOrdiniWeb)

        arrClientiConCliWeb = New ArrayList
        Dim dr As DataRow
        Dim CliID As Integer
        ' The DBNull check comes before the value is replaced with 0. For example, rows (CliID 5,
        ' CliWebID 3) and (CliID 5, CliWebID 7) add 5 to the list once.
        For Each dr In DsOrdini1.SelOrdiniWeb.Rows
            If dr("CliWebID") Is System.DBNull.Value = False AndAlso dr("CliID") Is System.DBNull.Value = False _
                AndAlso dr("CliWebID") > 0 Then
                CliID = dr("CliID")
                If Not arrClientiConCliWeb.Contains(CliID) Then arrClientiConCliWeb.Add(CliID)
            End If
            ' Replacing DBNull with 0 lets later `> 0` comparisons on `CliWebID` work without a
            ' null check.
            If dr("CliWebID") Is System.DBNull.Value Then dr("CliWebID") = 0
        Next

        For Each dr In DsOrdini1.OrdiniWeb.Rows
            Try
                If dr("CliWebID") Is System.DBNull.Value Then dr("CliWebID") = 0

                ' In distributor mode a web customer wins, and `CliID` is used only when there is
                ' no web customer. Otherwise an existing customer wins, and the web customer is
                ' loaded only when `CliID` is null.
                If IsDistributor Then
                    If dr("CliWebID") > 0 Then
                        SqlSelectCommand2.Parameters(0).Value = dr("CliWebID")
                        daClientiWeb.Fill(DsOrdini1.ClientiWeb)
                    Else
                        If Not (dr("CliID") Is System.DBNull.Value) Then
                            SqlSelectCommand3.Parameters(0).Value = dr("CliID")
                            daClienti.Fill(DsOrdini1.Clienti)
                        End If
                    End If
                Else
                    If Not (dr("CliID") Is System.DBNull.Value) Then
                        SqlSelectCommand3.Parameters(0).Value = dr("CliID")
                        daClienti.Fill(DsOrdini1.Clienti)
                    ElseIf dr("CliWebID") > 0 Then
                        SqlSelectCommand2.Parameters(0).Value = dr("CliWebID")
                        daClientiWeb.Fill(DsOrdini1.ClientiWeb)
                    End If
                End If
            Catch ex As Exception
                ' A failing order is reported with its date and number, and the loop goes on with
                ' the next one.
                Dim Msg() As String = {"Beim Laden der Webbestellung vom " & dr("Data") & ", Nr. " & dr("Numero") & " ist folgender Fehler aufgetreten:" & vbCrLf & ex.Message, _
                                       "Lade Webbestellungen"}
                MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next
        SqlConn.Close()

        ' Makes the DBNull-to-0 replacements the committed state, so they are not left as pending
        ' changes.
        DsOrdini1.OrdiniWeb.AcceptChanges()
        DsOrdini1.SelOrdiniWeb.AcceptChanges()

        Dim bm As BindingManagerBase
        bm = Me.BindingContext(DsOrdini1.ClientiWeb.DefaultView)
        ' Moves each grid's current row to its last row.
        bm.Position = bm.Count - 1

        bm = Me.BindingContext(DsOrdini1.Clienti.DefaultView)
        bm.Position = bm.Count - 1

        Finally
            ' Runs on success and on error; closing an already closed connection does nothing.
            SqlConn.Close()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub ClearOrdiniWeb()
        ChkListSingoliOrdini.Items.Clear()
        ListViewOrdWeb.Items.Clear()

        DsOrdini1.Clienti.Clear()
        DsOrdini1.ClientiWeb.Clear()
        DsOrdini1.SelOrdiniWeb.Clear()
        DsOrdini1.OrdiniWeb.Clear()
    End Sub

    Private Sub dataGridClienti_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridClienti.MouseDown
        Dim hti As DataGrid.HitTestInfo = DataGridClienti.HitTest(e.X, e.Y)


        If hti.Type = DataGrid.HitTestType.Cell Or hti.Type = DataGrid.HitTestType.RowHeader Then
            ' Sorting is off in the table style, so the grid's row index is used as the index into
            ' the table.
            SelClienteOrd = DsOrdini1.Clienti.Rows(hti.Row)("ID")
            SelClienteTyp = "Cli"

            CliForListino = ""
            If DsOrdini1.Clienti.Rows(hti.Row)("Listino") Is System.DBNull.Value = False Then
                CliForListino = DsOrdini1.Clienti.Rows(hti.Row)("Listino")
            End If

            ' The order list and the buttons are refreshed only if `GetOrdineByData` returns True.
            If GetOrdineByData(SelClienteTyp) Then
                LoadListViewOrdWeb(SelClienteTyp)
                SetTransferButEnableState()
            End If
        End If
    End Sub

    Private Sub dataGridClientiWeb_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridClientiWeb.MouseDown
        Dim hti As DataGrid.HitTestInfo = DataGridClientiWeb.HitTest(e.X, e.Y)

        If hti.Type = DataGrid.HitTestType.Cell Or hti.Type = DataGrid.HitTestType.RowHeader Then
            SelClienteOrd = DsOrdini1.ClientiWeb.Rows(hti.Row)("ID")
            SelClienteTyp = "CliWeb"

            CliForListino = ""

            ' Web customers have no price list, so `CliForListino` stays empty.
            If GetOrdineByData(SelClienteTyp) Then
                LoadListViewOrdWeb(SelClienteTyp)
                SetTransferButEnableState()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks all `SelOrdiniWeb` rows belonging to the selected customer and adds one checked-list
    ''' entry per run of consecutive rows with the same date and number. For example, rows (d1, 1),
    ''' (d1, 1), (d1, 2) give two entries. Entries for web customers start checked. It returns
    ''' False, with the list only partly filled, when a pool customer cannot be resolved.
    ''' </summary>
    Private Function GetOrdineByData(ByVal SelClienteTyp As String) As Boolean
        Dim RetVal As Boolean

        '****** Seleziona i singoli ordini del cliente selezionato
        ChkListSingoliOrdini.Items.Clear()

        Dim CheckState As Boolean = False
        If SelClienteTyp = "CliWeb" Then
            CheckState = True
        End If

        ' Starting from the current time and number 0 makes the first matching row differ from
        ' these values, so it opens a new entry.
        Dim CurrentData As DateTime = DateTime.Now
        Dim CurrentOrdNum As Int32 = 0

        Dim dr As DataRow
        Dim SelOrdWebFound As Boolean = False
        For Each dr In DsOrdini1.SelOrdiniWeb.Rows
            ' Nulls in `Numero` and `PoolCliID` become 0 so the comparisons and `CInt` below work.
            ' The flag notes that rows were changed.
            If dr("Numero") Is System.DBNull.Value Then
                dr("Numero") = 0
                SelOrdWebFound = True
            End If
            If dr("PoolCliID") Is System.DBNull.Value Then
                dr("PoolCliID") = 0
                SelOrdWebFound = True
            End If
            If dr(SelClienteTyp & "ID") Is System.DBNull.Value = False AndAlso dr(SelClienteTyp & "ID") = SelClienteOrd Then

                Dim AddRow As Boolean = True
                ' For the distributor's own customer record, order lines that carry a web customer
                ' are skipped, since they belong to that web customer.
                If IsDistributor And dr("CliWebID") > 0 AndAlso _
                   (SelClienteTyp = "Cli" And SelClienteOrd = DistributorID) Then
                    AddRow = False
                End If

                If AddRow AndAlso ((CDate(dr("Data")) <> CurrentData) Or (CInt(dr("Numero")) <> CurrentOrdNum)) Then
                    CurrentData = dr("Data")        'Il gestionale serve solo per la composizione della variabile informativa da riportare sul CheckedBox del singolo Ordine

                    CurrentOrdNum = dr("Numero")    'Il gestionale serve solo per la composizione della variabile informativa da riportare sul CheckedBox del singolo Ordine

                    'GESTIONE CLIENTE
                    GetPoolCli(dr)

                    If CurrPoolCli IsNot Nothing AndAlso CurrPoolCli.PoolCliID = -1 Then
                        'Non posso caricare il pool cliente, quindi non riesco ad elaborare l'ordine
                        Dim Msg() As String = {"Lade Webbestellung: Poolkunde nicht definiert (weder als vorhandener, noch als neuer Kunde)!", _
                                               "Lade Webbestellung"}
                        MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If

                    ChkListSingoliOrdini.Items.Add(CurrentData.ToString & "_Nr. " & CurrentOrdNum, CheckState)
                End If
            End If
        Next

        ' Commits the null replacements only when some were made.
        If SelOrdWebFound Then DsOrdini1.SelOrdiniWeb.AcceptChanges()

        ' With exactly one order for an existing customer, that order is checked automatically;
        ' with more orders, the user must choose.
        If SelClienteTyp = "Cli" AndAlso ChkListSingoliOrdini.Items.Count = 1 Then
            'Seleziono l'unico ordine web esistente
            ChkListSingoliOrdini.SetItemChecked(ChkListSingoliOrdini.Items.Count - 1, True)
        End If

        RetVal = True

GetOrdineByData_Exit:
        Return RetVal
    End Function

End Class
