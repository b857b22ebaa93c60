' Prepares the order form when it opens: it reads the configuration and culture, picks a
' sign/layout pair, sizes the grid columns and controls for that layout, loads the lookup tables
' and wires the change handlers on the order tables. CurrLayout drives
' SetupControlsAccordingLayout and SetDescModColumnWidth, which rebuild every width from values
' saved in Load, so those widths must be saved before the first layout is applied. Sign/layout
' pairs come from a "|"-separated list of "sign;layout;operator" entries. The combo box and
' ImageListInsegna are filled from that list in step, so a combo index also picks the matching
' logo. The chosen pair is written to the current order row as "sign;layout" or just "layout" by
' Modify_LayoutInsegna, the same shape that SetCurrInsegnaLayout reads back.
Imports System.Data.SqlClient
Imports System.IO
Imports ClientiFornitori
Imports UpdateMagaz
Imports SelGenericDoc
Imports Config
Imports StampOrd = Ordini.StampaOrd

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

#Region "Private Windows Form Designer generated code "
    Friend WithEvents ImageListInsegna As System.Windows.Forms.ImageList
    Friend WithEvents LinkTestoDoc As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkSemaforoMagaz As System.Windows.Forms.LinkLabel
    Friend WithEvents DataGridImageCell1 As ControlsDorribex.DataGridImageCell
    Friend WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ImageMagaz As System.Windows.Forms.ImageList
    Friend WithEvents MenuOrdineDaOfferta As System.Windows.Forms.MenuItem
    Friend WithEvents OfferteTableAdapter1 As Ordini.dsOrdiniTableAdapters.OfferteTableAdapter
    Friend WithEvents OfferteDetailTableAdapter1 As Ordini.dsOrdiniTableAdapters.OfferteDetailTableAdapter
    Friend WithEvents MenuOrdineDaFileXml As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuOrdineDaView As System.Windows.Forms.MenuItem

#End Region

#Region "Messages"
    ''' <summary>
    ''' Fills the BelvevikMsg texts for the culture in VarCulture. Only "Deu" assigns anything here;
    ''' any other value leaves BelvevikMsg as it was.
    ''' </summary>
    Private Sub GetSimoMsg()

        Select Case VarCulture
            Case "Deu"
                BelvevikMsg.ErrInOrdini = "Fehler im Bestellungskopf"
                BelvevikMsg.ErrInOrdiniDetailCaption = "Fehler in den Bestellungszeilen"
                BelvevikMsg.ErrInOrdiniDetail = "die Fehlerzeile is durch einen roten Punkt gekennzeichnet!"
                BelvevikMsg.ConfirmRowDel = "lösche diese Zeile?"
                ' The text before "|" and the text after it are kept in one string, the same
                ' message|caption shape the distributor check in Load splits with Split("|").
                BelvevikMsg.ConfirmDoCDel = "Wird der Löschvorgang bestätigt ?|löschen"
                BelvevikMsg.ErrMaxIva = "es sind max 3 Mehrwertsteuersätze erlaubt!" & vbCrLf & "Gefundene Zuweisungen:"
                BelvevikMsg.ErrMaxConti = "es sind max 3 Kontenzuweisungen erlaubt!" & vbCrLf & "Gefundene Zuweisungen:"

            Case "Ita"

        End Select
    End Sub
#End Region


#Region "Declarations"
    Private WithEvents TabVend As TabVendite.TabVenditeForm
#End Region

