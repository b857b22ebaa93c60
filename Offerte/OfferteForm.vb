' Sets up the offer-editing form: it applies the configured culture, reads settings, fills lookup
' tables and combos, and resizes grid columns and controls for the current layout ("universal" or
' "woodcarvings"). OfferteForm_Load records the initial widths and positions, then calls
' LoadInsegnaLayout, SetupControlsAccordingLayout, ReadConfiguration, GetBelvevikMsg and
' LoadTables in that order, and finally attaches the dataset event handlers. CurrInsegna and
' CurrLayout are shared by the insegna routines and the layout routines. The insegna combo, the
' image list and the LayoutInsegna column of the current Offerte row are kept in step. Separate
' routines switch control enable states for browsing, editing and input mode.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports SelGenericDoc
Imports Impostazioni
Imports Config
Imports TabVendite
Imports PDFCreator.ComWrapper
Imports CliForQuery
Imports EmailPdfDoc


Partial Public Class OfferteForm
    Inherits System.Windows.Forms.Form

#Region " MultiLanguage messages "

    ''' <summary>
    ''' Runs from OfferteForm_Load after ReadConfiguration and depends on VarCulture, which
    ''' CfgCulture sets in the constructor.
    ''' </summary>
    Private Sub GetBelvevikMsg()

        Select Case VarCulture
            Case "Deu"
                BelvevikMsg.ErrInOfferte = "Fehler im Dokumentkopf"
                BelvevikMsg.ErrInOfferteDetailCaption = "Fehler in den Produktzeilen"
                BelvevikMsg.ErrInOfferteDetail = "die Fehlerzeile is durch einen roten Punkt gekennzeichnet!"
                BelvevikMsg.ConfirmRowDel = "lösche diese Zeile?"
                ' This text has two parts separated by "|": the question, then the action word.
                BelvevikMsg.ConfirmDoCDel = "Wird der Löschvorgang bestätigt ?|löschen"
                BelvevikMsg.ErrMaxIva = "es sind max 3 Mehrwertsteuersätze erlaubt!" + vbCrLf + "Gefundene Zuweisungen:"
                BelvevikMsg.ErrMaxConti = "es sind max 3 Kontenzuweisungen erlaubt!" + vbCrLf + "Gefundene Zuweisungen:"

            ' For Ita and any other culture, BelvevikMsg keeps its existing texts.
            Case "Ita"

        End Select

    End Sub

#End Region

