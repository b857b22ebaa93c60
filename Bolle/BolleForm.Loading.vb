' Code-behind for the order document form: it prepares the form when it loads, reads its settings,
' and keeps its lookup tables in step with a second sales-table form. The Load handler runs the
' setup in a fixed order: it saves the original grid and control widths, applies the chosen
' layout, reads configuration, fills the tables, checks the distributor ID and then attaches the
' data-change handlers. CurrLayout, FormInitialWidth, FormDiffWidth and the saved width arrays are
' shared by the layout and resize routines, which rebuild widths from those saved values.
Imports TaskVb.Utility
Imports Belvevik.Data
Imports Belvevik.BelvevikGlobals
Imports Belvevik.BelvevikGlobalsBolle
Imports Belvevik.BelvevikUtils
Imports Bolle.Configuration
Imports TaskVb
Imports System.Drawing.Printing
Imports Belvevik.BelvevikPdfPrint


Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents SqlSelectCommand19 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabAttribConti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents butAnaSpedizione As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PacchiListaTableAdapter1 As Bolle.dsBolleTableAdapters.PacchiListaTableAdapter
    Friend WithEvents ContextBolleDetail As System.Windows.Forms.ContextMenu
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand

    Private Sub GetBelvevikMsg()
        ' Only the "Deu" branch assigns text; for "Ita" or any other VarCulture value BelvevikMsg
        ' keeps whatever it already held. ConfirmDoCDel holds text and caption separated by "|",
        ' the same convention that Load splits at the distributor check.
        Select Case VarCulture
            Case "Deu"
                BelvevikMsg.ErrInBolle = "Fehler im Auftragskopf"
                BelvevikMsg.ErrInBolleDetailCaption = "Fehler in den Auftragszeilen"
                BelvevikMsg.ErrInBolleDetail = "die Fehlerzeile is durch einen roten Punkt gekennzeichnet!"
                BelvevikMsg.ConfirmRowDel = "lösche diese Zeile?"
                BelvevikMsg.ConfirmDoCDel = "Wird der Löschvorgang bestätigt ?|löschen"
                BelvevikMsg.ErrMaxIva = "es sind max 3 Mehrwertsteuersätze erlaubt!" & vbCrLf & "Gefundene Zuweisungen:"
                BelvevikMsg.ErrMaxConti = "es sind max 3 Kontenzuweisungen erlaubt!" & vbCrLf & "Gefundene Zuweisungen:"
            Case "Ita"
        End Select
    End Sub

    Friend WithEvents GroupInsegna As System.Windows.Forms.GroupBox
    Friend WithEvents pibLogoInsegna As System.Windows.Forms.PictureBox
    Friend WithEvents ComboInsegnaLayout As System.Windows.Forms.ComboBox
    Friend WithEvents ImageListInsegna As System.Windows.Forms.ImageList
    Friend WithEvents ComboSpedNaz As System.Windows.Forms.ComboBox
    Friend WithEvents labSpedNaz As System.Windows.Forms.Label
    Friend WithEvents labSpedEmail As System.Windows.Forms.Label
    Friend WithEvents txbSpedEmail As System.Windows.Forms.TextBox
    Friend WithEvents txbSpedTel As System.Windows.Forms.TextBox
    Friend WithEvents labSpedTel As System.Windows.Forms.Label
    Friend WithEvents LinkTestoDoc As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelTestoDoc As System.Windows.Forms.Panel
    Friend WithEvents txbTestoDoc As System.Windows.Forms.TextBox
    Friend WithEvents OfferteTableAdapter1 As Bolle.dsBolleTableAdapters.OfferteTableAdapter
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below can reload the payment, carrier and
    ''' agent lookups when that form reports changes.
    ''' </summary>
    Private WithEvents TabVend As TabVendite.TabVenditeForm