#Region " Init - Closing "
    ''' <summary>
    ''' Sets LocCulture, VarCulture and the thread's UI culture from the "culture" setting.
    ''' VarCulture then selects the message set in GetSimoMsg and the suffix of the no-image file
    ''' name in Load.
    ''' </summary>
    Private Sub CfgCulture()
        '-----------------------------------------
        ' ritorna i parametri per la localizzazione
        '-----------------------------------------
        LocCulture = Cfg.ReadCfg("culture")                                             ' Ita / Deu ecc.
        VarCulture = Cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(LocCulture)
    End Sub
    ''' <summary>
    ''' Runs when TabVend reports that payment terms changed. The table is cleared before the refill
    ''' so that the new rows replace the old ones instead of being added to them. The two handlers
    ''' below do the same for carriers and agents.
    ''' </summary>
    Private Sub TabPagUpdated() Handles TabVend.TabPagamentiUpdated
        DsOrdini1.TabPagamenti.Clear()
        daTabPagamenti.Fill(DsOrdini1.TabPagamenti)
    End Sub
    Private Sub TabVetUpdated() Handles TabVend.TabVettoriUpdated
        DsOrdini1.TabVettori.Clear()
        daVettori.Fill(DsOrdini1.TabVettori)
    End Sub
    Private Sub TabAgeUpdated() Handles TabVend.TabAgentiUpdated
        DsOrdini1.TabAgenti.Clear()
        daAgenti.Fill(DsOrdini1.TabAgenti)
    End Sub
    Private Sub OrdiniForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' NoBild must be set before LoadInsegnaLayout, which uses it as the fallback logo when a
        ' sign has no image file. Both branches add VarCulture to the file name, so it must
        ' already be set.
        If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.SimoAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = IO.Path.Combine(Environment.CurrentDirectory, "No_Image" & VarCulture & ".jpg")
        End If

        ' LinkArea counts characters while Width counts pixels. In practice the link area covers
        ' the whole text whenever the width is at least the text length.
        LinkLabCliente.LinkArea = New LinkArea(0, LinkLabCliente.Width)

        ' A null consignment date is shown as an empty box.
        txbConsData.DataBindings(0).NullValue = ""

        ' get form's current width
        FormInitialWidth = Me.Size.Width
        ' These designer widths are saved before SetupControlsAccordingLayout changes them. Each
        ' later layout switch rebuilds its widths from these saved values, so switching back to
        ' "woodcarvings" restores the original sizes.
        ArtDescInitialWidth = DataGridTextBoxColumn9.Width
        IsCodTesto = -1
        saveDGColumnWidth(0) = DataGridTextBoxColumn7.Width
        saveDGColumnWidth(1) = DataGridTextBoxColumn8.Width
        saveDGColumnWidth(2) = DataGridTextBoxColumn9.Width
        saveDGColumnWidth(3) = DataGridTextBoxColumn10.Width
        saveDGColumnWidth(4) = DataGridTextBoxColumn11.Width
        saveDGColumnWidth(5) = DataGridTextBoxColumn16.Width
        saveDGColumnWidth(6) = DataGridTextBoxColumn17.Width
        saveControlsWidth(0) = GroupSelArt.Width
        saveControlsWidth(1) = ListViewArt.Width
        saveControlsWidth(2) = DataGridOrdiniDetail.Width
        saveControlsWidth(3) = Panel1.Width
        saveControlsLocationX(2) = DataGridOrdiniDetail.Location.X
        saveControlsLocationX(3) = Panel1.Location.X

        ' Order matters here. LoadInsegnaLayout sets CurrLayout, SetupControlsAccordingLayout
        ' applies it, and ReadConfiguration sets the connection string that LoadTables needs
        ' further down.
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()
        ReadConfiguration()


        ' The column is hidden by setting its width to 0 unless distributor handling or the
        ' client-pool query is enabled.
        If IsDistributor = False And QueryPoolCli = False Then
            DataGridTextBoxColumn19.Width = 0
        End If

        ' The default filter runs from 1980 to tomorrow, so orders dated today fall inside the
        ' range.
        DateTimeDa.Value = CDate("#1/1/1980#")
        DateTimeA.Value = System.DateTime.Now.AddDays(1)
        RadioDaEvadere.Checked = True
        GetSimoMsg()
        LoadTables()


        ' This check runs after LoadTables. If GetCliRow finds no row for the configured
        ' distributor ID, a German warning is shown and distributor handling is switched off for
        ' this session. The message and its caption are one string split on "|".
        If IsDistributor AndAlso GetCliRow(CfgDistributorID, 0) Is Nothing Then
            Dim msgParts() As String = ("Die definierte Distributor Nummer " & CStr(CfgDistributorID) & " ist ungültig!" & vbNewLine &
               "Distributorenverwaltung wird ausgeschaltet!|Distributor ID Check").Split("|")
            MessageBox.Show(msgParts(0), msgParts(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            IsDistributor = False
        End If

        ' gestione dati
        DataViewOrdini.AllowNew = False
        DataViewOrdini.AllowDelete = False
        SetupControlsEnableState(False)
        SetupMainButState(True)
        ' The handlers are attached after LoadTables has run, so change events raised while the
        ' tables were loaded reach none of them.
        bmTblMain = Me.BindingContext(DataViewOrdini)                   ' the BindingManagerBase
        AddHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsOrdini1.OrdiniDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsOrdini1.OrdiniDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        AddHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged

        ListViewArt.HeaderStyle = ColumnHeaderStyle.None
        IsInEditMode = False

        ' Heights of 768 or less match no case and keep the designer values. For example, a
        ' 1080-pixel screen falls under "Is > 1079" and gets 46, 44 and 44 visible items.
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

        ' This runs after SetupControlsAccordingLayout, so it uses the list width of the current
        ' layout. Under "universal" that width is already 150 narrower.
        ComboGruppo.DropDownWidth = ListViewArt.Width - 8

    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' If Esci returns False, the close is cancelled and the form stays open.
        If Not Esci() Then
            e.Cancel = True
        End If
    End Sub
#End Region

#Region " ControlsSize "
    Private Sub Form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' FormInitialWidth is 0 until Load sets it, so Resize events raised earlier are ignored.
        ' If the form shrinks below its initial width, the difference is reset to 0 and the column
        ' width is not recalculated.
        If FormInitialWidth > 0 AndAlso Size.Width >= FormInitialWidth Then
            FormDiffWidth = Size.Width - FormInitialWidth
            SetDescModColumnWidth()
        Else
            FormDiffWidth = 0
        End If
    End Sub
    ''' <summary>
    ''' Widens the article description column according to the layout. Under "universal" it also
    ''' takes in the widths of the code, unit, price and VAT columns, which that layout hides, plus
    ''' the 150 pixels moved from the article list to the detail grid. Under "woodcarvings" only
    ''' growth beyond 170 pixels is passed on: a form 250 pixels wider than at start gives the
    ''' column 80 extra pixels.
    ''' </summary>
    Private Sub SetDescModColumnWidth()
        If CurrLayout = "universal" Then
            DataGridTextBoxColumn9.Width = ArtDescInitialWidth + FormDiffWidth + saveDGColumnWidth(0) +
                                            saveDGColumnWidth(1) + saveDGColumnWidth(3) + saveDGColumnWidth(4) + 150
        ElseIf CurrLayout = "woodcarvings" Then
            Dim diffWidth As Integer = 0
            If FormDiffWidth > 170 Then
                diffWidth = FormDiffWidth - 170
            End If
            DataGridTextBoxColumn9.Width = ArtDescInitialWidth + diffWidth
        End If

    End Sub
    ''' <summary>
    ''' Every width is rebuilt from the saved values, so the method can be called again on each
    ''' layout change without the changes adding up. Layout names other than "universal" and
    ''' "woodcarvings" change nothing except the description column call, which also ignores them.
    ''' </summary>
    Private Sub SetupControlsAccordingLayout()

        ' solo DataGridTextBoxColumn9.Width dipende da FormDiffWidth
        SetDescModColumnWidth()

        If CurrLayout = "universal" Then
            ' The article selection area loses 150 pixels. The detail grid and Panel1 move left by
            ' the same amount and widen by it, plus any extra form width.
            Dim reducWidth As Integer = 150
            GroupSelArt.Width = saveControlsWidth(0) - reducWidth
            ListViewArt.Width = saveControlsWidth(1) - reducWidth
            DataGridOrdiniDetail.Location = New Point(saveControlsLocationX(2) - reducWidth, DataGridOrdiniDetail.Location.Y)
            DataGridOrdiniDetail.Width = saveControlsWidth(2) + FormDiffWidth + reducWidth
            Panel1.Location = New Point(saveControlsLocationX(3) - reducWidth, Panel1.Location.Y)
            Panel1.Width = saveControlsWidth(3) + FormDiffWidth + reducWidth

            DataGridTextBoxColumn7.Width = 0                                    ' Cod. Articolo
            DataGridTextBoxColumn8.Width = 0                                    ' Um
            DataGridTextBoxColumn10.Width = 0                                   ' Prezzo senza Iva
            DataGridTextBoxColumn11.Width = 0                                   ' Iva
            DataGridTextBoxColumn16.Width = 0                                   ' Sconto1
            DataGridTextBoxColumn17.Width = 0                                   ' Sconto2

            MenuOrdineDaWebshop.Visible = False
        ElseIf CurrLayout = "woodcarvings" Then
            GroupSelArt.Width = saveControlsWidth(0)
            ListViewArt.Width = saveControlsWidth(1)
            DataGridOrdiniDetail.Location = New Point(saveControlsLocationX(2), DataGridOrdiniDetail.Location.Y)
            DataGridOrdiniDetail.Width = saveControlsWidth(2) + FormDiffWidth
            Panel1.Location = New Point(saveControlsLocationX(3), Panel1.Location.Y)
            Panel1.Width = saveControlsWidth(3) + FormDiffWidth

            DataGridTextBoxColumn7.Width = saveDGColumnWidth(0)                 ' Cod. Articolo
            DataGridTextBoxColumn8.Width = saveDGColumnWidth(1)                 ' Um
            DataGridTextBoxColumn10.Width = saveDGColumnWidth(3)                ' Prezzo senza Iva
            DataGridTextBoxColumn11.Width = saveDGColumnWidth(4)                ' Iva
            DataGridTextBoxColumn16.Width = saveDGColumnWidth(5)                ' Sconto1
            DataGridTextBoxColumn17.Width = saveDGColumnWidth(6)                ' Sconto2

            MenuOrdineDaWebshop.Visible = True
        End If
    End Sub
#End Region


#Region " ConfigSettings "
    ''' <summary>
    ''' Copies the settings into form fields and hides the controls for features that are switched
    ''' off. The values are converted implicitly from what Cfg.ReadCfg and CtlRead return.
    ''' </summary>
    Private Sub ReadConfiguration()

        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        ' The offer adapters share the form's connection, so orders created from an offer read
        ' from the same database.
        OfferteTableAdapter1.Connection = SqlConn               '07.12.10
        OfferteDetailTableAdapter1.Connection = SqlConn         '07.12.10


        MagActive = Cfg.ReadCfg("MagActive")
        If MagActive = False Then
            LinkSemaforoMagaz.Visible = False
            DataGridImageCell1.Width = 0
        End If

        ScontoActive = Cfg.ReadCfg("ScontoActive")
        ' The row discount column and the discount box stay visible only for settings 2 and 4. A
        ' value of 1 or 3, for example, hides them.
        If ScontoActive <> 2 And ScontoActive <> 4 Then         ' disattiva Col Sconto Riga
            DataGridTextBoxColumn18.Width = 0
            labSconto.Visible = False
            txbSconto.Visible = False
        End If

        Dim cfgString As String
        Dim OrdNoPrtAfterSave = Cfg.ReadCfg("OrdNoPrtAfterSave")
        If OrdNoPrtAfterSave Then                                                                       ' setup Toolbartext bottone <salva+stampa>
            ToolBarButton1.ToolTipText = "speichern"
        Else
            ToolBarButton1.ToolTipText = "speichern, drucken"
        End If

        cfgString = Cfg.ReadCfg("OrdEditPeriodo")
        ' OrdEditPeriodo keeps its earlier value when the setting is empty or not numeric.
        If cfgString <> "" AndAlso IsNumeric(cfgString) Then
            OrdEditPeriodo = Int32.Parse(cfgString)
        End If

        Dim CtlCfg = New Config.Control
        IsDistributor = CBool(CtlCfg.CtlRead("BoolIsDistributor"))
        CfgDistributorID = CInt(CtlCfg.CtlRead("Int32DistributorID"))
        QueryPoolCli = CBool(CtlCfg.CtlRead("BoolQryPoolCliSenzaDistributor"))

        IsToChkPrezziRiportati = Cfg.ReadCfg("OrdChkPrezziRiportati")

        TipoAttribIvaConti = Cfg.ReadCfg("TipoAttribIvaConti")
        ' The menu for taking an order from another company is shown only when the "Simoart"
        ' options contain "MoreComp".
        If Cfg.GetOptions("Simoart").IndexOf("MoreComp") = -1 Then
            MenuOrdineDaDitta.Visible = False
        End If

        CompoInAllMisure = Cfg.ReadCfg("CompoInAllMisure")

        Dim obj As Object
        obj = CtlCfg.CtlRead("StrXmlDefImportPath")
        ' StrXmlDefImportPath keeps its earlier value when no entry exists.
        If obj IsNot Nothing Then
            StrXmlDefImportPath = CType(obj, String)
        End If

        Dim VenditeQdef As String = Cfg.ReadCfg("VenditeQdefArt")
        Dim VenditeQdefSkip As String = Cfg.ReadCfg("SkipVenditeQdefArt")
        ' The skip list is applied only together with a non-empty VenditeQdefArt value.
        If VenditeQdef <> "" Then
            VenditeQdefArt = VenditeQdef
            If VenditeQdefSkip <> "" Then
                SkipVenditeQdefArt = VenditeQdefSkip
            End If
        End If

    End Sub

#End Region

#Region " Logo Insegna Layout "
    ''' <summary>
    ''' Reads the layout and sign settings for the current company key. When signs are enabled, it
    ''' fills the combo box and logo list and picks the starting sign: first the one assigned to the
    ''' Windows user, then the configured default. When signs are disabled, the configured layout is
    ''' used and the combo box is disabled.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        Dim KeyNbr As String
        Dim LayoutInsegnaDefault As String = ""

        KeyNbr = Cfg.GetDittaKeyNbr()
        CurrLayout = Cfg.ReadCfg("SimoartLayout" & KeyNbr)
        InsegnaLayoutEnabled = Cfg.ReadCfg("EnableInsegnaLayout" & KeyNbr)
        InsegnaLayoutFromCliente = Cfg.ReadCfg("InsegnaLayoutFromCliente")
        LayoutInsegnaDefault = Cfg.ReadCfg("InsegnaStandard" & KeyNbr)

        If InsegnaLayoutEnabled Then
            Dim logoPath As String = Cfg.ReadCfg("PicturePath") & "\Logo" & KeyNbr & "\"
            InsegnaLayoutCombinaz = Ctl.CtlRead("StrInsegnaLayoutCombinaz")

            If InsegnaLayoutCombinaz <> Nothing Then
                ' Each entry adds exactly one combo item and one image, so combo index N and image
                ' N refer to the same sign. ComboInsegnaLayout_SelectedIndexChanged depends on
                ' this.
                Dim ais() As String = CStr(InsegnaLayoutCombinaz).Split("|")    ' lista di coppie (combinazione insegna-layout)
                For cnt As Integer = 0 To ais.Length - 1
                    Dim insegna_layout() As String = ais(cnt).Split(";")        ' coppia insegna-layout
                    Dim insegna As String = insegna_layout(0)                   ' insegna
                    If insegna IsNot Nothing Then
                        ComboInsegnaLayout.Items.Add(insegna)

                        ' imageList with logo images
                        Dim InsegnaLogoImagePath = logoPath & "LogoInsegna" & insegna & ".jpg"
                        If File.Exists(InsegnaLogoImagePath) Then
                            ImageListInsegna.Images.Add(LoadImageCopy(InsegnaLogoImagePath))
                        Else
                            ImageListInsegna.Images.Add(LoadImageCopy(NoBild))
                        End If
                    End If
                Next
            End If
            ' get Default Insegna in user previous settings from ' DataBase table SimoOper
            ' this represents the default user selection
            GetCurrentInsegnaLayout("", Environment.UserName)

            If CurrInsegna = "" And LayoutInsegnaDefault <> "" Then
                ' get Default Insegna in	config.xml 	
                ' this is not user specific 
                ' and overrides any other user selection
                GetCurrentInsegnaLayout(LayoutInsegnaDefault, "")
            End If

            If CurrInsegna <> "" Then
                InitialInsegnaLayout = CurrInsegna
                ' Setting SelectedIndex raises ComboInsegnaLayout_SelectedIndexChanged, which
                ' shows the logo, applies the layout and calls Modify_LayoutInsegna, all during
                ' Load.
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            End If
        Else
            InitialInsegnaLayout = CurrLayout
            ComboInsegnaLayout.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Image.FromFile keeps the file locked until the image is disposed. Returning a Bitmap copy
    ''' and disposing the original lets the logo files be replaced while the form is open.
    ''' </summary>
    Private Function LoadImageCopy(ByVal path As String) As Image
        Using img As Image = Image.FromFile(path)
            Return New Bitmap(img)
        End Using
    End Function

    ''' <summary>
    ''' Looks up a sign/layout pair by sign name, or by operator name without regard to case.
    ''' AndAlso binds tighter than OrElse, so each side needs its own non-empty key and a long
    ''' enough entry. The loop does not stop at a match, so the last matching entry wins. For
    ''' example, operator "user1" matches the entry "A;universal;USER1" and sets CurrInsegna "A" and
    ''' CurrLayout "universal". CurrLayout changes only on a match, while CurrInsegna is always
    ''' reset first.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)
        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim ais() As String = CStr(InsegnaLayoutCombinaz).Split("|")    ' lista di coppie (combinazione insegna-layout)
            For cnt As Integer = 0 To ais.Length - 1
                Dim insegna_layout() As String = ais(cnt).Split(";")        ' coppia insegna-layout
                If SelectedInsegna <> "" AndAlso insegna_layout.Length > 1 AndAlso insegna_layout(0) = SelectedInsegna _
                    OrElse SelectedOperatore <> "" AndAlso insegna_layout.Length > 2 AndAlso insegna_layout(2).ToUpper = SelectedOperatore.ToUpper Then
                    ' ricerca corrispondenze nella coppia con insegna e nella coppia con operatore come chiave
                    CurrInsegna = insegna_layout(0)
                    CurrLayout = insegna_layout(1)
                End If
            Next
        End If
    End Sub

    Private Sub ComboInsegnaLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboInsegnaLayout.SelectedIndexChanged

        If ComboInsegnaLayout.SelectedIndex > -1 Then
            ' The combo index doubles as the image index, which works because both were filled in
            ' the same order.
            pibLogoInsegna.Image = ImageListInsegna.Images.Item(ComboInsegnaLayout.SelectedIndex)
            ' The layout is looked up again from the selected sign name, applied to the controls,
            ' and then written to the order by Modify_LayoutInsegna.
            GetCurrentInsegnaLayout(ComboInsegnaLayout.Text, "")
            SetupControlsAccordingLayout()
        Else
            pibLogoInsegna.Image = Nothing

        End If
        Modify_LayoutInsegna()
    End Sub

    ''' <summary>
    ''' Applies a stored LayoutInsegna value of the form "sign;layout" or "layout", the two shapes
    ''' Modify_LayoutInsegna writes. Values with more parts change nothing. Each SelectedIndex
    ''' assignment raises the combo handler. A sign missing from the combo gives index -1 and clears
    ''' the logo.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        Dim insegna_layout() As String = LayoutInsegnaValue.Split(";")
        If insegna_layout.Length = 2 Then
            CurrLayout = insegna_layout(1)
            If InsegnaLayoutEnabled Then
                CurrInsegna = insegna_layout(0)
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            Else
                ComboInsegnaLayout.SelectedIndex = -1
            End If
            SetupControlsAccordingLayout()
        ElseIf insegna_layout.Length = 1 Then
            CurrInsegna = ""
            CurrLayout = insegna_layout(0)
            SetupControlsAccordingLayout()
            ComboInsegnaLayout.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Switches to the customer's sign only when it differs from the current one and following the
    ''' customer is enabled. Unlike GetCurrentInsegnaLayout, it stops at the first matching entry.
    ''' Setting the combo raises its handler, which applies the layout before the notice appears.
    ''' </summary>
    Private Sub SetCurrLayout(ByVal Insegna As String)
        If Insegna <> CurrInsegna Then
            ' if current orders sign was modified by user, don't change it based on the customer
            If InsegnaLayoutFromCliente AndAlso InsegnaLayoutEnabled AndAlso InsegnaLayoutCombinaz IsNot Nothing Then
                ' search in configXml
                Dim ais() As String = CStr(InsegnaLayoutCombinaz).Split("|")    ' lista di coppie (combinazione insegna-layout)
                For cnt As Integer = 0 To ais.Length - 1
                    Dim insegna_layout() As String = ais(cnt).Split(";")        ' coppia insegna-layout
                    If insegna_layout.Length > 1 And insegna_layout(0) = Insegna Then
                        CurrInsegna = insegna_layout(0)
                        CurrLayout = insegna_layout(1)
                        ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
                        MessageBox.Show("Das Firmenschild wurde gemäß Kunden-Firmenschild geändert", "Neues Dokument", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the current sign and layout into the order row, but only while a record is being
    ''' edited. The value is "sign;layout" when a sign is set, otherwise just the layout. The
    ''' assignment happens only when the text differs, so an unchanged record is not edited.
    ''' </summary>
    Private Sub Modify_LayoutInsegna()
        If InsegnaLayoutEnabled Then
            If IsInEditInputMode Then
                Dim LayoutInsegnaDB As String
                Dim LayoutInsegnaFormRec As String
                Dim DrvTblOrd As DataRowView
                Dim RowOrd As DataRow

                DrvTblOrd = bmTblMain.Current
                RowOrd = DrvTblOrd.Row

                LayoutInsegnaDB = RowOrd("LayoutInsegna")
                If CurrInsegna = "" Then
                    LayoutInsegnaFormRec = CurrLayout
                Else
                    LayoutInsegnaFormRec = CurrInsegna & ";" & CurrLayout
                End If

                If LayoutInsegnaFormRec <> LayoutInsegnaDB Then
                    RowOrd("LayoutInsegna") = LayoutInsegnaFormRec
                End If
            End If
        End If
    End Sub

#End Region

End Class