#Region " Declarations "

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can subscribe. No handler fires until an
    ''' instance is assigned to TabVend.
    ''' </summary>
    Private WithEvents TabVend As TabVendite.TabVenditeForm


    'Events from TabVendite


    Private Sub TabPagUpdated() Handles TabVend.TabPagamentiUpdated
        'reload Pagam cmb
        LoadTables()

    End Sub

    ''' <summary>
    ''' Like the payments handler, this one reloads every lookup table through LoadTables, not just
    ''' the table that changed.
    ''' </summary>
    Private Sub TabVetUpdated() Handles TabVend.TabVettoriUpdated

        LoadTables()

    End Sub

    Private Sub TabAgeUpdated() Handles TabVend.TabAgentiUpdated

        LoadTables()

    End Sub


    ''' <summary>
    ''' Cfg reads settings by key name. Ctl reads control values such as the insegna combinations
    ''' and the distributor data.
    ''' </summary>
    Private Cfg As New Config.Config
    Private Ctl As New Config.Control


    Private IsCliWithPool As Boolean = False

    Private DocEditPeriodo As Integer = 120

    Private LocCulture As String
    Private VarCulture As String

    Private IsDistributor As Boolean
    Private ProviderID As Integer

    Private CliFilter As String = ""
    Private OptionFilter As String = ""

    ''' <summary>
    ''' Width the form has grown beyond FormInitialWidth, or 0 when the form is narrower. It is
    ''' added to the description column, the detail grid and Panel1.
    ''' </summary>
    Private FormDiffWidth As Integer = 0
    ''' <summary>
    ''' Stays 0 until OfferteForm_Load records it. Form_Resize treats 0 as "not initialised yet" and
    ''' does nothing.
    ''' </summary>
    Private FormInitialWidth As Integer

    Private ArtDescInitialWidth As Integer
    Private NextColNbr As Integer = 1

    Private IsSkipToField As Boolean = False

    Private CfgDistributorID As Integer
    Private DistributorID As Integer = 0
    Private DistributorSigla As String
    Private CliQuery As Integer
    Private InDistributorID As Integer

    Private QueryPoolCli As Boolean = False

    Private ciEnUs As System.Globalization.CultureInfo

    'to be used for mantaining new doc insegna layout chengai independently form layout buttons
    Private CurrInsegna As String = ""
    ''' <summary>
    ''' Only "universal" and "woodcarvings" change any widths. Any other value leaves the controls
    ''' as they are.
    ''' </summary>
    Private CurrLayout As String = "woodcarvings"
    ''' <summary>
    ''' Raw control value: entries separated by "|", each of the form "insegna;layout;operator". The
    ''' operator part is optional.
    ''' </summary>
    Private InsegnaLayoutCombinaz As Object
    ''' <summary>
    ''' Restored by SetupControlsEndEdit. It holds an insegna name when insegna layouts are enabled,
    ''' and a layout name otherwise.
    ''' </summary>
    Private InitialInsegnaLayout As String = ""
    Private InsegnaLayoutEnabled As Boolean
    Private InsegnaLayoutFromCliente As Boolean

    ''' <summary>
    ''' Indexes 0 to 4 hold the widths of DataGridTextBoxColumn8 to DataGridTextBoxColumn12, in that
    ''' order.
    ''' </summary>
    Private saveDGColumnWidth(5) As Integer
    ''' <summary>
    ''' Only indexes 2 and 3 are filled: the X positions of DataGridOfferteDetail and Panel1.
    ''' </summary>
    Private saveControlsLocationX(3) As Integer
    Private saveControlsWidth(3) As Integer


    Private MagActive As Boolean
    ''' <summary>
    ''' The discount column and the discount textbox are shown only when this is 2 or 4.
    ''' </summary>
    Private ScontoActive As Integer

    ''' <summary>
    ''' Keeps 0, and SkipVenditeQdefArt keeps False, when the VenditeQdefArt setting is empty.
    ''' </summary>
    Private VenditeQdefArt As Integer = 0
    Private SkipVenditeQdefArt As Boolean = False


#End Region

#Region " Form Management "

    Public Sub New()
        MyBase.New()
        ' Runs before InitializeComponent so that anything loaded by UI culture during component
        ' setup sees the configured culture.
        CfgCulture()

        'imposta culture en-US
        ciEnUs = New System.Globalization.CultureInfo("en-US")


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' VarCulture is the short code ("Deu", "Ita", ...) that the message and combo routines compare
    ''' against. An invalid culture name makes the CultureInfo constructor throw.
    ''' </summary>
    Private Sub CfgCulture()

        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)

    End Sub

    Private Sub OfferteForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'imposta who cares
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable


        ' On the development machine, when running from the development folder, the placeholder
        ' image comes from the app data folder; otherwise it comes from the current directory. The
        ' file name carries VarCulture, e.g. "No_ImageDeu.jpg".
        If System.Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And System.Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = System.Environment.CurrentDirectory & "\No_Image" & VarCulture & ".jpg"
        End If


        ' With NullValue set to "", a DBNull in the bound value shows as empty text.
        txbConsData.DataBindings.Item(0).NullValue = ""

        'ricorda larghezze iniziali descrizione articolo e form ai fini di ridimensionamento

        FormInitialWidth = Me.Size.Width
        ' Capturing these widths makes FormInitialWidth non-zero, which lets Form_Resize start
        ' resizing.
        ArtDescInitialWidth = Me.DataGridTextBoxColumn10.Width

        'ricorda larghezze colonne campi articolo ai fini di ridimensionamento

        saveDGColumnWidth(0) = Me.DataGridTextBoxColumn8.Width
        saveDGColumnWidth(1) = Me.DataGridTextBoxColumn9.Width
        saveDGColumnWidth(2) = Me.DataGridTextBoxColumn10.Width
        saveDGColumnWidth(3) = Me.DataGridTextBoxColumn11.Width
        saveDGColumnWidth(4) = Me.DataGridTextBoxColumn12.Width

        'ricorda larghezze controlli da modificare a seconda dell'insegna
        saveControlsWidth(0) = Me.GroupSelArt.Width
        ' Saved before any layout is applied. "universal" shrinks or shifts these controls
        ' relative to these values rather than relative to their current size.
        saveControlsWidth(1) = Me.ListViewArt.Width
        saveControlsWidth(2) = DataGridOfferteDetail.Width
        saveControlsWidth(3) = Panel1.Width

        'ricorda posizione X di DataGridOfferteDetail e Panel1 da modificare a seconda dell'insegna
        saveControlsLocationX(2) = DataGridOfferteDetail.Location.X
        saveControlsLocationX(3) = Panel1.Location.X


        ' The order matters. LoadInsegnaLayout needs NoBild and sets CurrLayout, which
        ' SetupControlsAccordingLayout then applies. ReadConfiguration sets the connection string
        ' that LoadTables opens.
        LoadInsegnaLayout()
        SetupControlsAccordingLayout()
        ReadConfiguration()
        GetBelvevikMsg()
        LoadTables()
        SetupControlsEnableState(False)
        SetupMainButState(True)

        'dispatch record position new number for each row

        AddHandler OfferteBindingSource.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsOfferte1.Offerte.ColumnChanged, AddressOf TblMain_ColumnChanged

        AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsOfferte1.OfferteDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsOfferte1.OfferteDetail.RowDeleted, AddressOf TblDetail_RowDeleted

    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closing is cancelled whenever Esci returns False.
        If Not Esci() Then e.Cancel = True

    End Sub

    Private Sub Form_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Example: initial width 1000 resized to 1200 gives FormDiffWidth 200. Resized to 900
        ' gives 0, so the description column never drops below its initial width.
        If FormInitialWidth > 0 Then
            If Me.Size.Width >= FormInitialWidth Then
                FormDiffWidth = Me.Size.Width - FormInitialWidth
                SetDescModColumnWidth()
                Exit Sub
            End If
        End If

        FormDiffWidth = 0
        If FormInitialWidth > 0 Then SetDescModColumnWidth()

    End Sub

    Private Sub SetDescModColumnWidth()

        ' In "universal" the description column takes over the saved widths of the hidden columns
        ' 8, 9, 11 and 12 plus the 150 pixels the detail grid is widened by. Example: initial 300,
        ' diff 200, saved 50+60+70+80 gives 300+200+260+150 = 910.
        If CurrLayout = "universal" Then
            Me.DataGridTextBoxColumn10.Width = ArtDescInitialWidth + FormDiffWidth + saveDGColumnWidth(0) + saveDGColumnWidth(1) + saveDGColumnWidth(3) + saveDGColumnWidth(4) + 150
        ElseIf CurrLayout = "woodcarvings" Then
            Me.DataGridTextBoxColumn10.Width = ArtDescInitialWidth + FormDiffWidth
        End If

    End Sub

#End Region

#Region " Insegna Layout Mngmt "

    Private Sub LoadInsegnaLayout()

        ' The layout keys carry the company key number as a suffix, so each company keeps its own
        ' layout settings.
        Dim DittaKeyNbr As String = Cfg.GetDittaKeyNbr

        CurrLayout = Cfg.ReadCfg("SimoartLayout" + DittaKeyNbr)
        InsegnaLayoutEnabled = Cfg.ReadCfg("EnableInsegnaLayout" + DittaKeyNbr)
        InsegnaLayoutFromCliente = Cfg.ReadCfg("InsegnaLayoutFromCliente")
        Dim StrInsegnaStandard As String = Cfg.ReadCfg("InsegnaStandard" + DittaKeyNbr)

        If InsegnaLayoutEnabled Then

            ' Logo files are looked up as PicturePath\Logo<key>\LogoInsegna<insegna>.jpg.
            Dim BildPath As String = Cfg.ReadCfg("PicturePath") & "\Logo" & DittaKeyNbr & "\"

            InsegnaLayoutCombinaz = Ctl.CtlRead("StrInsegnaLayoutCombinaz")
            If InsegnaLayoutCombinaz <> Nothing Then

                Dim InsegnaLayout() As String = CStr(InsegnaLayoutCombinaz).Split("|")
                Dim i As Integer

                For i = 0 To InsegnaLayout.Length - 1

                    Dim ItemValue() As String = InsegnaLayout(i).Split(";")
                    If ItemValue(0) IsNot Nothing Then

                        ' One combo item and one image are added for each entry, in the same
                        ' order. This keeps the combo index equal to the image index, which
                        ' ComboInsegnaLayout_SelectedIndexChanged relies on. A missing logo gets
                        ' the NoBild placeholder, so the two lists stay aligned.
                        ComboInsegnaLayout.Items.Add(ItemValue(0))

                        Dim BildInsegna As String = BildPath & "LogoInsegna" & ItemValue(0) & ".jpg"

                        If System.IO.File.Exists(BildInsegna) Then
                            ' The image is copied into a new Bitmap so the file opened by
                            ' Image.FromFile can be disposed and unlocked while the copy stays in
                            ' the list.
                            Using BildImage As Image = Image.FromFile(BildInsegna)
                                ImageListInsegna.Images.Add(New Bitmap(BildImage))
                            End Using
                        Else
                            Using BildImage As Image = Image.FromFile(NoBild)
                                ImageListInsegna.Images.Add(New Bitmap(BildImage))
                            End Using
                        End If

                    End If

                Next

            End If

            'verifica se esiste un operatore con associata azienda != def
            GetCurrentInsegnaLayout("", System.Environment.UserName)

            ' The configured standard insegna is used only when no entry names the current Windows
            ' user as operator.
            If (CurrInsegna = "") AndAlso (StrInsegnaStandard <> "") Then
                GetCurrentInsegnaLayout(StrInsegnaStandard, "")
            End If

            ' If neither lookup matched, no combo item is selected and InitialInsegnaLayout stays
            ' empty.
            If CurrInsegna <> "" Then

                InitialInsegnaLayout = CurrInsegna
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)

            End If

        Else

            InitialInsegnaLayout = CurrLayout
            ComboInsegnaLayout.Enabled = False

        End If

    End Sub

    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)

        ' CurrInsegna is reset first. CurrLayout changes only on a match, so after a failed search
        ' it keeps its earlier value.
        CurrInsegna = ""

        If InsegnaLayoutCombinaz <> Nothing Then

            Dim InsegnaLayout() As String = CStr(InsegnaLayoutCombinaz).Split("|")
            Dim i As Integer

            For i = 0 To InsegnaLayout.Length - 1

                Dim ItemValue() As String = InsegnaLayout(i).Split(";")
                ' An entry matches by name when it has at least 2 fields, or by operator when it
                ' has at least 3 fields, compared without case. The loop has no Exit For, so the
                ' last matching entry wins. Example: "A;universal;USER1|B;woodcarvings" with
                ' operator "user1" gives CurrInsegna "A" and CurrLayout "universal".
                If (((SelectedInsegna <> "") AndAlso (ItemValue.Length > 1) AndAlso (ItemValue(0) = SelectedInsegna)) OrElse ((SelectedOperatore <> "") AndAlso (ItemValue.Length > 2) AndAlso (ItemValue(2).ToUpper = SelectedOperatore.ToUpper))) Then
                    CurrInsegna = ItemValue(0)
                    CurrLayout = ItemValue(1)
                End If

            Next

        End If

    End Sub


    Private Sub ComboInsegnaLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboInsegnaLayout.SelectedIndexChanged

        ' The logo is taken by the same index, which works because the combo and the image list
        ' were filled together. With index -1, CurrInsegna and CurrLayout keep their values.
        If ComboInsegnaLayout.SelectedIndex > -1 Then
            pibLogoInsegna.Image = ImageListInsegna.Images(ComboInsegnaLayout.SelectedIndex)
            GetCurrentInsegnaLayout(ComboInsegnaLayout.Text, "")
            SetupControlsAccordingLayout()

        Else
            pibLogoInsegna.Image = Nothing

        End If

        ' Runs on every selection change, but writes only in edit input mode.
        Modify_LayoutInsegna()

    End Sub

    ''' <summary>
    ''' Set curr insegna/layout values during input mode when a new record has been added.
    ''' If loading a layoutinsegna value of an existing record the layout sub will be called.
    ''' Caller: OfferteBindingSource_ListChanged sub
    ''' </summary>
    ''' <param name="LayoutInsegnaValue"></param>
    ''' <remarks></remarks>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)

        ' The stored value is either "insegna;layout" or a bare layout name, the two forms
        ' Modify_LayoutInsegna writes. Example: "A;universal" splits into 2 items. A value with
        ' any other number of parts changes nothing.
        Dim ItemValue() As String = LayoutInsegnaValue.Split(";")

        If ItemValue.Length = 2 Then

            CurrLayout = ItemValue(1)

            If InsegnaLayoutEnabled Then
                CurrInsegna = ItemValue(0)
                ' Setting SelectedIndex raises ComboInsegnaLayout_SelectedIndexChanged only when
                ' the index actually changes.
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
            Else
                ComboInsegnaLayout.SelectedIndex = -1
            End If

            SetupControlsAccordingLayout()

        ElseIf ItemValue.Length = 1 Then

            ' A single field is a bare layout name, so any combo selection is cleared.
            CurrLayout = ItemValue(0)
            SetupControlsAccordingLayout()

            ComboInsegnaLayout.SelectedIndex = -1

        End If

    End Sub

    ''' <summary>
    ''' Set currlayout according to customer, either selecting it by CurrInsegna or creating a new insegna if the value is a codepag
    ''' </summary>
    ''' <param name="Insegna"></param>
    ''' <remarks>called by TblMain_ColumnChanged in Offerte_Events region</remarks>
    Private Sub SetCurrLayout(ByVal Insegna As String)

        ' Acts only when the customer's insegna differs from the current one, both insegna flags
        ' are on and combinations were loaded. Otherwise nothing changes.
        If (Insegna <> CurrInsegna) AndAlso (InsegnaLayoutFromCliente) AndAlso (InsegnaLayoutEnabled) AndAlso InsegnaLayoutCombinaz IsNot Nothing Then

            Dim InsegnaLayout() As String = CStr(InsegnaLayoutCombinaz).Split("|")
            Dim i As Integer

            For i = 0 To InsegnaLayout.Length - 1

                Dim ItemValue() As String = InsegnaLayout(i).Split(";")
                If ItemValue.Length > 1 And ItemValue(0) = Insegna Then
                    CurrInsegna = ItemValue(0)
                    CurrLayout = ItemValue(1)
                    ' Selecting the combo item raises SelectedIndexChanged, which applies the
                    ' layout and writes it into the current row. The message that follows tells
                    ' the user the insegna was switched to the customer's.
                    ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
                    MessageBox.Show("Das Firmenschild wurde gemäß Kunden-Firmenschild geändert", "Neues Dokument", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Stops at the first entry whose name matches. If no entry matches, the layout
                    ' is left unchanged.
                    Exit For
                End If

            Next

        End If

    End Sub

    Private Sub Modify_LayoutInsegna()

        If InsegnaLayoutEnabled AndAlso IsInEditInputMode Then

            Dim MyInsegnaLayout As String = ""
            Dim NewInsegnaLayout As String = ""
            Dim Riga As DataRow

            ' Requires the binding's current item to be a DataRowView, which is the case in input
            ' mode.
            Riga = CType(Me.OfferteBindingSource.Current, DataRowView).Row

            MyInsegnaLayout = CStr(Riga("LayoutInsegna"))

            If CurrInsegna = "" Then

                ' Without an insegna, only the layout name is stored. Otherwise "insegna;layout"
                ' is stored, e.g. "A;universal".
                NewInsegnaLayout = CurrLayout

            Else

                NewInsegnaLayout = CurrInsegna + ";" + CurrLayout

            End If

            ' Assigning only when the value differs avoids a needless column change and row
            ' modification on the Offerte row.
            If NewInsegnaLayout <> MyInsegnaLayout Then Riga.Item("LayoutInsegna") = NewInsegnaLayout

        End If

    End Sub


#End Region

#Region " Configuration "

    Private Sub ReadConfiguration()

        Try

            ' Every table adapter shares the single SqlConn, so opening and closing it in
            ' LoadTables covers all of their fills.
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")
            ClientiTableAdapter1.Connection = SqlConn
            SelArtTableAdapter1.Connection = SqlConn
            TabArtGruppiTableAdapter1.Connection = SqlConn
            TabCauPartiTableAdapter1.Connection = SqlConn
            SelCliPoolTableAdapter1.Connection = SqlConn
            TabPagamentiTableAdapter1.Connection = SqlConn
            TabVettoriTableAdapter1.Connection = SqlConn
            TabPortoTableAdapter1.Connection = SqlConn
            OfferteTableAdapter1.Connection = SqlConn
            OfferteDetailTableAdapter1.Connection = SqlConn

            ' The save button's tooltip says whether saving is also followed by printing.
            If CBool(Cfg.ReadCfg("OrdNoPrtAfterSave")) Then
                ToolStripButSalva.ToolTipText = "speichern"
            Else
                ToolStripButSalva.ToolTipText = "speichern, drucken"
            End If

            IsDistributor = False
            CfgDistributorID = CInt(Ctl.CtlRead("Int32DistributorID"))
            QueryPoolCli = False

            DistributorSigla = CStr(Ctl.CtlRead("StrDistributorSigla"))
            ' A missing control value becomes "" so later string comparisons do not meet Nothing.
            If DistributorSigla Is Nothing Then DistributorSigla = ""

            MagActive = CBool(Cfg.ReadCfg("MagActive"))
            ' The stock indicator column is hidden by giving it width 0 instead of removing it.
            If Not MagActive Then
                LinkSemaforoMagaz.Visible = False
                DataGridImageCell1.Width = 0
            End If

            ScontoActive = CInt(Cfg.ReadCfg("ScontoActive"))
            ' Any value other than 2 or 4 hides the discount. SetupControlsEnableState also keeps
            ' txbSconto disabled in that case.
            If Not (ScontoActive = 2) And Not (ScontoActive = 4) Then
                DataGridTextBoxColumn16.Width = 0
                labSconto.Visible = False
                txbSconto.Visible = False
            End If

            Dim StrVenditeQdefArt As String = Cfg.ReadCfg("VenditeQdefArt")
            Dim StrSkipVenditeQdefArt As String = Cfg.ReadCfg("SkipVenditeQdefArt")

            ' SkipVenditeQdefArt is read only when VenditeQdefArt is configured.
            If StrVenditeQdefArt <> "" Then
                VenditeQdefArt = CInt(StrVenditeQdefArt)
                If StrSkipVenditeQdefArt <> "" Then
                    SkipVenditeQdefArt = CBool(StrSkipVenditeQdefArt)
                End If
            End If

        Catch Ex As Exception
            MsgBox(Ex.Message)
        End Try

    End Sub

#End Region

#Region " Form Enable State "

    ''' <summary>
    ''' State True enables the detail-editing controls and False returns to browsing. The save
    ''' button is always disabled here.
    ''' </summary>
    Private Sub SetupControlsEnableState(ByVal State As Boolean)

        ToolStripButSalva.Enabled = False
        GroupInsegna.Enabled = Not State
        GroupSelArt.Enabled = State
        DataGridOfferteDetail.Enabled = State
        ToolStripButImporta.Enabled = State

        If ScontoActive = 2 Or ScontoActive = 4 Then
            txbSconto.Enabled = State

        Else

            txbSconto.Enabled = False

        End If

        If State Then

            DataGridTableStyle2.AlternatingBackColor = Color.Honeydew
            ComboGruppo.Focus()

        Else

            DataGridTableStyle2.AlternatingBackColor = Color.White

        End If

        DataGridOfferte.Enabled = State
        GroupOfferta.Enabled = State
        GroupSpedizione.Enabled = State


        If State Then

            GroupSpedizione.BringToFront()
            GroupOptions.SendToBack()

            ' During input mode in edit, the header grid stays disabled so the current record
            ' cannot change under the user.
            If IsInEditInputMode Then
                DataGridOfferte.Enabled = False
            End If

        Else

            DataGridOfferte.BringToFront()
            GroupOptions.BringToFront()

            txbDocNum.Enabled = False

        End If

        ' This block runs last, so it overrides the GroupInsegna state set at the top. Outside
        ' edit mode, the edit and delete buttons are always disabled.
        If IsInEditMode Then

            If IsInEditInputMode Then

                GroupOptions.Enabled = False
                GroupInsegna.Enabled = True

            Else

                GroupOptions.Enabled = True
                GroupInsegna.Enabled = False

            End If

        Else

            GroupOptions.Enabled = False
            ToolStripButEdita.Enabled = False
            ToolStripButCancella.Enabled = False

        End If

    End Sub

    Private Sub SetupMainButState(ByVal State As Boolean)

        NuovaOffertaMenuItem.Enabled = State
        EditMenuItem.Enabled = State
        StampaMenuItem.Enabled = State


    End Sub

    ''' <summary>
    ''' Disables everything, then enables only the header grid so the user can pick a record. Its
    ''' scrollbars are enabled explicitly.
    ''' </summary>
    Private Sub SetupControlsBeginEdit()

        SetupMainButState(False)
        SetupControlsEnableState(False)
        DataGridOfferte.Enabled = True
        SetScrollBarEnable(DataGridOfferte)
        DataGridOfferte.Focus()

    End Sub

    Private Sub SetupControlsEndEdit()

        ' When leaving input mode inside edit, the form returns to record selection and keeps the
        ' loaded headers with their changes rejected. Otherwise everything is cleared and the main
        ' buttons come back.
        If IsInEditMode AndAlso IsInEditInputMode Then

            IsInEditInputMode = False

            SetupControlsBeginEdit()
            ClearOfferteTables(False)

        Else

            ClearOfferteTables(True)
            SetupControlsEnableState(False)
            SetupMainButState(True)

        End If

        CheckPrezziA1.Checked = False
        LinkLabCliente.Text = ""
        Me.DataGridOfferteDetail.CaptionText = ""

        If InsegnaLayoutEnabled Then
            ' Restoring through the combo raises SelectedIndexChanged, which reapplies the layout.
            ' Without insegna layouts, the layout is applied directly.
            ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(InitialInsegnaLayout)
        Else
            CurrLayout = InitialInsegnaLayout
            SetupControlsAccordingLayout()
        End If

    End Sub

    Private Sub ClearOfferteTables(ByVal AllTbl As Boolean)

        ' Detail and customer rows are always cleared. With AllTbl False the headers stay, but
        ' RejectChanges undoes unsaved edits and removes added rows.
        DsOfferte1.OfferteDetail.Clear()
        DsOfferte1.Clienti.Clear()

        If AllTbl Then

            DsOfferte1.Offerte.Clear()
            IsInEditMode = False
            CheckPrezziA1.Checked = False

        Else

            DsOfferte1.Offerte.RejectChanges()

        End If

        labTotaleDoc.Text = ""

    End Sub

#End Region

#Region " Form Controls Management "

    Private Sub SetupControlsAccordingLayout()

        SetDescModColumnWidth()

        ' "universal" moves the detail grid and Panel1 left by 150, widens them by 150 plus
        ' FormDiffWidth, narrows the selection group and list by 150, and hides columns 8, 9, 11
        ' and 12. Example: grid at X 400 with width 600 and diff 100 becomes X 250 with width 850.
        If CurrLayout = "universal" Then

            Dim DiffSize As Integer = 150

            GroupSelArt.Width = saveControlsWidth(0) - DiffSize
            ListViewArt.Width = saveControlsWidth(1) - DiffSize
            DataGridOfferteDetail.Location = New Point(saveControlsLocationX(2) - DiffSize, DataGridOfferteDetail.Location.Y)
            DataGridOfferteDetail.Width = saveControlsWidth(2) + FormDiffWidth + DiffSize
            Panel1.Location = New Point(saveControlsLocationX(3) - DiffSize, Panel1.Location.Y)
            Panel1.Width = saveControlsWidth(3) + FormDiffWidth + DiffSize
            Me.DataGridTextBoxColumn8.Width = 0
            Me.DataGridTextBoxColumn9.Width = 0
            Me.DataGridTextBoxColumn11.Width = 0
            Me.DataGridTextBoxColumn12.Width = 0

        ElseIf CurrLayout = "woodcarvings" Then

            GroupSelArt.Width = saveControlsWidth(0)
            ListViewArt.Width = saveControlsWidth(1)
            DataGridOfferteDetail.Location = New Point(saveControlsLocationX(2), DataGridOfferteDetail.Location.Y)
            DataGridOfferteDetail.Width = saveControlsWidth(2) + FormDiffWidth
            Panel1.Location = New Point(saveControlsLocationX(3), Panel1.Location.Y)
            Panel1.Width = saveControlsWidth(3) + FormDiffWidth
            Me.DataGridTextBoxColumn8.Width = saveDGColumnWidth(0)
            Me.DataGridTextBoxColumn9.Width = saveDGColumnWidth(1)
            Me.DataGridTextBoxColumn11.Width = saveDGColumnWidth(3)
            Me.DataGridTextBoxColumn12.Width = saveDGColumnWidth(4)

        End If

    End Sub

    Private Sub LoadTables()

        'add fake record for new client criteria
        DsOfferte1.SelCliPool.Clear()
        ' The "-" row with ID 0 is added first. ClearBeforeFill is set to False so the pool fill
        ' keeps it. Distributors get only this row.
        Dim FRow As DataRow = DsOfferte1.SelCliPool.NewRow
        FRow("ID") = 0
        FRow("RagioneSoc") = "-"
        DsOfferte1.SelCliPool.Rows.Add(FRow)

        SqlConn.Open()

        Try

            If Not IsDistributor Then
                SelCliPoolTableAdapter1.ClearBeforeFill = False
                SelCliPoolTableAdapter1.FillByPool(DsOfferte1.SelCliPool)
            End If

            TabArtGruppiTableAdapter1.FillByVisVendita(DsOfferte1.TabArtGruppi)
            TabCauPartiTableAdapter1.Fill(DsOfferte1.TabCauParti)
            TabPagamentiTableAdapter1.Fill(DsOfferte1.TabPagamenti)
            TabVettoriTableAdapter1.Fill(DsOfferte1.TabVettori)
            TabPortoTableAdapter1.Fill(DsOfferte1.TabPorto)

            'Stessa S.Qry del TabOperatori dialog
            ComboOperatore.Items.Clear()
            ' The readers run one after another on the same connection, and each is closed before
            ' the next ExecuteReader. Only the ID is added to the operator and agent combos.
            Dim StrSql As String = "SELECT ID, Cognome, Nome, Status FROM TabOperatori"
            Dim Cmd As New SqlClient.SqlCommand(StrSql, SqlConn)
            Dim Reader As SqlClient.SqlDataReader = Cmd.ExecuteReader
            While Reader.Read()
                ComboOperatore.Items.Add(CStr(Reader("ID")))
            End While
            Reader.Close()

            ComboAgente.Items.Clear()
            StrSql = "SELECT ID, Cognome, Nome, Status FROM TabAgenti"
            Cmd = New SqlClient.SqlCommand(StrSql, SqlConn)
            Reader = Cmd.ExecuteReader
            While Reader.Read()
                ComboAgente.Items.Add(CStr(Reader("ID")))
            End While
            Reader.Close()

            ComboSpedNaz.Items.Clear()
            ' The leading empty item lets the shipping nation be left blank.
            ComboSpedNaz.Items.Add("")
            StrSql = "SELECT DescInternaz FROM TabNazioni ORDER BY DescInternaz"
            Cmd = New SqlClient.SqlCommand(StrSql, SqlConn)
            Reader = Cmd.ExecuteReader
            While Reader.Read()
                ComboSpedNaz.Items.Add(CStr(Reader("DescInternaz")))
            End While
            Reader.Close()

        Catch Ex As Exception
            MsgBox(Ex.Message)
        Finally
            SqlConn.Close()
        End Try

    End Sub


    Private Sub SetScrollBarEnable(ByVal aControl As System.Windows.Forms.Control)

        ' Only direct children are checked, so scrollbars nested deeper stay as they are.
        For Each aChildControl As System.Windows.Forms.Control In aControl.Controls

            If aChildControl.GetType Is GetType(VScrollBar) Or aChildControl.GetType Is GetType(HScrollBar) Then
                aChildControl.Enabled = True
            End If

        Next

    End Sub

    ''' <summary>
    ''' The Lingua suffix picks the localized columns, e.g. "Deu" gives "DescDeu", "ProdDeu" and
    ''' "GrupDeu".
    ''' </summary>
    Private Sub SetComboDispMember(ByVal Lingua As String)

        Dim Riga As DataRow

        Select Case Lingua
            Case "Ita"
                AllCategorie = " tutte le categorie"
                AllMisure = " tutte le misure"
                AllColori = " tutti i colori"
            Case "Deu"
                AllCategorie = " alle Kategorien"
                AllMisure = " alle Masse"
                AllColori = " alle Ausführungen"
            Case Else
                AllCategorie = " all categories"
                AllMisure = " all sizes"
                AllColori = " all colors"
        End Select

        ComboPagamID.DisplayMember = "Desc" + Lingua
        ComboPorto.DisplayMember = "Desc" + Lingua

        'crea tbl categorie unique
        TblProdCat = New DataTable
        TblProdCat.Columns.Add("Prod", Type.GetType("System.String"))
        ' The primary key on Prod lets Rows.Find spot duplicates, so each category appears once,
        ' along with the added "all" row.
        TblProdCat.PrimaryKey = New DataColumn() {TblProdCat.Columns("Prod")}

        Riga = TblProdCat.NewRow
        Riga("Prod") = AllCategorie
        TblProdCat.Rows.Add(Riga)

        For Each Riga In DsOfferte1.TabArtGruppi.Rows
            If Not TblProdCat.Rows.Find(Riga("Prod" & Lingua)) Is Nothing Then
                'do nothing - prodotto già caricato
            Else
                Dim RigaProd As DataRow = TblProdCat.NewRow
                RigaProd("Prod") = Riga("Prod" & Lingua)
                TblProdCat.Rows.Add(RigaProd)
            End If
        Next

        ' IsLoadingGruppo is True while data sources are bound, because binding raises
        ' selection-change events on the combos.
        IsLoadingGruppo = True

        'carica il combo delle categorie
        TblProdCat.DefaultView.Sort = "Prod"
        ComboProdCat.DisplayMember = "Prod"
        ComboProdCat.ValueMember = "Prod"
        ComboProdCat.DataSource = TblProdCat
        'imposta selectedindex default alla riga all categories
        ComboProdCat.SelectedIndex = ComboProdCat.FindStringExact(AllCategorie)

        'carica il combo dei gruppi

        DataViewGruppi.Sort = "Grup" & Lingua

        ComboGruppo.DisplayMember = "Grup" & Lingua

        ComboGruppo.ValueMember = "ID"
        ComboGruppo.DisplayMember = "Grup" & Lingua
        ComboGruppo.DataSource = DataViewGruppi

        IsLoadingGruppo = False

    End Sub

#End Region

End Class