#Region "Helpers"

    Private Sub CfgCulture()
        ' VarCulture must be set before Load runs, because Load builds the no-image file name and
        ' the combo DisplayMember from it. An unknown culture name makes the CultureInfo
        ' constructor throw.
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)
    End Sub

    Private Sub TabPagUpdated() Handles TabVend.TabPagamentiUpdated
        'ricarica tabella pagamenti
        DsBolle1.TabPagamenti.Clear()
        Me.daTabPagamenti.Fill(DsBolle1.TabPagamenti)
    End Sub

    Private Sub TabVetUpdated() Handles TabVend.TabVettoriUpdated
        'ricarica tabella vettori
        DsBolle1.TabVettori.Clear()
        Me.daVettori.Fill(DsBolle1.TabVettori)
    End Sub

    Private Sub TabAgeUpdated() Handles TabVend.TabAgentiUpdated
        'ricarica tabella agenti
        DsBolle1.TabAgenti.Clear()
        Me.daAgenti.Fill(DsBolle1.TabAgenti)
    End Sub

    Private Sub BolleForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        Dim s() As String
        ' Uses the non-short-circuit And, so both tests run. The app-data image path is used only
        ' when running from the dev folder on the dev machine; otherwise the file is looked for in
        ' the current directory.
        If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = IO.Path.Combine(Environment.CurrentDirectory, "No_Image" & VarCulture & ".jpg")
        End If

        LinkLabCliente.LinkArea = New LinkArea(0, LinkLabCliente.Width)
        FormInitialWidth = Me.Size.Width
        ArtDescInitialWidth = Me.DataGridTextBoxColumn9.Width
        ' The widths must be saved before LoadInsegnaLayout and SetupControlsAccordingLayout run,
        ' because the "universal" layout sets several columns to 0. Switching back to
        ' "woodcarvings" then restores these saved values. Index 2 of saveDGColumnWidth is stored
        ' but never restored, since column 9 is always recomputed from ArtDescInitialWidth.
        IsCodTesto = -1
        saveDGColumnWidth(0) = DataGridTextBoxColumn7.Width
        saveDGColumnWidth(1) = DataGridTextBoxColumn8.Width
        saveDGColumnWidth(2) = DataGridTextBoxColumn9.Width
        saveDGColumnWidth(3) = DataGridTextBoxColumn10.Width
        saveDGColumnWidth(4) = DataGridTextBoxColumn11.Width
        saveDGColumnWidth(5) = DataGridTextBoxColumn16.Width
        saveControlsWidth(0) = GroupSelArt.Width
        saveControlsWidth(1) = ListViewArt.Width
        saveControlsWidth(2) = DataGridBolleDetail.Width
        saveControlsWidth(3) = Panel1.Width
        saveControlsLocationX(2) = DataGridBolleDetail.Location.X
        saveControlsLocationX(3) = Panel1.Location.X
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()
        ReadConfiguration()
        ' This choice uses IsDistributor as read by ReadConfiguration. If the ID check further
        ' down turns IsDistributor off, this column keeps its width.
        If Not IsDistributor And Not QueryPoolCli Then DataGridTextBoxColumn18.Width = 0
        ' Marks a point 4 pixels inside the first grid cell. For example, cell bounds at (40,20)
        ' give (44,24).
        pointInCell00 = New Point(DataGridBolleDetail.GetCellBounds(0, 0).X + 4, DataGridBolleDetail.GetCellBounds(0, 0).Y + 4)
        AddHandler DataGridBolleDetail.Paint, AddressOf BelvevikDataGrid_Paint

        DataGridComboBoxColumn1.ColumnComboBox.DataSource = DsBolle1.TabCauParti.DefaultView
        ' The display column depends on the language, for example "CauDeu" when VarCulture is
        ' "Deu".
        DataGridComboBoxColumn1.ColumnComboBox.DisplayMember = "Cau" & VarCulture
        DataGridComboBoxColumn1.ColumnComboBox.ValueMember = "ID"
        DateTimeDa.Value = "#1/1/1980#"
        ' The default date filter runs from 1980 to two days after today, so no document dated up
        ' to then is filtered out.
        DateTimeA.Value = DateTime.Now.AddDays(2)
        RadioDaEvadere.Checked = True
        GetBelvevikMsg()
        LoadTables()

        'prelevo dalla classe tabvenditeform le tabelle
        If IsDistributor AndAlso GetCliRow(CfgDistributorID, 0) Is Nothing Then
            ' The message is built as text|caption and split on "|" into s(0) for the message and
            ' s(1) for the title.
            s = ("Die definierte Distributor Nummer " & CfgDistributorID & " ist ungültig!" & vbCrLf & _
                "Distributorenverwaltung wird ausgeschaltet!" & "|" & "Distributor ID Check").Split("|")
            MessageBox.Show(s(0), s(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            IsDistributor = False
        End If

        DataViewBolle.AllowNew = False
        DataViewBolle.AllowDelete = False
        ApplyPackageLicenseSettings()
        SetupControlsEnableState(False)
        SetupMainButState(True)
        bmTblMain = Me.BindingContext.Item(DataViewBolle)
        ' The table handlers are attached only at this point, so any row changes made earlier in
        ' this method do not reach them.
        AddHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsBolle1.BolleDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsBolle1.BolleDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        AddHandler DsBolle1.Bolle.ColumnChanged, AddressOf TblMain_ColumnChanged
        ListViewArt.HeaderStyle = ColumnHeaderStyle.None
        IsInEditMode = False
        SetToolTip()
        ' Screens 768 pixels high or less match no case and keep the designer's drop-down counts.
        ' For example, a height of 1050 gives 38, 36 and 36.
        Select Case Screen.PrimaryScreen.Bounds.Height
            Case 769 To 1023
                ComboGruppo.MaxDropDownItems = 32
                ComboMisura.MaxDropDownItems = 30
                ComboColore.MaxDropDownItems = 30
            Case 1024 To 1079
                ComboGruppo.MaxDropDownItems = 38
                ComboMisura.MaxDropDownItems = 36
                ComboColore.MaxDropDownItems = 36
            Case Is > 1079
                ComboGruppo.MaxDropDownItems = 46
                ComboMisura.MaxDropDownItems = 44
                ComboColore.MaxDropDownItems = 44
        End Select
        ComboGruppo.DropDownWidth = ListViewArt.Width - 8
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Esci decides whether closing may go ahead; a False result cancels the close.
        If Not Esci() Then e.Cancel = True
    End Sub

    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' FormInitialWidth is 0 until Load records it, so resizes during start-up leave
        ' FormDiffWidth at 0. When the form is narrower than its initial width, the difference is
        ' 0 and the description column is not recalculated.
        If FormInitialWidth > 0 Then
            If Me.Size.Width >= FormInitialWidth Then
                ' Example: an initial width of 1000 and a current width of 1200 give a difference
                ' of 200, all of which goes to the description column.
                FormDiffWidth = Me.Size.Width - FormInitialWidth
                SetDescModColumnWidth()
            Else
                FormDiffWidth = 0
            End If
        Else
            FormDiffWidth = 0
        End If
    End Sub

    Private Sub SetDescModColumnWidth()
        If CurrLayout = "universal" Then
            ' In "universal" the description column takes the width of hidden columns 7, 8, 10 and
            ' 11, plus the 150 pixels taken from the side controls. Column 16's width is not
            ' added. Example: 200 + 100 difference + 50 + 60 + 40 + 30 + 150 = 630.
            DataGridTextBoxColumn9.Width = ArtDescInitialWidth + FormDiffWidth + saveDGColumnWidth(0) + saveDGColumnWidth(1) + _
                saveDGColumnWidth(3) + saveDGColumnWidth(4) + 150
        ElseIf CurrLayout = "woodcarvings" Then
            ' Layouts other than these two leave the column width unchanged.
            DataGridTextBoxColumn9.Width = ArtDescInitialWidth + FormDiffWidth
        End If
    End Sub

    Private Sub SetupControlsAccordingLayout()
        SetDescModColumnWidth()
        ' "universal" narrows the article selection group and list by 150 pixels and moves the
        ' grid and panel 150 to the left, widening them by the same amount. It hides columns 7, 8,
        ' 10, 11 and 16. The other branch restores everything from the saved widths, so switching
        ' layouts in either direction gives the same result.
        If CurrLayout = "universal" Then
            Dim ControlDiff As Integer = 150
            GroupSelArt.Width = saveControlsWidth(0) - ControlDiff
            ListViewArt.Width = saveControlsWidth(1) - ControlDiff
            DataGridBolleDetail.Location = New Point(saveControlsLocationX(2) - ControlDiff, DataGridBolleDetail.Location.Y)
            DataGridBolleDetail.Width = saveControlsWidth(2) + FormDiffWidth + ControlDiff
            Panel1.Location = New Point(saveControlsLocationX(3) - ControlDiff, Panel1.Location.Y)
            Panel1.Width = saveControlsWidth(3) + FormDiffWidth + ControlDiff
            DataGridTextBoxColumn7.Width = 0
            DataGridTextBoxColumn8.Width = 0
            DataGridTextBoxColumn10.Width = 0
            DataGridTextBoxColumn11.Width = 0
            DataGridTextBoxColumn16.Width = 0
        ElseIf CurrLayout = "woodcarvings" Then
            GroupSelArt.Width = saveControlsWidth(0)
            ListViewArt.Width = saveControlsWidth(1)
            DataGridBolleDetail.Location = New Point(saveControlsLocationX(2), DataGridBolleDetail.Location.Y)
            DataGridBolleDetail.Width = saveControlsWidth(2) + FormDiffWidth
            Panel1.Location = New Point(saveControlsLocationX(3), Panel1.Location.Y)
            Panel1.Width = saveControlsWidth(3) + FormDiffWidth
            DataGridTextBoxColumn7.Width = saveDGColumnWidth(0)
            DataGridTextBoxColumn8.Width = saveDGColumnWidth(1)
            DataGridTextBoxColumn10.Width = saveDGColumnWidth(3)
            DataGridTextBoxColumn11.Width = saveDGColumnWidth(4)
            DataGridTextBoxColumn16.Width = saveDGColumnWidth(5)
        End If
    End Sub

    Private Sub ReadConfiguration()
        ' The one connection is shared by both table adapters set up here.
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        PacchiListaTableAdapter1.Connection = SqlConn
        OfferteTableAdapter1.Connection = SqlConn
        ' CBool throws on empty or non-boolean text, so these keys must hold valid values.
        MagActive = CBool(Cfg.ReadCfg("MagActive"))
        ArchActive = CBool(Cfg.ReadCfg("ArchActive"))
        ScontoActive = CInt(Cfg.ReadCfg("ScontoActive"))
        ' The discount column and its field are shown only for ScontoActive values 2 and 4. Any
        ' other number hides them.
        If ScontoActive <> 2 And ScontoActive <> 4 Then
            DataGridTextBoxColumn17.Width = 0
            labSconto.Visible = False
            txbSconto.Visible = False
        End If

        ' Only the tooltip changes here; the text reflects whether saving also prints.
        If CBool(Cfg.ReadCfg("BolNoPrtAfterSave")) Then ToolBarButton1.ToolTipText = "speichern" _
        Else ToolBarButton1.ToolTipText = "speichern, drucken"

        Dim s As String = Cfg.ReadCfg("DocEditPeriodo")
        ' DocEditPeriodo keeps its previous value when the setting is empty or not numeric.
        If s <> "" AndAlso IsNumeric(s) Then DocEditPeriodo = Integer.Parse(s)
        IsDistributor = CBool(Ctl.CtlRead("BoolIsDistributor"))
        CfgDistributorID = CInt(Ctl.CtlRead("Int32DistributorID"))
        QueryPoolCli = CBool(Ctl.CtlRead("BoolQryPoolCliSenzaDistributor"))
        DistributorSigla = CStr(Ctl.CtlRead("StrDistributorSigla"))
        ' A missing setting gives Nothing, which is turned into an empty string so later string
        ' use does not meet a null.
        If DistributorSigla Is Nothing Then DistributorSigla = ""
        BolQueryToClose = Cfg.ReadCfg("BolQueryToClose")
        PwdNumber = Cfg.ReadCfg("PwdNumber")
        IsToChkPrezziRiportati = CBool(Cfg.ReadCfg("BolChkPrezziRiportati"))
        TipoAttribIvaConti = Cfg.ReadCfg("TipoAttribIvaConti")
        CompoInAllMisure = CBool(Cfg.ReadCfg("CompoInAllMisure"))
        FattProgUnivoco = CBool(Cfg.ReadCfg("FattProgUnivoco"))

        Dim VenditeQdefArtStr, VenditeQSkipArtStr As String
        VenditeQdefArtStr = Cfg.ReadCfg("VenditeQdefArt")
        VenditeQSkipArtStr = Cfg.ReadCfg("SkipVenditeQdefArt")
        ' SkipVenditeQdefArt is read only when a default article is set. With an empty
        ' VenditeQdefArt, both values keep their earlier state.
        If VenditeQdefArtStr <> "" Then
            VenditeQdefArt = CInt(VenditeQdefArtStr)
            If VenditeQSkipArtStr <> "" Then SkipVenditeQdefArt = CBool(VenditeQSkipArtStr)
        End If
    End Sub

#End Region

#Region "Form Layout"


#End Region

End Class
