' Prints price-list catalogues, shows them in a preview, and exports each price table and product
' photo as JPEG files, all from a chosen layout, price list and price column. Loading reads the
' configuration and fills the lookup tables. The two combo boxes then pick the layout row, whose
' detail rows (one per article group) drive the printing. PrintPriceList_PrintPage runs once per
' page and resumes through shared counters (CurrHeaderPage, CurrListiniDetail, IdxModID, CurrPage)
' that BeginPrint resets: front cover images come first, then for each group a header and one
' price table per model, then the closing images. Each group's prices and photos are loaded once
' into a cached PrintGruppo row and the SelPrezziShop view, which the table builders then filter
' and search, while warnings gather in PrtErr and are shown when printing ends.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports System.Globalization

Public Class StampaListini
    ''' <summary>
    ''' Cap on the warning entries collected in PrtErr during one print run, and the default line
    ''' budget of BuildErrMsg.
    ''' </summary>
    Private Const MAXPRTERRCOUNT As Integer = 40

    ''' <summary>
    ''' Localized error texts, chosen once in the constructor. Each has the form "title|body" with a
    ''' $PicFile placeholder that MsgPicFileNotFound fills in.
    ''' </summary>
    Private BelvevikMsg As BelvevikMessages
    ''' <summary>
    ''' Culture name read from configuration. VarCulture is the suffix that Config derives from it,
    ''' compared with "Deu" and "Ita" and appended to build column names such as "Grup" &amp;
    ''' VarCulture and the placeholder image file name.
    ''' </summary>
    Private LocCulture As String
    Private VarCulture As String
    Private Category As String

    ''' <summary>
    ''' Shared configuration reader; CfgCulture uses a local instance of its own.
    ''' </summary>
    Private Cfg As New Config.Config
    ''' <summary>
    ''' Price calculator, recreated by GetTabReale whenever a known price list is selected;
    ''' LoadGruppoData reuses it for every article row.
    ''' </summary>
    Private GetP As GetPrezzi.GetPrezzi

    ''' <summary>
    ''' These dialogs are held WithEvents so that their TabUpdated events reload the layout data on
    ''' this form.
    ''' </summary>
    Private WithEvents Listino As Listini
    Private WithEvents ListinoDetail As ListiniDetail
    ''' <summary>
    ''' The single print document shared by print, preview and export; its BeginPrint, PrintPage and
    ''' EndPrint handlers do all the rendering.
    ''' </summary>
    Private WithEvents PrintPriceList As New PrintDocument
    ''' <summary>
    ''' Lookup for the photo resolution column. ResID values are "-", "FotoLow", "FotoMid" and
    ''' "FotoHig", with culture-dependent descriptions; "-" in a detail row means the layout's
    ''' setting applies.
    ''' </summary>
    Private TabRisoluzioni As DataTable

    Private DittaKey As String
    Private DittaKeyNbr As String
    Private NoBild As String
    ''' <summary>
    ''' Root folder for picture files. The subfolders MidRes, HigRes and Pricelist, each followed by
    ''' DittaKeyNbr, are built under it.
    ''' </summary>
    Private PicturePath As String

    Private ConnectionStr As String
    Private IsDevMachine As Boolean
    ''' <summary>
    ''' True while rendering for export: tables and photos are then saved as JPEG files under
    ''' DestPicFolder instead of being drawn on the page.
    ''' </summary>
    Private IsExport As Boolean
    Private DestPicFolder As String
    ''' <summary>
    ''' Passed to the price calculator as ChkCompoInAllMisure for every article row.
    ''' </summary>
    Private CompoInAllMisure As Boolean
    ''' <summary>
    ''' Name of the price column to print and to pass to the calculator, set from ComboAnno as
    ''' "PrezzoElab", "Prezzo", "PrezzoA1" or "PrezzoA2".
    ''' </summary>
    Private Anno As String

    ''' <summary>
    ''' Line count that BuildErrMsg uses to cap one group's calculator messages; LoadGruppoData
    ''' resets it for each group.
    ''' </summary>
    Private MsgErrCount As Integer
    ''' <summary>
    ''' Warnings collected during a print run by AddPrtErr and shown in EndPrint.
    ''' </summary>
    Private PrtErr As String
    Private PrtErrCount As Integer

    Private DefMidSize As Integer
    ''' <summary>
    ''' Layout ID remembered when the layout dialog opens, so that ListiniUpdated can reselect it
    ''' after reloading.
    ''' </summary>
    Private SelectedListino As String = ""
    ''' <summary>
    ''' Layout-level defaults for photo colour, resolution and font, read from the selected layout
    ''' row. A detail row overrides them unless it holds "-" (colour, resolution) or null (font).
    ''' </summary>
    Private SelResolution As String
    Private SelFotoColID As String
    Private SelListinoFont As String
    ''' <summary>
    ''' Read from the control settings and passed unchanged to GetP.Prezzi for every article.
    ''' </summary>
    Private ListaPrezziSpec As String
    Private ListaPrezziSpecEccezione As String

    ''' <summary>
    ''' Set in BeginPrint when any grid row is selected. Then only the selected groups print, and
    ''' the cover and closing pages are skipped.
    ''' </summary>
    Private IsSelectedDetail As Boolean
    ''' <summary>
    ''' Page-to-page resume state for PrintPage: the index of the next cover image slot (0 to 3),
    ''' the next detail row, and the running page number shown in the footer.
    ''' </summary>
    Private CurrHeaderPage As Integer
    Private CurrListiniDetail As Integer
    Private CurrRow As Integer
    Private CurrPage As Integer

    ''' <summary>
    ''' Image file-name suffixes, one row per language with the base row first, and one column per
    ''' page role: header, two front covers, two closing pages, back. A file name is the layout ID
    ''' plus a suffix plus ".jpg", and the base row is the fallback when a language file is missing.
    ''' </summary>
    Private FotoLocal(,) As String = { _
     {"HeaderPath", "CopertinaPath", "Copertina1Path", "PaginaPath", "Pagina1Path", "RetroPath"}, _
     {"HeaderPathDeu", "CopertinaPathDeu", "Copertina1PathDeu", "PaginaPathDeu", "Pagina1PathDeu", "RetroPathDeu"}, _
     {"HeaderPathIta", "CopertinaPathIta", "Copertina1PathIta", "PaginaPathIta", "Pagina1PathIta", "RetroPathIta"}, _
     {"HeaderPathEng", "CopertinaPathEng", "Copertina1PathEng", "PaginaPathEng", "Pagina1PathEng", "RetroPathEng"}, _
     {"HeaderPathEsp", "CopertinaPathEsp", "Copertina1PathEsp", "PaginaPathEsp", "Pagina1PathEsp", "RetroPathEsp"}, _
     {"HeaderPathFra", "CopertinaPathFra", "Copertina1PathFra", "PaginaPathFra", "Pagina1PathFra", "RetroPathFra"}}
    ''' <summary>
    ''' Row of FotoLocal used for the language-specific image names.
    ''' </summary>
    Private LinguaIdx As Integer = 0
    ''' <summary>
    ''' Maximum header image height in document units (1/300 inch). Load sets it to 300, which is
    ''' one inch.
    ''' </summary>
    Private LogoMaxH As Single
    ''' <summary>
    ''' Created in ReadConfiguration and shared by all the drawing code; FormatRight right-aligns
    ''' prices and size labels.
    ''' </summary>
    Private FormatCenter As StringFormat
    Private FormatRight As StringFormat
    ''' <summary>
    ''' .NET numeric format for printed prices; GetTabReale may replace it with one derived from the
    ''' selected price list.
    ''' </summary>
    Private FormatPrezzi As String
    ''' <summary>
    ''' Price table that LoadGruppoData actually queries. It differs from the selected list when
    ''' that list is calculated from another one.
    ''' </summary>
    Private TabReale As String
    ''' <summary>
    ''' Distinct model IDs of the current group in view order, and the index of the next one to
    ''' print. IdxModID survives across pages, so a group continues where the previous page stopped.
    ''' </summary>
    Private ArrModID As ArrayList
    Private IdxModID As Integer
    ''' <summary>
    ''' Pens shared across pages: a thick outline around tables and group headers, and thin gray
    ''' grid lines.
    ''' </summary>
    Private PenBox As New Pen(Color.Black, 2)
    Private PenLine As New Pen(Color.Gray, 1)

    ''' <summary>
    ''' The culture must be set before the messages are chosen and before InitializeComponent, so
    ''' that the thread UI culture applies when the designer resources load.
    ''' </summary>
    Public Sub New()
        CfgCulture()
        GetBelvevikMsg()
        InitializeComponent()
    End Sub

    Public Structure BelvevikMessages
        Dim NoHeaderImage As String
        Dim NoHeaderPageImage As String
        Dim NoMyResImage As String
    End Structure

    ''' <summary>
    ''' Picks the German texts for "Deu" and the Italian texts for every other culture.
    ''' </summary>
    Private Sub GetBelvevikMsg()
        Select Case VarCulture
            Case "Deu"
                BelvevikMsg.NoHeaderImage = "Bilddatei einlesen|Seitenkopf Bilddatei '$PicFile' nicht vorhanden:" & vbCrLf & "Eingabe unter Preislistenlayout (Preislisten -> Tabelle Preislistenlayout)"
                BelvevikMsg.NoHeaderPageImage = "Bilddatei einlesen|Seiten Bilddatei '$PicFile' nicht vorhanden:" & vbCrLf & "Eingabe unter Preislistenlayout (Preislisten -> Tabelle Preislistenlayout)" & vbCrLf & vbCrLf & "(eine leere Seite wird gedruckt)"
                BelvevikMsg.NoMyResImage = "Bilddatei einlesen|Artikel oder Gruppenbilddatei '$PicFile' nicht vorhanden:" & vbCrLf & "kontrolliere unter Artikel -> Bilder oder Gruppenbilder unter (Preislisten -> Tabelle Preislistenzusammensetzung)"

            Case Else
                BelvevikMsg.NoHeaderImage = "recupero file immagine|file immagine intestazione '$PicFile' non trovato:" & vbCrLf & "immissione in listini layout (listini -> tabella listini layout)"
                BelvevikMsg.NoHeaderPageImage = "recupero file immagine|file immagine pagina '$PicFile' non trovato:" & vbCrLf & "immissione in listini layout (listini -> tabella listini layout)" & vbCrLf & vbCrLf & "verrà stampata una pagina bianca vuota"
                BelvevikMsg.NoMyResImage = "recupero file immagine|file immagine articolo o gruppoarticoli '$PicFile' non trovato:" & vbCrLf & "controlla in articoli -> immagini oppure in composizione listini (listini -> tabella composizione listini) per le immagini di gruppi"

        End Select
    End Sub

    ''' <summary>
    ''' Sets only the thread's UI culture; number formatting keeps the thread's current culture.
    ''' </summary>
    Private Sub CfgCulture()
        Dim Cfg As New Config.Config
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

    ''' <summary>
    ''' Runs after the layout dialog saves. The detail table is cleared first, then the layouts are
    ''' refilled and the detail rows reloaded for the combo's current value. Reselecting the
    ''' remembered ID can raise ComboListino_SelectedIndexChanged, which reloads them again.
    ''' </summary>
    Private Sub ListiniUpdated() Handles Listino.TabUpdated
        DsPrezzi1.ListiniDetail.Clear()

        DsPrezzi1.Listini.Clear()
        daListini.Fill(DsPrezzi1, "Listini")

        RetriveListiniDetail()
        If SelectedListino <> "" Then
            ComboListino.SelectedIndex = ComboListino.FindString(SelectedListino)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the detail rows of the current layout after the detail dialog saves.
    ''' </summary>
    Private Sub ListiniDetailUpdated() Handles ListinoDetail.TabUpdated
        DsPrezzi1.ListiniDetail.Clear()
        RetriveListiniDetail()
    End Sub

    ''' <summary>
    ''' On the development machine (working folder under the configured dev path and a matching
    ''' machine name), the placeholder image comes from the app-data folder and the debug border
    ''' option is shown and turned on. Elsewhere the placeholder sits in the working folder. The
    ''' file name includes VarCulture, for example No_ImageDeu.jpg.
    ''' </summary>
    Private Sub StampaListini_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
            CheckShowBordi.Visible = True
            CheckShowBordi.Checked = True
            IsDevMachine = True

        Else
            NoBild = System.Environment.CurrentDirectory & "\No_Image" & VarCulture & ".jpg"
            CheckShowBordi.Visible = False
            CheckShowBordi.Checked = False
            IsDevMachine = False

        End If
        ' ReadConfiguration must run before LoadTables, because it sets the connection string that
        ' the data adapters use.
        ReadConfiguration()

        LoadTables()

        ' Group names shown in the grid come from the column for the UI culture, such as GrupDeu.
        GruppoDGVComboBoxColumn.DisplayMember = "Grup" & VarCulture

        FotoResolutionDGVComboBoxColumn.DataSource = TabRisoluzioni
        FotoResolutionDGVComboBoxColumn.DisplayMember = "ResDesc"
        FotoResolutionDGVComboBoxColumn.ValueMember = "ResID"

        RadioMisCm.Checked = True
        ' This runs after ReadConfiguration, so the first language is checked whatever the saved
        ' mask holds.
        CheckedListLingue.SetItemChecked(0, True)
        ' 300 document units, one inch: the height limit for the header image in PrtHeader.
        LogoMaxH = 300
        SetToolTip()

    End Sub

    ''' <summary>
    ''' The texts describe the option syntax that HashOption parses and the zoom percentage that
    ''' GetPrintGruppo reads.
    ''' </summary>
    Private Sub SetToolTip()
        Dim ts As String
        ts = "Mögliche Optionen:" & vbCrLf _
        & "'ColSizeW=nn' ändert Spaltenbreite Masse um nn Punkte:" & vbCrLf _
        & "'ColPriceW=nn' ändert Spaltenbreite Preise um nn Punkte" & vbCrLf _
        & "Mehrere Optionen müssen mit ';' getrennt werden: (Z.B: ColSizeW=+50;ColPriceW=-20)"
        OpzioniDataGridViewTextBoxColumn.ToolTipText = ts

        ts = "Mögliche Zoom-Werte: 1 bis 150 (bei Werte über 120 verringert sich die Bildqualität)"
        FotoZoomDataGridViewTextBoxColumn.ToolTipText = ts

    End Sub

    ''' <summary>
    ''' Reads the connection, picture and company settings, the saved defaults for languages, table
    ''' colours, column widths and cell height, and the special price list strings, then builds the
    ''' shared string formats.
    ''' </summary>
    Private Sub ReadConfiguration()
        ConnectionStr = Cfg.ReadCfg("connection")
        SqlConn.ConnectionString = ConnectionStr

        PicturePath = Cfg.ReadCfg("PicturePath")
        DittaKey = Cfg.ReadCfg("DittaKey")
        DittaKeyNbr = Cfg.GetDittaKeyNbr
        CompoInAllMisure = Cfg.ReadCfg("CompoInAllMisure")
        Category = Cfg.ReadCfg("Category")

        DefMidSize = Cfg.ReadCfg("DefMidSize")

        ' The saved language mask holds "1" or "0" per list item, separated by ";", as written by
        ' butSalvaStandard; each entry is converted to Boolean in order.
        Dim sValues() As String = Cfg.ReadCfg("DefPrtListLingue").Split(";")
        For i As Integer = 0 To sValues.Length - 1
            CheckedListLingue.SetItemChecked(i, sValues(i))
        Next

        ' Colours are stored as ARGB integers, and 0 means "not set" and keeps the designer
        ' colour. Any failure in this block, such as a non-numeric value, shows its message and
        ' skips the rest of the block.
        Try
            Dim xc As Integer
            xc = Cfg.ReadCfg("PLForeColorTPCaption")
            If xc <> 0 Then
                txbColorTPCaption.ForeColor = Color.FromArgb(xc)
            End If
            xc = Cfg.ReadCfg("PLBackColorTPCaption")
            If xc <> 0 Then
                txbColorTPCaption.BackColor = Color.FromArgb(xc)
            End If

            xc = Cfg.ReadCfg("PLForeColorTPColHeader")
            If xc <> 0 Then
                txbColorTPColHeader.ForeColor = Color.FromArgb(xc)
            End If
            xc = Cfg.ReadCfg("PLBackColorTPColHeader")
            If xc <> 0 Then
                txbColorTPColHeader.BackColor = Color.FromArgb(xc)
            End If

            xc = Cfg.ReadCfg("PLForeColorTPRowHeader")
            If xc <> 0 Then
                txbColorTPRowHeader.ForeColor = Color.FromArgb(xc)
            End If
            xc = Cfg.ReadCfg("PLBackColorTPRowHeader")
            If xc <> 0 Then
                txbColorTPRowHeader.BackColor = Color.FromArgb(xc)
            End If

            ' "DefPrtColW" holds the header-width and price-width factors as "a;b". Any other
            ' number of parts leaves the controls unchanged.
            Dim sOption() As String = Cfg.ReadCfg("DefPrtColW").Split(";")
            If sOption.Length = 2 Then
                NumericPrezziHeaderW.Value = CSng(sOption(0))
                NumericPrezziW.Value = CSng(sOption(1))
            End If

            ' Cell height factor; zero or a negative value keeps the control's current value.
            Dim sngH As Single = Cfg.ReadCfg("DefPrtCellH")
            If sngH > 0 Then
                NumericFontH.Value = sngH
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The page number flag and the two special price list strings are read outside the Try
        ' block, so their failures are not caught here.
        CheckNoPageNbr.Checked = Cfg.ReadCfg("LayoutNoPageNbr")
        Dim ClCtl As New Config.Control
        ListaPrezziSpec = ClCtl.CtlRead("StrListaPrezziSpec")
        ListaPrezziSpecEccezione = ClCtl.CtlRead("StrListaPrezziSpecEccezione")

        FormatCenter = New StringFormat
        FormatCenter.Alignment = StringAlignment.Center

        FormatRight = New StringFormat
        FormatRight.Alignment = StringAlignment.Far

        ' Default price format; GetTabReale, called later from LoadTables, may replace it.
        FormatPrezzi = "#,##0.00"

    End Sub

    ''' <summary>
    ''' Fills the group lookup and builds the resolution lookup. It then fills price lists, colours,
    ''' layouts and sizes on one open connection, and finally restores the saved price list, price
    ''' column and layout selections.
    ''' </summary>
    Private Sub LoadTables()
        Dim aName As New ArrayList

        daTabArtGruppi.Fill(DsPrezzi1.TabArtGruppi)

        TabRisoluzioni = New DataTable
        TabRisoluzioni.Columns.Add("ResID", Type.GetType("System.String"))
        TabRisoluzioni.Columns.Add("ResDesc", Type.GetType("System.String"))

        Dim dRow As DataRow
        ' "-" is the neutral entry that GetPrintGruppo treats as "use the layout value". The other
        ' IDs are also the ArtImage column names that LoadGruppoData reads.
        Dim sValues() As String = {"-", "FotoLow", "FotoMid", "FotoHig"}
        Dim sDescs(3) As String
        Select Case VarCulture
            Case "Deu"
                sDescs(0) = "-"
                sDescs(1) = "Tief"
                sDescs(2) = "Mittel"
                sDescs(3) = "Hoch"
            Case "Ita"
                sDescs(0) = "-"
                sDescs(1) = "Bassa"
                sDescs(2) = "Media"
                sDescs(3) = "Alta"
            Case Else
                sDescs(0) = "-"
                sDescs(1) = "Low"
                sDescs(2) = "Middle"
                sDescs(3) = "High"
        End Select
        For i As Integer = 0 To 3
            dRow = TabRisoluzioni.NewRow
            dRow(0) = sValues(i)
            dRow(1) = sDescs(i)
            TabRisoluzioni.Rows.Add(dRow)
        Next

        ' The connection is opened once around the four fills, so the adapters run on an already
        ' open connection.
        SqlConn.Open()
        daTabListePrezzi.Fill(DsPrezzi1.TabListePrezzi)
        daTabColori.Fill(DsPrezzi1.TabColori)
        daListini.Fill(DsPrezzi1, "Listini")
        daTabMisure.Fill(DsPrezzi1.TabMisure)

        SqlConn.Close()

        ' Applies the price list the combo shows right after filling. Applying the saved selection
        ' below calls GetTabReale again through the combo event.
        GetTabReale(ComboListePrezzi.SelectedValue)

        ' Setting the index raises ComboAnno_SelectedIndexChanged, which sets Anno.
        ComboAnno.SelectedIndex = Cfg.ReadCfg("DefPrtSelectedPrezzoIdx")

        Dim sListino As String = Cfg.ReadCfg("DefPrtListino")
        ' FindString matches by display-text prefix; an unknown saved value leaves the current
        ' selection in place.
        If ComboListePrezzi.FindString(sListino) > -1 Then
            ComboListePrezzi.SelectedIndex = ComboListePrezzi.FindString(sListino)
        End If

        ' Loads the detail rows for the layout the combo shows now. A saved layout selected below
        ' reloads them through ComboListino_SelectedIndexChanged.
        RetriveListiniDetail()

        Dim sLayout As String = Cfg.ReadCfg("DefPrtLayout")
        If ComboListino.FindString(sLayout) > -1 Then
            ComboListino.SelectedIndex = ComboListino.FindString(sLayout)
        End If

    End Sub

    ''' <summary>
    ''' Finds the layout row matching the combo value and moves the layouts binding position to it.
    ''' ListiniBindingSource.Current, which the header, footer and cover page code read, is then
    ''' that layout. The print, preview and export buttons are enabled only when the layout has at
    ''' least one detail row.
    ''' </summary>
    Private Sub RetriveListiniDetail()
        Dim bm As BindingManagerBase = Me.BindingContext(DsPrezzi1.Listini)
        Dim FilterDr As DataRow = Nothing

        For i As Integer = 0 To DsPrezzi1.Listini.DefaultView.Count - 1
            If DsPrezzi1.Listini.Rows(i)("ID") = ComboListino.SelectedValue Then
                FilterDr = DsPrezzi1.Listini.Rows(i)
                bm.Position = i
                Exit For
            End If
        Next

        butPrtPriceList.Enabled = False
        butPreviewPriceList.Enabled = False
        butExport.Enabled = False

        If FilterDr IsNot Nothing Then
            DsPrezzi1.ListiniDetail.Clear()
            ' The detail query's only parameter is the layout ID.
            SqlSelectCommand4.Parameters(0).Value = FilterDr("ID")
            daListiniDetail.Fill(DsPrezzi1.ListiniDetail)
            If DsPrezzi1.ListiniDetail.Rows.Count > 0 Then
                SelFotoColID = FilterDr("FotoColID").ToString
                SelResolution = FilterDr("FotoResolution").ToString
                SelListinoFont = FilterDr("Font").ToString

                ' Default margins used when the layout has none; the Config helper converts the
                ' string to printer margins.
                Dim sMargini As String = "6;6;6;6"
                If FilterDr("Margini") IsNot DBNull.Value AndAlso CStr(FilterDr("Margini")) <> "" Then
                    sMargini = FilterDr("Margini")
                End If
                PrintPriceList.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(sMargini)

                butPrtPriceList.Enabled = True
                butPreviewPriceList.Enabled = True
                butExport.Enabled = True
            End If
        End If

        ' Clears any leftover grid selection, because BeginPrint treats any selected row as "print
        ' only the selected groups".
        For i As Integer = 0 To ListiniDetailBindingSource.Count - 1
            If DataGridVListiniDetail.Rows(i).Selected Then
                DataGridVListiniDetail.Rows(i).Selected = False
            End If
        Next

    End Sub

    Private Sub ComboListino_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboListino.SelectedIndexChanged
        RetriveListiniDetail()
    End Sub

    ''' <summary>
    ''' SelectedValue is Nothing while the combo has no items, and GetTabReale is then skipped.
    ''' </summary>
    Private Sub ComboListePrezzi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboListePrezzi.SelectedIndexChanged
        If ComboListePrezzi.SelectedValue IsNot Nothing Then
            GetTabReale(ComboListePrezzi.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Sets TabReale, the table whose rows LoadGruppoData fetches, and renews GetP with the chosen
    ''' list's price format. A list flagged RealeCalcolo is used itself. Otherwise its ParamCalc
    ''' string is split on "|" and the first part names the table, so "BASE|1.1" gives "BASE". An ID
    ''' not found in TabListePrezzi gives an empty TabReale and leaves GetP as it was.
    ''' </summary>
    Private Sub GetTabReale(ByVal TabID As String)
        TabReale = TabID

        Dim dRow As DataRow = DsPrezzi1.TabListePrezzi.FindByID(TabID)

        If dRow IsNot Nothing Then
            GetP = New GetPrezzi.GetPrezzi
            GetP.ConnStr = SqlConn.ConnectionString
            GetP.PrezziKeys.TabID = TabID

            Dim sF As String = GetP.FormatPrezzi
            If sF IsNot Nothing Then
                ' The price format is cut at the first space, so "0.00 EUR" yields "#,##0.00". If
                ' sF has no space, the whole format is used.
                FormatPrezzi = "#,##" & sF
                If FormatPrezzi.IndexOf(" ") > -1 Then FormatPrezzi = FormatPrezzi.Substring(0, FormatPrezzi.IndexOf(" "))
            End If

            Dim bReale As Boolean = dRow("RealeCalcolo")
            If Not bReale Then
                Dim sParam() As String = Split(dRow("ParamCalc").ToString, "|")
                If sParam Is Nothing Then
                    MsgBox("Assertion failed(GetTabReale): " & TabID & " ParamCalc  not found!")
                    Exit Sub
                End If
                TabReale = sParam(0)
            End If
        Else
            TabReale = ""
        End If

    End Sub


    ''' <summary>
    ''' Opens the layout editor on the current layout. SelectedListino is kept so that
    ''' ListiniUpdated can reselect that layout after the editor saves.
    ''' </summary>
    Private Sub butListini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butListini.Click
        Listino = New Listini
        If ComboListino.SelectedValue IsNot Nothing Then
            SelectedListino = ComboListino.SelectedValue.ToString
            Listino.SelectedListino = SelectedListino
        End If
        Listino.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the detail editor for the current layout; without a selected layout nothing happens.
    ''' </summary>
    Private Sub butListiniDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butListiniDetail.Click
        If ComboListino.SelectedValue IsNot Nothing Then
            ListinoDetail = New ListiniDetail
            ListinoDetail.SelectedListino = ComboListino.SelectedValue.ToString
            ListinoDetail.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The index order must match the combo's items; an index outside 0 to 3 leaves Anno unchanged.
    ''' </summary>
    Private Sub ComboAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboAnno.SelectedIndexChanged
        Select Case ComboAnno.SelectedIndex
            Case 0
                Anno = "PrezzoElab"
            Case 1
                Anno = "Prezzo"
            Case 2
                Anno = "PrezzoA1"
            Case 3
                Anno = "PrezzoA2"
        End Select
    End Sub

    ''' <summary>
    ''' Shows grid data errors in a plain message box.
    ''' </summary>
    Private Sub DataGridVListiniDetail_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridVListiniDetail.DataError
        MsgBox(e.Exception.Message)
    End Sub

    ''' <summary>
    ''' Font cells store a font as text through Config.Printing. A left click on a font cell opens
    ''' the font dialog preset with the stored font. A right click offers to clear it, and a cleared
    ''' (null) font makes GetPrintGruppo fall back to the layout font. Clicks outside cells are
    ''' ignored.
    ''' </summary>
    Private Sub DataGridVListiniDetail_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridVListiniDetail.MouseUp
        Dim hti As DataGridView.HitTestInfo
        hti = DataGridVListiniDetail.HitTest(e.X, e.Y)

        If hti.Type = DataGridViewHitTestType.Cell Then
            Dim c As DataGridViewCell
            c = DataGridVListiniDetail.CurrentCell
            If CType(e, MouseEventArgs).Button = Windows.Forms.MouseButtons.Left Then
                If c.ColumnIndex = DataGridVListiniDetail.Columns("FontDGVTextBoxColumn").Index Then
                    If c.Value IsNot DBNull.Value Then
                        Dim fo As Font
                        fo = New Config.Printing().GetFontFromText(c.Value.ToString)
                        If fo IsNot Nothing Then
                            FontDialog1.Font = fo
                        End If
                    End If
                    If FontDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        c.Value = New Config.Printing().SetFontInText(FontDialog1.Font)
                    End If
                End If
            End If

            If CType(e, MouseEventArgs).Button = Windows.Forms.MouseButtons.Right Then
                If c.ColumnIndex = DataGridVListiniDetail.Columns("FontDGVTextBoxColumn").Index AndAlso c.Value IsNot DBNull.Value Then
                    If MessageBox.Show("Font löschen?" & vbCrLf & "wenn hier kein Font angegeben wird, so gilt die Fonteinstellung im Preislistenlayout", "Einstellung löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        c.Value = DBNull.Value
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the print-wide cap as the line budget.
    ''' </summary>
    Private Sub BuildErrMsg(ByVal NewErr As String, ByRef ErrMsg As String)
        BuildErrMsg(NewErr, ErrMsg, MAXPRTERRCOUNT)
    End Sub

    ''' <summary>
    ''' Appends NewErr to ErrMsg on a new line, unless ErrMsg already ends with one. The budget
    ''' counts carriage returns, not messages: a one-line message adds 0. With a budget of 3, two
    ''' messages of two lines each raise the count from 0 to 1 to 2. Once the count equals the
    ''' budget exactly, the next message gets " .... und mehr!" appended.
    ''' </summary>
    Private Sub BuildErrMsg(ByVal NewErr As String, ByRef ErrMsg As String, ByVal ErrMsgMaxCount As Integer)
        Dim NewErrArr() As String = NewErr.Split(vbCr)
        If MsgErrCount + (NewErrArr.Length - 1) < ErrMsgMaxCount Then
            If NewErr.EndsWith(vbCrLf) Then
                ErrMsg &= NewErr
            Else
                ErrMsg &= vbCrLf & NewErr
            End If
        Else
            If MsgErrCount = ErrMsgMaxCount Then
                ErrMsg &= NewErr & " .... und mehr!"
            End If
        End If
        MsgErrCount += (NewErrArr.Length - 1)
    End Sub

    ''' <summary>
    ''' Adds one entry per call, separated by line breaks, up to MAXPRTERRCOUNT entries. After that,
    ''' calls append the "... und mehr!" marker instead of their message.
    ''' </summary>
    Private Sub AddPrtErr(ByVal ErrMsg As String)
        If PrtErrCount < MAXPRTERRCOUNT Then
            If PrtErr <> "" Then PrtErr &= vbCrLf
            PrtErr &= ErrMsg
            PrtErrCount += 1
        Else
            If PrtErrCount = MAXPRTERRCOUNT Then
                PrtErr &= vbCrLf & "... und mehr!"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs once per print or preview run, before the first page. It resets the page resume
    ''' counters and warnings, commits pending grid edits so the printed fonts and options are
    ''' current, and clears the PrintGruppo cache so every group's data loads afresh.
    ''' </summary>
    Private Sub PrintPriceList_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintPriceList.BeginPrint
        CurrListiniDetail = 0
        CurrHeaderPage = 0
        CurrPage = 0

        PrtErr = ""
        PrtErrCount = 0

        ListiniDetailBindingSource.EndEdit()
        DsPrezzi1.PrintGruppo.Clear()

        IsSelectedDetail = False
        ' Any selected row switches the run to printing only the selected groups.
        For i As Integer = 0 To ListiniDetailBindingSource.Count - 1
            If DataGridVListiniDetail.Rows(i).Selected Then
                IsSelectedDetail = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows all collected warnings in one box after the last page.
    ''' </summary>
    Private Sub PrintPriceList_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintPriceList.EndPrint
        If PrtErr <> "" Then
            MessageBox.Show(PrtErr, "Warnungen und Fehler in der Druckausgabe", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Renders one page and records progress in the shared counters so the next call continues from
    ''' there. Drawing uses document units (1/300 inch), while MarginBounds and PageBounds are in
    ''' hundredths of an inch, hence ScaleFactor 3. A left margin of 100 becomes PrtLMg 300, and a
    ''' printable height of 1000 becomes PrtHeight 3000.
    ''' </summary>
    Private Sub PrintPriceList_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintPriceList.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Document

        Const ScaleFactor As Integer = 3
        Dim PrtLMg As Single = e.MarginBounds.Left * ScaleFactor 'devono essere divisi di scaleFactor
        Dim PrtTMg As Single = e.MarginBounds.Top * ScaleFactor 'devono essere divisi di scaleFactor
        Dim PrtWidth As Integer = e.MarginBounds.Width * ScaleFactor 'devono essere divisi di scaleFactor
        Dim PrtHeight As Integer = e.MarginBounds.Height * ScaleFactor

        Dim PrtNoMargin As New Printing.Margins(0, 0, 0, 0)
        ' Full-page rectangle for the cover images. With zero margins it is PageBounds times 3, so
        ' 827 x 1169 becomes 2481 x 3507.
        Dim PrtRectFullPage As New RectangleF(0, 0, (e.PageBounds.Width - PrtNoMargin.Right) * ScaleFactor, (e.PageBounds.Height - PrtNoMargin.Bottom) * ScaleFactor)

        Dim PosX As Single
        Dim PosY As Single
        Dim SizeOnly As Boolean
        Dim IsCopertinaTesta As Boolean = True
        PosX = PrtLMg
        PosY = PrtTMg

        ' Front covers print first, one image per page. Once both cover slots have passed,
        ' PrintHeaderPages returns without requesting a page, and the content starts on this same
        ' page.
        If Not IsSelectedDetail AndAlso (CurrListiniDetail < ListiniDetailBindingSource.Count) Then
            PrintHeaderPages(e, PrtRectFullPage, IsCopertinaTesta)
            If e.HasMorePages Then Exit Sub
        End If

        Dim HHeader As Single
        Dim IsPageUsed As Boolean = False
        ' The page header is drawn here, but the footer is only measured so its height can be
        ' reserved; the footer is drawn after the group's tables.
        If CurrListiniDetail < ListiniDetailBindingSource.Count Then
            IsPageUsed = True
            SizeOnly = False
            HHeader = PrtHeader(e, New RectangleF(PrtLMg, PrtTMg, PrtWidth, PrtHeight), SizeOnly)

            PosY += HHeader
            SizeOnly = True


            Dim HFooter As Single
            HFooter = PrtFooter(e, New RectangleF(PrtLMg, PrtTMg, PrtWidth, PrtHeight), SizeOnly)

            Dim drLD As DataRow
            Dim drPG As DataRow
            Dim PrtRect As RectangleF
            Dim HDetail As Single
            Dim HGruppoHeader As Single
            ' This is the height left under the page header, the group header and the empty line
            ' above a table, and above the footer. A table taller than that could never fit on any
            ' page and is rejected in BuildTablePrezzi.
            Dim MaxTabH As Integer


            ' CurrListiniDetail indexes the binding source, the grid rows and the table rows
            ' alike, so all three must stay in the same order.
            Do While CurrListiniDetail < ListiniDetailBindingSource.Count
                'Print Detail Row
                If (Not IsSelectedDetail) Or (IsSelectedDetail And DataGridVListiniDetail.Rows(CurrListiniDetail).Selected) Then

                    drLD = DsPrezzi1.ListiniDetail.Rows(CurrListiniDetail)
                    ' The PrintGruppo row is cached, so a group spanning several pages keeps its
                    ' ArrModID and IdxModID instead of reloading them. Nothing means the group has
                    ' no visible prices.
                    drPG = GetPrintGruppo(e, drLD)
                    If drPG IsNot Nothing Then

                        HGruppoHeader = PrtGruppoHeader(e, New RectangleF(PosX, PosY, PrtWidth, PrtHeight), drLD, False)
                        PosY += HGruppoHeader
                        Dim HEmptyLine As Single = New Config.Printing().GetFontFromText(drPG("Font")).GetHeight(e.Graphics)
                        ' Example: PrtHeight 3000, HFooter 150, PosY 600 after the headers and
                        ' HEmptyLine 50 give MaxTabH 2200 units.
                        MaxTabH = CInt(Math.Floor(PrtHeight - HFooter - PosY - HEmptyLine))

                        ' Each model table is first measured, then drawn only if it fits above the
                        ' footer. Otherwise the page ends and the same IdxModID is retried on the
                        ' next page. A rejected table measures 0, so it is skipped and the index
                        ' moves on.
                        Do While IdxModID < ArrModID.Count
                            PosY += HEmptyLine
                            PrtRect = New RectangleF(PosX, PosY, PrtWidth, PrtHeight - HFooter - PosY)
                            HDetail = BuildTablePrezzi(e, PrtRect, drPG, True, MaxTabH)

                            If PosY + HDetail + HFooter > PrtHeight Then
                                e.HasMorePages = True
                                Exit Do
                            Else
                                HDetail = BuildTablePrezzi(e, PrtRect, drPG, False, MaxTabH)
                                PosY += HDetail
                                IdxModID += 1
                            End If

                        Loop
                        ' A finished group also ends the page, so each group starts on a new page;
                        ' HasMorePages is requested only while groups remain.
                        If e.HasMorePages = False Then
                            CurrListiniDetail += 1
                            If CurrListiniDetail < ListiniDetailBindingSource.Count Then e.HasMorePages = True
                        End If

                        ' Drawn once per content page; drawing also advances CurrPage.
                        PrtFooter(e, New RectangleF(PrtLMg, PrtTMg, PrtWidth, PrtHeight), False)

                        If e.HasMorePages Then Exit Do
                    Else
                        ' A group with no visible prices is reported in a message box at once,
                        ' then skipped without using the page.
                        Dim sErr As String = "Die Gruppe enthält keine Preise:" & vbCrLf _
                        & "Entfernen Sie GruppeID ""{0}"" aus der Preislistenzusammensetzung!|Gruppe ohne Preise"
                        sErr = String.Format(sErr, drLD("Gruppo"))
                        Dim mb() As String = sErr.Split("|")
                        System.Windows.Forms.MessageBox.Show(mb(0), mb(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        CurrListiniDetail += 1
                    End If
                Else
                    ' In selection mode, unselected rows are skipped.
                    CurrListiniDetail += 1
                End If

            Loop
        End If

        ' Closing pages follow only a full print. If this page held content and closing images
        ' exist, a fresh page is requested. On that next call no content remains and IsPageUsed
        ' stays False, so PrintHeaderPages prints the closing images.
        If Not IsSelectedDetail AndAlso CurrListiniDetail = ListiniDetailBindingSource.Count Then
            If IsPageUsed AndAlso HasClosingPages() Then
                e.HasMorePages = True
                Exit Sub
            End If
            IsCopertinaTesta = False
            PrintHeaderPages(e, PrtRectFullPage, IsCopertinaTesta)
        End If
    End Sub

    ''' <summary>
    ''' Builds and caches the group's print settings from the detail row, falling back to the layout
    ''' values for colour and resolution ("-") and for the font (null). FotoZoom is a percentage:
    ''' 150 becomes 1.5, and a null or non-positive value gives 1. A new row is loaded through
    ''' LoadGruppoData, and a group that yields 0 price rows returns Nothing.
    ''' </summary>
    Private Function GetPrintGruppo(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal drLD As DataRow) As DataRow
        Dim dr As DataRow = DsPrezzi1.PrintGruppo.FindByListinoIDOrdine(drLD("ListinoID"), drLD("Ordine"))

        If dr Is Nothing Then
            dr = DsPrezzi1.PrintGruppo.NewRow
            With dr
                .Item("ListinoID") = CStr(drLD("ListinoID"))
                .Item("Ordine") = CInt(drLD("Ordine"))
                .Item("Gruppo") = drLD("Gruppo")

                .Item("FotoColID") = SelFotoColID
                If drLD("FotoColID").ToString <> "-" Then
                    .Item("FotoColID") = drLD("FotoColID")
                End If

                .Item("FotoResolution") = SelResolution
                If drLD("FotoResolution").ToString <> "-" Then
                    .Item("FotoResolution") = drLD("FotoResolution")
                End If

                .Item("FotoZoom") = 1
                If drLD("FotoZoom") IsNot DBNull.Value AndAlso CInt(drLD("FotoZoom")) > 0 Then
                    .Item("FotoZoom") = CSng(CInt(drLD("FotoZoom")) / 100)
                End If

                .Item("Font") = SelListinoFont
                If drLD("Font") IsNot DBNull.Value Then
                    .Item("Font") = drLD("Font")
                End If

                .Item("Opzioni") = drLD("Opzioni")

                ' LoadGruppoData sets this to the width of the widest side photo.
                .Item("FotoMaxWidth") = 0

            End With

            DsPrezzi1.PrintGruppo.Rows.Add(dr)
            If LoadGruppoData(e, dr) = 0 Then Return Nothing
        End If
        Return dr
    End Function

    ''' <summary>
    ''' Fetches the group's article rows from TabReale and drops rows whose code marks them as
    ''' hidden from price lists. It computes each remaining row's prices against the selected list,
    ''' then loads one photo per model/colour key and stores it in the row as JPEG bytes. It fills
    ''' ArrModID and resets IdxModID for BuildTablePrezzi, and returns the number of rows kept.
    ''' </summary>
    Private Function LoadGruppoData(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal drPG As DataRow) As Integer
        DsPrezzi1.SelPrezziShop.Clear()
        Dim sListino As String = ComboListePrezzi.SelectedValue
        Dim ElabErr As String = ""
        MsgErrCount = 0

        SqlSelectCommand8.Parameters("@TabID").Value = TabReale
        SqlSelectCommand8.Parameters("@Gruppo").Value = drPG("Gruppo")
        daSelPrezziShop.Fill(DsPrezzi1.SelPrezziShop)

        For Each dr As DataRow In DsPrezzi1.SelPrezziShop.Rows
            ' Delete only marks the filled rows, so the enumeration can continue. AcceptChanges
            ' below removes them and commits the prices written in this loop.
            If Not (New Config.CodControl(dr("CodControl")).VisibileListino) Then
                dr.Delete()
                Continue For
            End If

            ' MisRank makes sizes sort numerically as text: MisID 90 becomes "0090.00" and 120
            ' becomes "0120.00", so 90 sorts first. Non-numeric sizes keep their text. MisRank is
            ' also the second key of the Find in SubBuildTablePrezzi.
            If IsNumeric(dr.Item("MisID")) Then
                Dim sngMis As Single = dr.Item("MisID")
                dr.Item("MisRank") = sngMis.ToString("0.00").PadLeft(7, "0"c)
            Else
                dr.Item("MisRank") = dr.Item("MisID")
            End If

            ' Prices are computed against the selected price list, while the rows come from
            ' TabReale. The calculator's messages go through BuildErrMsg with a budget of 3.
            With GetP
                .PrezziKeys.CodControl = dr.Item("CodControl").ToString
                .PrezziKeys.TabID = sListino
                .PrezziKeys.ModID = dr.Item("ModID").ToString
                .PrezziKeys.MisID = dr.Item("MisID").ToString
                .PrezziKeys.ColID = dr.Item("ColID").ToString
                .ChkZeroInSammel = True
                .ChkCompoInAllMisure = CompoInAllMisure
                .ChkPrezzoAnno = Me.Anno

                .Prezzi(ListaPrezziSpec, ListaPrezziSpecEccezione)
                If .GPMessage <> "" Then
                    BuildErrMsg(.GPMessage, ElabErr, 3)
                End If

                dr.Item("Prezzo") = .PrezziImporti.Prezzo
                dr.Item("PrezzoA1") = .PrezziImporti.PrezzoA1
                dr.Item("PrezzoA2") = .PrezziImporti.PrezzoA2
                dr.Item("PrezzoElab") = .PrezziImporti.PrezzoElab

            End With
        Next
        DsPrezzi1.SelPrezziShop.AcceptChanges()

        ' One group's messages become a single PrtErr entry.
        If ElabErr <> "" Then
            AddPrtErr(ElabErr)
            ElabErr = ""
            MsgErrCount = 0
        End If


        DataViewSelPrezziShop.RowFilter = ""
        ' Sorting by model and colour places rows of one key next to each other, so the key check
        ' below sees each run once.
        DataViewSelPrezziShop.Sort = "ModID, ColID"

        e.Graphics.PageUnit = GraphicsUnit.Document

        Const ScaleFactor As Integer = 3

        Dim PrtWidth As Integer = e.MarginBounds.Width * ScaleFactor 'devono essere divisi di scaleFactor
        ' ArrModID lists the models in this sort order, which is the order in which their tables
        ' print.
        ArrModID = New ArrayList
        IdxModID = 0

        Dim ColID As String
        Dim WidthMax As Integer
        Dim MaxWt As Integer
        Dim imgMax As Bitmap = Nothing
        Dim sFoto As String = ""
        Dim sCod As String = ""

        For Each drv As DataRowView In DataViewSelPrezziShop
            If Not ArrModID.Contains(drv("ModID")) Then
                ArrModID.Add(drv("ModID")) 'usato in BuildTablePrezzi
            End If

            ' Coloured articles use the group's photo colour; the others use the neutral "-"
            ' colour in the image lookup.
            If New Config.CodControl(drv("CodControl")).ArtColore Then
                ColID = drPG("FotoColID")
            Else
                ColID = "-"
            End If

            sCod = drv("ModID") & "|" & ColID
            ' Only the first row of each model/colour run receives the photo, and BuildTablePrezzi
            ' later looks for the row that holds it.
            If sFoto <> sCod Then
                sFoto = sCod
                ' Photos above the table (CodRaggrPrezzi) may use 95% of the width, side photos
                ' 75%; with PrtWidth 2100 that is 1995 or 1575 units.
                If New Config.CodControl(drv("CodControl")).CodRaggrPrezzi Then
                    WidthMax = CInt(PrtWidth * 0.95)
                Else
                    WidthMax = CInt(PrtWidth * 0.75)
                End If
                ' The placeholder image is the starting value and stays when no photo is found;
                ' SwapImage disposes the previous bitmap.
                SwapImage(imgMax, Image.FromFile(NoBild))
                Dim zoom As Single = drPG("FotoZoom")
                Dim sRes As String = drPG("FotoResolution")
                Dim fFoto As Boolean = False
                Dim sFile As String

                Dim sSel As String = "SELECT FotoLow, FotoMid, FotoHig " _
                            & " FROM ArtImage WHERE (ModID=@ModID AND ColID=@ColID)"
                Dim cmdSel As New SqlClient.SqlCommand(sSel, SqlConn)
                cmdSel.Parameters.AddWithValue("@ModID", drv.Item("ModID"))
                cmdSel.Parameters.AddWithValue("@ColID", ColID)
                SqlConn.Open()
                Dim dr As SqlClient.SqlDataReader = cmdSel.ExecuteReader(CommandBehavior.SingleRow)
                dr.Read()
                If dr.HasRows Then
                    ' FotoLow uses the mid-resolution file for photos above the table, and the
                    ' embedded low-resolution bytes otherwise. FotoMid uses the high-resolution
                    ' file or the mid file. FotoHig always uses the high file. High-resolution
                    ' images wider or taller than WidthMax after zoom are resized. A missing file
                    ' logs a warning and keeps the placeholder.
                    Select Case sRes
                        Case "FotoLow" 'bassa risoluzione, FotoMid è già ridimensionata
                            If fFoto = False Then

                                If New Config.CodControl(drv("CodControl")).CodRaggrPrezzi Then
                                    If dr.Item("FotoMid") IsNot DBNull.Value Then
                                        sFile = PicturePath & "\" & "MidRes" & DittaKeyNbr & "\" & dr.Item("FotoMid")
                                        Try
                                            SwapImage(imgMax, Image.FromFile(sFile))
                                            fFoto = True
                                        Catch ex As Exception
                                            AddPrtErr(MsgPicFileNotFound(BelvevikMsg.NoMyResImage, sFile))
                                        End Try
                                    End If
                                Else
                                    If dr.Item("FotoLow") IsNot DBNull.Value Then
                                        Dim bArr As Byte() = dr.Item("FotoLow")
                                        Dim ms As New MemoryStream(bArr.Length)
                                        ms.Write(bArr, 0, bArr.Length)
                                        Dim bm As New Bitmap(ms)
                                        SwapImage(imgMax, New Config.Printing().ZoomPicture(bm, 1))
                                        ms.Close()
                                        bm.Dispose()
                                        fFoto = True
                                    End If
                                End If
                            End If
                        Case "FotoMid"
                            If fFoto = False Then
                                If New Config.CodControl(drv("CodControl")).CodRaggrPrezzi Then
                                    If dr.Item("FotoHig") IsNot DBNull.Value Then
                                        sFile = PicturePath & "\" & "HigRes" & DittaKeyNbr & "\" & dr.Item("FotoHig")
                                        Try
                                            SwapImage(imgMax, Image.FromFile(sFile))
                                            If imgMax.Width * zoom > WidthMax Or imgMax.Height * zoom > WidthMax Then
                                                SwapImage(imgMax, New Config.Printing().ResizePicture(imgMax, WidthMax, False, False))

                                            End If
                                            fFoto = True
                                        Catch ex As Exception
                                            AddPrtErr(MsgPicFileNotFound(BelvevikMsg.NoMyResImage, sFile))
                                        End Try
                                    End If
                                Else
                                    If dr.Item("FotoMid") IsNot DBNull.Value Then
                                        sFile = PicturePath & "\" & "MidRes" & DittaKeyNbr & "\" & dr.Item("FotoMid")
                                        Try
                                            SwapImage(imgMax, Image.FromFile(sFile))
                                            fFoto = True
                                        Catch ex As Exception
                                            AddPrtErr(MsgPicFileNotFound(BelvevikMsg.NoMyResImage, sFile))
                                        End Try
                                    End If
                                End If

                            End If
                        Case "FotoHig"
                            If fFoto = False Then
                                If dr.Item("FotoHig") IsNot DBNull.Value Then
                                    sFile = PicturePath & "\" & "HigRes" & DittaKeyNbr & "\" & dr.Item("FotoHig")
                                    Try
                                        SwapImage(imgMax, Image.FromFile(sFile))
                                        If imgMax.Width * zoom > WidthMax Or imgMax.Height * zoom > WidthMax Then
                                            SwapImage(imgMax, New Config.Printing().ResizePicture(imgMax, WidthMax, False, False))

                                        End If
                                        fFoto = True
                                    Catch ex As Exception
                                        AddPrtErr(MsgPicFileNotFound(BelvevikMsg.NoMyResImage, sFile))
                                    End Try
                                End If
                            End If
                    End Select
                End If

                dr.Close()
                SqlConn.Close()

                ' Zoom applies only to a real photo, never to the placeholder.
                If zoom <> 1 And fFoto Then
                    SwapImage(imgMax, New Config.Printing().ZoomPicture(imgMax, zoom))
                End If

                If imgMax IsNot Nothing Then
                    Try
                        Dim ms1 As New MemoryStream
                        ' The final image travels in the row as JPEG bytes and is decoded again
                        ' when drawn; FotoHight holds its height for the table layout.
                        imgMax.Save(ms1, ImageFormat.Jpeg)
                        Dim bArr As Byte() = ms1.ToArray
                        ms1.Close()
                        drv.Row.Item("Foto") = bArr
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    drv.Row.Item("FotoHight") = imgMax.Height
                End If

                ' Only side photos count toward MaxWt, the width reserved to the left of the
                ' tables.
                If New Config.CodControl(drv("CodControl")).CodRaggrPrezzi = False Then
                    If imgMax.Width > MaxWt Then MaxWt = imgMax.Width
                End If
            End If

        Next

        ' With no rows the loop never ran, and imgMax is still Nothing.
        If DataViewSelPrezziShop.Count > 0 Then
            drPG.Item("FotoMaxWidth") = MaxWt
            imgMax.Dispose()
        End If

        Return DataViewSelPrezziShop.Count


    End Function

    ''' <summary>
    ''' Lays out the price table for model ArrModID(IdxModID), draws it unless SizeOnly, and returns
    ''' its height. Colours become columns and sizes become rows. When the colours do not all fit
    ''' across, they are split into stacked blocks drawn by SubBuildTablePrezzi. A table that cannot
    ''' fit is logged and returns 0.
    ''' </summary>
    Private Function BuildTablePrezzi(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrtRect As RectangleF, _
    ByVal drPG As DataRow, ByVal SizeOnly As Boolean, ByVal MaxItemH As Integer) As Single
        Dim sOpzioni As String = ""
        If drPG("Opzioni") IsNot DBNull.Value Then
            sOpzioni = drPG("Opzioni")
        End If

        'ColSizeW=xx:Cambia larghezza colonna altezza con segno: positivo incrementa, negativo riduce
        'ColPriceW=xx:Cambia larghezza colonna altezza con segno: positivo incrementa, negativo riduce
        Dim ColSizeW As Integer
        Dim ColPriceW As Integer
        Dim hOption As Hashtable = HashOption(sOpzioni)

        Dim ItemH As Single

        Dim LblFont As Font = New Config.Printing().GetFontFromText(drPG("Font"))
        ' All sizes scale with the group font's height. Height 50 with factors 1.5, 4 and 3 gives
        ' ItemH 75, ColSizeW 200 and ColPriceW 150; an option ColSizeW=+50 then makes ColSizeW
        ' 250.
        ItemH = LblFont.GetHeight(e.Graphics) * Convert.ToSingle(NumericFontH.Value)
        ColSizeW = LblFont.GetHeight(e.Graphics) * Convert.ToSingle(NumericPrezziHeaderW.Value)
        ColPriceW = LblFont.GetHeight(e.Graphics) * Convert.ToSingle(NumericPrezziW.Value)

        Dim ColCount As Integer = CheckedListLingue.CheckedItems.Count
        If hOption IsNot Nothing Then
            If hOption("ColSizeW") IsNot Nothing AndAlso hOption("ColSizeW") <> 0 Then
                ColSizeW += hOption("ColSizeW")
            End If
            If hOption("ColPriceW") IsNot Nothing AndAlso hOption("ColPriceW") <> 0 Then
                ColPriceW += hOption("ColPriceW")
            End If
        End If

        Dim TabH As Single
        TabH = 0

        Dim MaxRowH As Integer
        Dim MaxMinPrezziW As Integer = drPG("FotoMaxWidth")

        Dim StartH As Single = ItemH
        Dim StartW As Integer = ColSizeW
        Dim MaxWidth As Integer
        Dim MisID As String = "MisCm"
        Dim FotoIdx As Integer = -1

        Dim fCodRaggrPrezzi As Boolean = False

        'clumsoli ma funziona
        DataViewSelPrezziShop.RowFilter = "ModID = '" & CStr(ArrModID(IdxModID)).Replace("'", "''") & "'"
        DataViewSelPrezziShop.Sort = "ModID, MisRank, ColID"
        Dim arColIDCount As New ArrayList
        Dim arMisID As New ArrayList
        Dim arColID As New ArrayList
        Dim subTabW As Single
        Dim arSubTabW As ArrayList
        Dim arMaxWidth As ArrayList

        For i As Integer = 0 To DataViewSelPrezziShop.Count - 1
            With DataViewSelPrezziShop(i)
                If i = 0 Then
                    fCodRaggrPrezzi = New Config.CodControl(.Item("CodControl")).CodRaggrPrezzi
                End If

                ' The photo row sets MaxRowH and FotoIdx. Each new size adds one row height to
                ' StartH, which starts with one row for the colour header.
                If .Row.Item("FotoHight") IsNot DBNull.Value Then
                    MaxRowH = .Row.Item("FotoHight")
                    If .Item("Foto") IsNot DBNull.Value Then
                        FotoIdx = i
                    End If
                End If
                If Not arMisID.Contains(.Row.Item("MisRank")) Then
                    arMisID.Add(.Row.Item("MisRank"))
                    ' The size label printed in each row comes from the MisCm column of the first
                    ' row of that size.
                    arColIDCount.Add(.Row.Item(MisID))
                    StartH += ItemH
                End If
                If Not arColID.Contains(.Row.Item("ColID")) Then
                    arColID.Add(.Row.Item("ColID"))
                End If

            End With
        Next
        arColID.Sort()

        ' Side-photo tables leave FotoMaxWidth free on the left.
        If fCodRaggrPrezzi Then
            MaxWidth = PrtRect.Width
        Else
            MaxWidth = CInt(PrtRect.Width) - MaxMinPrezziW
        End If


        ' The table is rejected when even the size column plus one price column is too wide.
        If StartW + ColPriceW > MaxWidth Then
            AddPrtErr(String.Format("Artikel {0}: Bild zu groß: ausgelassen!", ArrModID(IdxModID)))
            Return 0
        End If

        ' Height of the first block: one caption row per language, plus the header row and the
        ' size rows.
        subTabW = (ItemH * CheckedListLingue.CheckedItems.Count) + StartH

        arSubTabW = New ArrayList
        arMaxWidth = New ArrayList
        Dim YY As Integer
        ' Example: MaxWidth 1000, ColSizeW 200, ColPriceW 150 and seven colours. The width grows
        ' to 950 after colour 4, and colour 5 would reach 1100. So the first block ends at index 4
        ' with width 950, and colours 5 and 6 form a second block 500 wide. arSubTabW holds each
        ' block's last colour index, and every further block adds its rows plus one gap row.
        For YY = 0 To arColID.Count - 1
            If StartW + ColPriceW > MaxWidth Then

                arSubTabW.Add(YY - 1)
                arMaxWidth.Add(StartW)
                StartW = ColSizeW
                subTabW += StartH + ItemH
            End If
            StartW += ColPriceW
        Next
        arSubTabW.Add(YY - 1)
        arMaxWidth.Add(StartW)
        ' With the photo above, the heights add up; with the photo beside, the taller of the two
        ' counts.
        If fCodRaggrPrezzi Then
            TabH = MaxRowH + subTabW
        Else
            TabH = Math.Max(MaxRowH, subTabW)
        End If

        ' The table is rejected if it is taller than the space left on an empty page below the
        ' headers.
        If TabH > MaxItemH Then
            AddPrtErr(String.Format("Artikel {0}: Bild zu groß: ausgelassen!", ArrModID(IdxModID)))
            Return 0
        End If

        If SizeOnly = False Then
            ' A magenta frame marks the table bounds when the debug border option is on.
            If CheckShowBordi.Checked Then
                e.Graphics.DrawRectangle(Pens.Magenta, New Rectangle(PrtRect.X, PrtRect.Y, PrtRect.Width, TabH))
            End If

            ' In export, the photo is saved as ModID_ColID.jpg at quality 100 instead of being
            ' drawn. On the page, it is centred across the width above the table, or within the
            ' photo column beside it. The bitmap is stamped 300 dpi.
            If FotoIdx > -1 Then
                Dim imgHelp As System.Drawing.Bitmap
                Dim drv As DataRowView = DataViewSelPrezziShop(FotoIdx)
                Dim img As Image = Nothing
                Dim sFoto As String
                Dim bArr As Byte() = drv("Foto")
                Dim ms As New MemoryStream(bArr.Length)
                ms.Write(bArr, 0, bArr.Length)
                imgHelp = New Bitmap(ms)
                imgHelp.SetResolution(300, 300)
                img = imgHelp
                If IsExport Then
                    sFoto = ValidFileName(drv("ModID") & "_" & drv("ColID"), True)
                    Dim Lng As Long = 100
                    SavePicture(imgHelp, DestPicFolder & "\" & sFoto & ".jpg", Lng)
                Else
                    Dim rect As RectangleF
                    If fCodRaggrPrezzi Then
                        rect = New RectangleF(PrtRect.X + (PrtRect.Width - img.Width) / 2, PrtRect.Y, img.Width, img.Height)
                    Else
                        rect = New RectangleF(PrtRect.X + (MaxMinPrezziW - img.Width) / 2, PrtRect.Y, img.Width, img.Height)
                    End If
                    e.Graphics.DrawImage(img, rect)
                End If
                ms.Close()
                imgHelp.Dispose()
                img.Dispose()
            End If

            Dim HeaderRect As RectangleF
            Dim TestaW As Single
            ' With the photo above, the blocks are centred under it. With the photo beside, they
            ' start right of the photo column and are centred vertically against TabH.
            If fCodRaggrPrezzi Then
                HeaderRect = New RectangleF(PrtRect.X + ((PrtRect.Width - CInt(arMaxWidth(0))) / 2), PrtRect.Y + MaxRowH, CInt(arMaxWidth(0)), ItemH)
                TestaW = PrtRect.Width
            Else
                HeaderRect = New RectangleF(PrtRect.X + MaxMinPrezziW, PrtRect.Y + ((TabH - subTabW) / 2), CInt(arMaxWidth(0)), ItemH)
                TestaW = PrtRect.Width - MaxMinPrezziW
            End If


            Dim StartIdx As Integer = 0
            Dim ii As Integer = 0
            ' Each block starts after the previous block's last index; the returned bottom plus
            ' one gap row positions the next block.
            For Each Y As Integer In arSubTabW
                HeaderRect.Width = CInt(arMaxWidth(ii))
                HeaderRect.Y = SubBuildTablePrezzi(e, StartIdx, Y, arColID, arMisID, arColIDCount, arMaxWidth, HeaderRect, LblFont, ItemH, StartH, ColSizeW, ColPriceW, TestaW)
                ii += 1
                StartIdx = Y + 1
                HeaderRect.Y += ItemH

            Next

        End If
        Return TabH

    End Function

    ''' <summary>
    ''' Draws one block of the price table, colours StartIdx to EndIdx, and returns the Y below its
    ''' last row. Only the first block has the caption: the model ID and one description line per
    ''' checked language. Then comes a header row with "[ColID]" per colour, and one row per size
    ''' with right-aligned prices found by model, size rank and colour. In export, each block is
    ''' drawn into its own bitmap at origin 0,0 and saved as ModID_PriceTab&lt;StartIdx&gt;.jpg at
    ''' quality 94.
    ''' </summary>
    Private Function SubBuildTablePrezzi(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal StartIdx As Integer, _
    ByVal EndIdx As Integer, ByVal ArrColID As ArrayList, ByVal ArrMisID As ArrayList, ByVal ArrMisure As ArrayList, ByVal ArrSubTabW As ArrayList, _
    ByRef TabRect As RectangleF, ByVal FontStd As Font, ByVal RowH As Single, ByVal subTabH As Single, _
    ByVal PrezziHeaderW As Integer, ByVal PrezziW As Integer, ByVal MaxTabW As Single) As Single
        Dim drv As DataRowView
        Dim g As Graphics
        Dim img As Bitmap = Nothing
        Dim ColCount As Integer
        ColCount = 0
        If StartIdx = 0 Then ColCount = CheckedListLingue.CheckedItems.Count 'più testata solo per prima serie di colonne

        If IsExport Then 'crea (immagine) e stampa su immagine
            TabRect.X = 0
            TabRect.Y = 0
            If StartIdx = 0 Then 'solo il primo giro
                ' First block: a throwaway 300 x 300 bitmap only provides a Graphics for
                ' measuring, and it is replaced once the caption width is known.
                img = New Bitmap(300, 300)
                img.SetResolution(300, 300)
                g = Graphics.FromImage(img)
                g.PageUnit = GraphicsUnit.Document

            Else
                Dim itX As Integer = CInt(TabRect.Width) + 1
                ' Later blocks have no caption rows, since ColCount is 0, so the bitmap is the
                ' block width plus 1 by StartH plus 1.
                Dim itY As Integer = CInt(CInt(subTabH) + (RowH * ColCount) + 1)
                img = New Bitmap(itX, itY)
                img.SetResolution(300, 300)
                g = Graphics.FromImage(img)
                g.PageUnit = GraphicsUnit.Document
                g.FillRectangle(Brushes.White, New Rectangle(0, 0, itX, itY))
            End If
        Else
            g = e.Graphics
        End If

        Dim OrigRect As RectangleF = New RectangleF(TabRect.X, TabRect.Y, TabRect.Width, TabRect.Height)
        Dim HeaderRect As RectangleF
        If StartIdx = 0 Then 'solo il primo giro stampa testata
            drv = DataViewSelPrezziShop(0)

            Dim f As Font
            ' With one language, the model ID is bold at normal size; with several, it is double
            ' size and spans all caption rows.
            If ColCount = 1 Then
                f = New Font(FontStd.FontFamily, FontStd.Size, FontStyle.Bold)
            Else
                f = New Font(FontStd.FontFamily, FontStd.Size * 2)
            End If

            Dim s As SizeF = g.MeasureString(drv("ModID") & " ", f)
            Dim SWM As Single = s.Width
            Dim SW As Single
            Dim MSW As Single = 0
            Dim fLeg As New Font(FontStd.FontFamily, FontStd.Size, FontStyle.Bold)
            For i As Integer = 0 To CheckedListLingue.Items.Count - 1
                If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                    Dim sLang As String = CStr(CheckedListLingue.Items(i)).Substring(0, 3)
                    s = g.MeasureString("" & drv("Desc" & sLang), fLeg)
                    SW = s.Width
                    If SW > MSW Then MSW = SW
                End If
            Next
            ' The caption width is the widest description plus the model ID width, capped at
            ' MaxTabW; it can only widen the table, never narrow it.
            MSW = Math.Min(MSW + SWM, MaxTabW)

            If MSW > TabRect.Width Then
                TabRect.Width = MSW
                OrigRect = New RectangleF(TabRect.X, TabRect.Y, TabRect.Width, TabRect.Height)

            End If
            If IsExport Then
                g.Dispose()
                img.Dispose()
                ' Example: block width 950, StartH 300 and three caption rows of 75 give a 951 x
                ' 526 bitmap.
                Dim itX As Integer = CInt(TabRect.Width) + 1
                Dim itY As Integer = CInt(CInt(subTabH) + (RowH * ColCount) + 1)
                img = New Bitmap(itX, itY)
                img.SetResolution(300, 300)
                g = Graphics.FromImage(img)
                g.PageUnit = GraphicsUnit.Document
                g.FillRectangle(Brushes.White, New Rectangle(0, 0, itX, itY))
            End If
            Dim BK As New SolidBrush(txbColorTPCaption.BackColor)
            g.FillRectangle(BK, New RectangleF(TabRect.X, TabRect.Y, TabRect.Width, RowH * ColCount))
            HeaderRect = New RectangleF(TabRect.X, TabRect.Y, SWM, RowH * ColCount)
            g.DrawString(drv("ModID") & " ", f, New SolidBrush(txbColorTPCaption.ForeColor), HeaderRect)
            Dim w As Single = TabRect.Width - SWM
            Dim HLang As Single = RowH

            HeaderRect = New RectangleF(TabRect.X + SWM, TabRect.Y, w, HLang)
            For i As Integer = 0 To CheckedListLingue.Items.Count - 1
                If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                    Dim sLang As String = CStr(CheckedListLingue.Items(i)).Substring(0, 3)
                    Dim Y As Single = HeaderRect.Y
                    Dim H As Single = HeaderRect.Height
                    ' Texts are centred vertically in rows taller than the font.
                    If HeaderRect.Height > FontStd.GetHeight(g) Then
                        Y += (HeaderRect.Height - fLeg.GetHeight(g)) / 2
                        H -= (HeaderRect.Height - fLeg.GetHeight(g)) / 2
                    End If

                    g.DrawString("" & drv("Desc" & sLang), fLeg, New SolidBrush(txbColorTPCaption.ForeColor), New RectangleF(HeaderRect.X, Y, HeaderRect.Width, H))

                    HeaderRect.Y = HeaderRect.Y + RowH
                End If
            Next
            TabRect.Y = TabRect.Y + (RowH * ColCount)
        End If

        HeaderRect = TabRect
        ' The header row gets the header background across the full block width; row header cells
        ' get their own background below.
        g.FillRectangle(New SolidBrush(txbColorTPColHeader.BackColor), HeaderRect)
        g.DrawLine(PenLine, HeaderRect.X, HeaderRect.Y, HeaderRect.X + HeaderRect.Width, HeaderRect.Y)

        ' The iteration at StartIdx - 1 draws the size column; the other iterations draw colours.
        For hdrX As Integer = StartIdx - 1 To EndIdx
            If hdrX = StartIdx - 1 Then
                HeaderRect.Width = PrezziHeaderW
                g.DrawString("", FontStd, New SolidBrush(txbColorTPColHeader.ForeColor), HeaderRect)
                HeaderRect.X += PrezziHeaderW
            Else
                HeaderRect.Width = PrezziW
                Dim Y As Single = HeaderRect.Y
                Dim H As Single = HeaderRect.Height
                If HeaderRect.Height > FontStd.GetHeight(g) Then
                    Y += (HeaderRect.Height - FontStd.GetHeight(g)) / 2
                    H -= (HeaderRect.Height - FontStd.GetHeight(g)) / 2
                End If
                g.DrawString("[" & ArrColID(hdrX) & "]", FontStd, New SolidBrush(txbColorTPColHeader.ForeColor), New RectangleF(HeaderRect.X, Y, HeaderRect.Width, H), FormatCenter)
                HeaderRect.X += PrezziW
            End If
        Next

        Dim ModID As String = DataViewSelPrezziShop(0)("ModID")
        Dim RowX As Integer = 0
        For Each sMisID As String In ArrMisID
            HeaderRect.X = OrigRect.X
            HeaderRect.Y = HeaderRect.Y + RowH
            For hdrX As Integer = StartIdx - 1 To EndIdx
                If hdrX = StartIdx - 1 Then
                    HeaderRect.Width = PrezziHeaderW
                    g.FillRectangle(New SolidBrush(txbColorTPRowHeader.BackColor), HeaderRect)
                    Dim Y As Single = HeaderRect.Y
                    Dim H As Single = HeaderRect.Height
                    If HeaderRect.Height > FontStd.GetHeight(g) Then
                        Y += (HeaderRect.Height - FontStd.GetHeight(g)) / 2
                        H -= (HeaderRect.Height - FontStd.GetHeight(g)) / 2
                    End If
                    g.DrawString(ArrMisure(RowX), FontStd, New SolidBrush(txbColorTPRowHeader.ForeColor), New RectangleF(HeaderRect.X, Y, HeaderRect.Width, H), FormatRight)

                    g.DrawRectangle(PenLine, HeaderRect.X, HeaderRect.Y, HeaderRect.Width, HeaderRect.Height)
                    HeaderRect.X += PrezziHeaderW
                Else
                    ' sMisID is a MisRank value, matching the view's sort key.
                    Dim arSrch() As String = {ModID, sMisID, ArrColID(hdrX)}
                    Dim FoundRow As Integer = DataViewSelPrezziShop.Find(arSrch)
                    HeaderRect.Width = PrezziW
                    If FoundRow > -1 Then
                        drv = DataViewSelPrezziShop(FoundRow)
                        Dim dPrezzo As Decimal
                        ' Reads the price column named by Anno; a price of 0 prints nothing.
                        dPrezzo = drv(Anno)
                        If dPrezzo <> 0 Then
                            Dim strPrYY As String = dPrezzo.ToString(FormatPrezzi)
                            Dim YY As Single = HeaderRect.Y
                            If HeaderRect.Height > FontStd.GetHeight(g) Then
                                YY += (HeaderRect.Height - FontStd.GetHeight(g)) / 2
                            End If
                            g.DrawString(strPrYY, FontStd, Brushes.Black, New RectangleF(HeaderRect.X, YY, HeaderRect.Width, HeaderRect.Height), FormatRight)
                        End If
                    End If

                    g.DrawRectangle(PenLine, HeaderRect.X, HeaderRect.Y, HeaderRect.Width, HeaderRect.Height)
                    HeaderRect.X += PrezziW
                End If
            Next
            RowX += 1
        Next

        HeaderRect.Y = HeaderRect.Y + RowH

        ' The outline runs from the block's top, caption included, to below the last row.
        g.DrawRectangle(PenBox, OrigRect.X, OrigRect.Y, OrigRect.Width, HeaderRect.Y - OrigRect.Y)

        If IsExport And (Not (img Is Nothing)) Then
            Dim sFoto As String = ValidFileName(ModID & "_PriceTab" & StartIdx, True)
            Dim Quality As Long = 94
            SavePicture(img, DestPicFolder & "\" & sFoto & ".jpg", Quality)

            g.Dispose()
            img.Dispose()
        End If

        Return HeaderRect.Y

    End Function


    ''' <summary>
    ''' Parses "ColSizeW=+50;ColPriceW=-20" into ColSizeW -&gt; 50 and ColPriceW -&gt; -20; empty
    ''' text gives an empty table.
    ''' </summary>
    Private Function HashOption(ByVal DetailOptions As String) As Hashtable
        Dim hash As New Hashtable
        If DetailOptions > "" Then
            If DetailOptions.IndexOf(";"c) > -1 Then
                Dim sArr() As String = DetailOptions.Split(";"c)
                hash = SubHashOption(sArr)
            Else
                Dim sArr(0) As String
                sArr(0) = DetailOptions
                hash = SubHashOption(sArr)
            End If
        End If
        Return hash
    End Function

    ''' <summary>
    ''' Entries without exactly one "=" are dropped, and a non-numeric value shows a warning and
    ''' stores 0. A key given twice makes Hashtable.Add throw.
    ''' </summary>
    Private Function SubHashOption(ByVal DetOption() As String) As Hashtable
        Dim hash As New Hashtable
        Dim sData() As String
        For i As Integer = 0 To DetOption.Length - 1
            sData = DetOption(i).Split("="c)
            If sData.Length = 2 Then
                Dim OptionValue As Integer = 0
                If IsNumeric(sData(1)) Then
                    OptionValue = sData(1)
                Else
                    MessageBox.Show("die Option " & sData(1) & " ist im falschen Format!" & vbCrLf & "Option wird ignoriert!", "Kontrolle der Optionen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                hash.Add(sData(0), OptionValue)
            End If
        Next
        Return hash
    End Function

    ''' <summary>
    ''' Replaces every character that is invalid in file names, plus * % ? \ / :, with "#", so
    ''' "A/B:1" becomes "A#B#1".
    ''' </summary>
    Private Function ValidFileName(ByVal SaveFileName As String, ByVal ReturnFileName As Boolean) As String
        Dim RetFileName As String
        Dim sBadChar As String
        Dim Chr As Char

        sBadChar = "*%?\/:" & Path.GetInvalidFileNameChars
        RetFileName = SaveFileName
        For Each Chr In sBadChar
            If SaveFileName.IndexOf(Chr) > -1 Then
                RetFileName = RetFileName.Replace(SaveFileName.Substring(SaveFileName.IndexOf(Chr), 1), "#")
            End If
        Next

        Return RetFileName

    End Function

    ''' <summary>
    ''' Saves the bitmap as JPEG with the given quality (0 to 100). It returns False without a
    ''' warning when no JPEG encoder exists, and logs a warning when saving fails.
    ''' </summary>
    Private Function SavePicture(ByVal bm As Bitmap, ByVal SaveFullPath As String, ByVal Quality As Long) As Boolean
        Dim myEncoderParameters As EncoderParameters
        Dim myEncoderParameter As EncoderParameter
        Dim imgCodec As Imaging.ImageCodecInfo
        Dim fRet As Boolean = False
        Dim Err As String = ""

        imgCodec = GetEncoderInfo()
        If imgCodec IsNot Nothing Then

            myEncoderParameters = New EncoderParameters(1)
            myEncoderParameter = New EncoderParameter(System.Drawing.Imaging.Encoder.Quality, Quality)
            myEncoderParameters.Param(0) = myEncoderParameter

            Try
                bm.Save(SaveFullPath, imgCodec, myEncoderParameters)
                fRet = True

            Catch ex As Exception
                Err = SaveFullPath
            End Try
        End If

        If Err <> "" Then
            AddPrtErr("Das Bild '" & Err & "' konnte nicht geschpeichert werden!")
        End If

        Return fRet

    End Function
    ''' <summary>
    ''' Replaces the reference and disposes the old image, except when the new one is the same
    ''' object, as when a helper returns its input.
    ''' </summary>
    Private Sub SwapImage(ByRef img As Bitmap, ByVal newImg As Image)
        Dim oldImg As Image = img
        img = newImg
        If oldImg IsNot Nothing AndAlso oldImg IsNot newImg Then oldImg.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the first installed encoder for "image/jpeg", or Nothing if there is none.
    ''' </summary>
    Private Function GetEncoderInfo() As Imaging.ImageCodecInfo
        Dim encoders() As Imaging.ImageCodecInfo
        Dim j As Integer

        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = "image/jpeg" Then
                Return encoders(j)
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' True if either closing page image (FotoLocal columns 3 and 4) exists for the current layout,
    ''' in the language version or the base version.
    ''' </summary>
    Private Function HasClosingPages() As Boolean
        Dim sBase As String = PicturePath & "\" & "Pricelist" & DittaKeyNbr & "\" & CType(ListiniBindingSource.Current, DataRowView)("ID")
        For p As Integer = 2 To 3
            If File.Exists(sBase & FotoLocal(LinguaIdx, p + 1) & ".jpg") OrElse File.Exists(sBase & FotoLocal(0, p + 1) & ".jpg") Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Prints at most one cover image per call. Front mode walks slots 0 and 1 (FotoLocal columns 1
    ''' and 2), closing mode slots 2 and 3 (columns 3 and 4). A missing image is skipped on the same
    ''' page. A drawn image requests another page, except after slot 3, which ends the document.
    ''' CurrHeaderPage keeps the position between calls.
    ''' </summary>
    Private Sub PrintHeaderPages(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal RectFullPage As RectangleF, ByVal IsCopertinaTesta As Boolean)
        Dim actPage As Integer
        Const fullPages As Integer = 4

        If IsCopertinaTesta Then
            actPage = 2
        Else
            actPage = 4
        End If

        Dim ListID As String = CType(ListiniBindingSource.Current, DataRowView)("ID")

        Do While CurrHeaderPage <> actPage
            Dim sFile As String = PicturePath & "\" & "Pricelist" & DittaKeyNbr & "\" & ListID & FotoLocal(LinguaIdx, Me.CurrHeaderPage + 1) & ".jpg"
            If Not File.Exists(sFile) Then sFile = PicturePath & "\" & "Pricelist" & DittaKeyNbr & "\" & ListID & FotoLocal(0, Me.CurrHeaderPage + 1) & ".jpg"
            If File.Exists(sFile) Then
                Try
                    Dim img As Image = Image.FromFile(sFile)
                    e.Graphics.DrawImage(img, RectFullPage)
                    img.Dispose()

                    If Me.CurrHeaderPage < fullPages - 1 Then e.HasMorePages = True 'prevede che ci siano  fullPages pagine (3 sono numerate 3 no)
                Catch ex As Exception
                    AddPrtErr(MsgPicFileNotFound(BelvevikMsg.NoHeaderPageImage, sFile))
                End Try
            End If
            Me.CurrHeaderPage += 1
            If e.HasMorePages Then Exit Sub
        Loop 'IsCopertinaTesta

    End Sub

    ''' <summary>
    ''' Messages have the form "title|body"; this returns the body with $PicFile replaced by the
    ''' given path.
    ''' </summary>
    Private Function MsgPicFileNotFound(ByVal MyMsg As String, ByVal PicFile As String) As String
        Dim MsgArr() As String = MyMsg.Split("|"c)
        If MsgArr.Length > 1 Then
            MsgArr(1) = MsgArr(1).Replace("$PicFile", PicFile)
        End If
        Return MsgArr(1)

    End Function

    ''' <summary>
    ''' Returns the header height and, unless SizeOnly, draws the header. First comes the layout's
    ''' header image, scaled to at most LogoMaxH and centred; then one centred line per checked
    ''' language from the HText columns, in the layout's footer font. A 1200 x 600 image with
    ''' LogoMaxH 300 is drawn at 600 x 300. A missing image adds no height.
    ''' </summary>
    Private Function PrtHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Bounds As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim TotalHeaderH As Single = 0
        'Header
        Dim sFile As String
        Dim dr As DataRow = CType(ListiniBindingSource.Current, DataRowView).Row
        Dim ListinoID As String = dr("ID")
        sFile = PicturePath & "\" & "Pricelist" & DittaKeyNbr & "\" & ListinoID & FotoLocal(LinguaIdx, 0) & ".jpg"
        If Not File.Exists(sFile) Then sFile = PicturePath & "\" & "Pricelist" & DittaKeyNbr & "\" & ListinoID & FotoLocal(0, 0) & ".jpg"

        Dim ImgHeaderPath As String = ""
        If File.Exists(sFile) Then
            ImgHeaderPath = sFile
        End If

        If ImgHeaderPath.Trim <> "" Then
            Try
                Dim img As Image = Image.FromFile(ImgHeaderPath)
                Dim LogoW As Single
                Dim LogoH As Single
                LogoW = img.Width
                LogoH = img.Height
                If LogoH > LogoMaxH Then
                    LogoW = img.Width * LogoMaxH / LogoH
                    LogoH = LogoMaxH
                End If


                Dim rect As New RectangleF(Bounds.X + ((Bounds.Width - LogoW) / 2), Bounds.Y, LogoW, LogoH)
                If SizeOnly = False Then
                    e.Graphics.DrawImage(img, rect)
                End If

                img.Dispose()

                TotalHeaderH += LogoH
            Catch ex As Exception
                AddPrtErr(MsgPicFileNotFound(BelvevikMsg.NoHeaderImage, ImgHeaderPath))
            End Try

        End If

        Dim sText As String = ""

        For i As Integer = 0 To CheckedListLingue.Items.Count - 1
            If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                sText = CStr(CheckedListLingue.Items(i)).Substring(0, 3)

                If dr("HText" & sText) IsNot DBNull.Value AndAlso CStr(dr("HText" & sText)) <> "" Then
                    Try
                        Dim str As String = dr("HText" & sText)
                        Dim fontHeader As Font = New Config.Printing().GetFontFromText(dr("FooterFont"))
                        Dim fontHeight As Single = fontHeader.GetHeight(e.Graphics)

                        If SizeOnly = False Then
                            Dim rect As New RectangleF(Bounds.X, Bounds.Y + TotalHeaderH, Bounds.Width, fontHeight)
                            e.Graphics.DrawString(str, fontHeader, Brushes.Black, rect, FormatCenter)

                        End If
                        TotalHeaderH += fontHeight
                    Catch ex As Exception
                        AddPrtErr(ex.Message)
                    End Try
                End If
            End If
        Next

        Return TotalHeaderH

    End Function

    ''' <summary>
    ''' Returns the group header height: a tenth of a font height of spacing above and below, plus
    ''' one centred line per checked language with the group name from TabArtGruppi, framed by a
    ''' box. A group missing from TabArtGruppi gets only the spacing.
    ''' </summary>
    Private Function PrtGruppoHeader(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Bounds As RectangleF, ByVal drListiniDetail As DataRow, ByVal SizeOnly As Boolean) As Single
        Dim TotalHeaderH As Single = 0
        'Header
        Dim fontHeader As Font
        Dim s As String
        Dim FormatLegTabCenter As New StringFormat
        Dim sLang As String
        FormatLegTabCenter.Alignment = StringAlignment.Center

        Dim dr As DataRow = CType(ListiniBindingSource.Current, DataRowView).Row
        fontHeader = New Config.Printing().GetFontFromText(dr("HeaderFont"))
        Dim fontHeight As Single = fontHeader.GetHeight(e.Graphics)

        'TESTI INTESTAZIONE
        Dim YY As Single = Bounds.Y
        Dim YSpace As Single = fontHeight / 10
        TotalHeaderH += YSpace

        If drListiniDetail IsNot Nothing Then
            sLang = ""
            s = ""
            Dim drG As DataRow = DsPrezzi1.TabArtGruppi.FindByID(drListiniDetail("Gruppo"))
            If drG IsNot Nothing Then
                Dim sField As String = ""
                For i As Integer = 0 To CheckedListLingue.Items.Count - 1
                    If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                        sLang = CStr(CheckedListLingue.Items(i)).Substring(0, 3)
                        s = drG("Grup" & sLang)
                        Dim rect As New RectangleF(Bounds.X, Bounds.Y + TotalHeaderH, Bounds.Width, fontHeight)
                        If SizeOnly = False Then
                            e.Graphics.DrawString(s, fontHeader, Brushes.Black, rect, FormatLegTabCenter)

                        End If
                        TotalHeaderH += fontHeight
                    End If
                Next

            End If
            TotalHeaderH += YSpace
            If SizeOnly = False Then e.Graphics.DrawRectangle(PenBox, New Rectangle(Bounds.X, YY, Bounds.Width, TotalHeaderH))

        End If
        Return TotalHeaderH

    End Function


    ''' <summary>
    ''' Returns the footer height and, unless SizeOnly, draws the footer at the bottom of Bounds:
    ''' one line per checked language that has footer text, then the page number. The page line is
    ''' 1.2 price-font heights tall, or 0 when page numbers are off. The label joins the word for
    ''' each language, e.g. "Seite/page 3" for German and English, and languages other than German
    ''' and Italian use "page". CurrPage advances only when drawing.
    ''' </summary>
    Private Function PrtFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Bounds As RectangleF, ByVal SizeOnly As Boolean) As Single
        Dim TotalFooterH As Single
        Dim FooterH As Single

        'Footers
        Dim drv As DataRowView = ListiniBindingSource.Current
        Dim fontPrezzi As Font
        Dim fontFooter As Font
        fontPrezzi = New Config.Printing().GetFontFromText(drv("Font"))
        fontFooter = New Config.Printing().GetFontFromText(drv("FooterFont"))
        Dim fontFooterHeight As Single = fontFooter.GetHeight(e.Graphics)

        TotalFooterH = 0
        FooterH = fontPrezzi.GetHeight(e.Graphics) * 1.2
        If CheckNoPageNbr.Checked Then
            FooterH = 0
        End If

        TotalFooterH += FooterH

        Dim sLang As String = ""
        Dim sText As String = ""
        Dim sPagina As String = ""
        For i As Integer = 0 To CheckedListLingue.Items.Count - 1
            If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                sLang = CStr(CheckedListLingue.Items(i)).Substring(0, 3)
                Select Case sLang
                    Case "Deu"
                        sPagina = "Seite"
                    Case "Ita"
                        sPagina = "pagina"
                    Case "Eng"
                        sPagina = "page"
                    Case Else
                        sPagina = "page"
                End Select
                If sText <> "" Then sText &= "/"
                sText &= sPagina

                If drv("FText" & sLang) IsNot DBNull.Value Then
                    TotalFooterH += fontFooterHeight
                End If
            End If
        Next

        If SizeOnly = False Then
            Dim rect As New RectangleF(Bounds.X, Bounds.Y + Bounds.Height - TotalFooterH, Bounds.Width, fontFooterHeight)
            For i As Integer = 0 To CheckedListLingue.Items.Count - 1
                If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                    sLang = CStr(CheckedListLingue.Items(i)).Substring(0, 3)
                    If drv("FText" & sLang) IsNot DBNull.Value Then

                        e.Graphics.DrawString(drv("FText" & sLang), fontFooter, Brushes.Black, rect, FormatCenter)
                        rect.Y = rect.Y + fontFooterHeight
                    End If
                End If
            Next
            If Not CheckNoPageNbr.Checked Then
                CurrPage += 1
                Dim rectPage As New RectangleF(Bounds.X, Bounds.Y + Bounds.Height - FooterH, Bounds.Width, FooterH)
                e.Graphics.DrawString(sText & " " & CurrPage.ToString, fontPrezzi, Brushes.Black, rectPage, FormatCenter)
            End If
        End If

        Return TotalFooterH

    End Function


    ''' <summary>
    ''' Saves the current layout, price list, price column, language mask (such as "1;0;1"), page
    ''' number flag, column width factors and cell height as defaults, which ReadConfiguration and
    ''' LoadTables read back.
    ''' </summary>
    Private Sub butSalvaStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSalvaStandard.Click
        Dim sMask As String = ""
        For i As Integer = 0 To CheckedListLingue.Items.Count - 1
            If sMask <> "" Then sMask &= ";"
            If CheckedListLingue.GetItemCheckState(i) = CheckState.Checked Then
                sMask &= "1"
            Else
                sMask &= "0"
            End If
        Next

        Dim sOptions As String = NumericPrezziHeaderW.Value & ";" & NumericPrezziW.Value

        Dim sParam() As String = {"DefPrtLayout", "DefPrtListino", "DefPrtSelectedPrezzoIdx", "DefPrtListLingue", "LayoutNoPageNbr", "DefPrtColW", "DefPrtCellH"}
        Dim sValue() As String = {ComboListino.SelectedValue, ComboListePrezzi.SelectedValue, ComboAnno.SelectedIndex, sMask, Convert.ToInt32(CheckNoPageNbr.Checked).ToString, sOptions, NumericFontH.Value}
        If SaveClientServerConfig(sParam, sValue) Then
            Dim msg() As String = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen als Standard speichern".Split("|")
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub

    ''' <summary>
    ''' Saves the six table colours as ARGB integers.
    ''' </summary>
    Private Sub butSalvaColori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSalvaColori.Click
        Dim sParamC() As String = {"PLForeColorTPCaption", "PLBackColorTPCaption", "PLForeColorTPColHeader", "PLBackColorTPColHeader", "PLForeColorTPRowHeader", "PLBackColorTPRowHeader"}
        Dim sValueC() As String = {txbColorTPCaption.ForeColor.ToArgb, txbColorTPCaption.BackColor.ToArgb, txbColorTPColHeader.ForeColor.ToArgb, txbColorTPColHeader.BackColor.ToArgb, txbColorTPRowHeader.ForeColor.ToArgb, txbColorTPRowHeader.BackColor.ToArgb}
        If SaveClientServerConfig(sParamC, sValueC) Then
            Dim msg() As String = "Farbeneinstellung wurden erfolgreich gespeichert!|Einstellungen als Standard speichern".Split("|")
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If

    End Sub

    ''' <summary>
    ''' Writes each non-empty value into item set 0, and also into set 1 when the parameter's
    ''' attribute is "server" and that set exists; returns the write result. Empty values leave the
    ''' stored setting unchanged.
    ''' </summary>
    Private Function SaveClientServerConfig(ByVal CfgParam() As String, ByVal CfgValue() As String) As Boolean
        Dim fRet As Boolean = False
        Dim hItem() As Hashtable = Cfg.ReadClientServerCfgItem
        Dim hAttr As Hashtable = Cfg.xItemAttr
        For i As Int16 = 0 To CfgParam.Length - 1
            If CfgValue(i) <> "" Then
                hItem(0)(CfgParam(i)) = CfgValue(i)
                If CStr(hAttr(CfgParam(i))) = "server" AndAlso hItem(1) IsNot Nothing Then
                    hItem(1)(CfgParam(i)) = CfgValue(i)
                End If
            End If
        Next
        fRet = Cfg.WriteClientServerConfigItem(hItem)

        Return fRet
    End Function

    ''' <summary>
    ''' The menu acts on the textbox it was opened on. These textbox colours are the caption, column
    ''' header and row header colours used when drawing the tables.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim txbC As TextBox
        txbC = CType(CType(sender, ContextMenuStrip).SourceControl, TextBox)
        Select Case e.ClickedItem.Name
            Case "ToolStripMenuForeColor"
                ColorDialog1.Color = txbC.ForeColor
                If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then _
                txbC.ForeColor = ColorDialog1.Color
            Case "ToolStripMenuBackColor"
                ColorDialog1.Color = txbC.BackColor
                If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then _
                txbC.BackColor = ColorDialog1.Color
        End Select

    End Sub


    ''' <summary>
    ''' Creates "&lt;chosen folder&gt;\&lt;layout ID&gt;_Bilder". If the folder already holds files,
    ''' Yes deletes them, No keeps them (files with the same names are overwritten), and Cancel
    ''' stops. The non-modal preview then renders the pages and saves the files.
    ''' </summary>
    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Personal
        FolderBrowserDialog1.Description = "Exportdatei speichern unter"

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Refresh()
            DestPicFolder = FolderBrowserDialog1.SelectedPath & "\" & ComboListino.SelectedValue & "_Bilder"
            Dim di As New DirectoryInfo(DestPicFolder)
            Dim arfi() As FileInfo
            If Not di.Exists Then
                di.Create()
            Else
                arfi = di.GetFiles
                If arfi.Length > 0 Then
                    Dim msgB() As String = {"Dieser Ordner enthält bereits Bilder" & vbCrLf & _
                    "Sollen diese beim Fortfahren gelöscht werden?", "Vorhanden Bilder Löschen"}
                    Dim res As Windows.Forms.DialogResult = MessageBox.Show(msgB(0), msgB(1), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    If res = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    If res = Windows.Forms.DialogResult.Yes Then
                        Cursor.Current = Cursors.WaitCursor
                        For Each fi As FileInfo In arfi
                            File.Delete(fi.FullName)
                        Next
                        Cursor.Current = Cursors.Default
                    End If
                    Me.Refresh()
                End If
            End If
            ' The images are written as a side effect of rendering the preview. IsExport stays set
            ' until the preview or print button clears it.
            IsExport = True
            Dim printPreviewDialog1 As New PrintPreviewDialog
            printPreviewDialog1.Document = PrintPriceList
            printPreviewDialog1.Size = New Point(768, 1024)
            printPreviewDialog1.Show()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clears export mode so the preview only draws.
    ''' </summary>
    Private Sub butPreviewPriceList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPreviewPriceList.Click
        IsExport = False
        Dim printPreviewDialog1 As New PrintPreviewDialog
        printPreviewDialog1.Document = PrintPriceList
        printPreviewDialog1.Size = New Point(768, 1024)
        printPreviewDialog1.Show()

    End Sub

    ''' <summary>
    ''' The printing itself is done by the Config.Printing helper, using the chosen settings and the
    ''' culture suffix.
    ''' </summary>
    Private Sub butPrtPriceList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrtPriceList.Click
        PrintDialog1.Document = PrintPriceList
        PrintDialog1.PrinterSettings = PrintPriceList.PrinterSettings
        PrintDialog1.AllowSomePages = True
        Dim fpage As Integer
        Dim tpage As Integer

        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fpage = PrintDialog1.PrinterSettings.FromPage
            tpage = PrintDialog1.PrinterSettings.ToPage
            IsExport = False
            Call New Config.Printing().PrintIncludeUnprintableBorders(PrintPriceList, VarCulture)
        End If

    End Sub

End Class
