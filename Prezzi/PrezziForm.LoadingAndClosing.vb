' Sets up the price form when it loads and releases what it holds when it closes. Load reads
' configuration, sets print margins, picks the no-image picture path and border option by machine,
' binds grid combo columns and sort orders to the dataset tables, and loads tables and localized
' missing-image messages. It then either sends the user to create a price list and closes, or sets
' drawing defaults and disables the print buttons. Handlers for events raised by the settings and
' price list editors refill the affected tables and reapply defaults. On close the picture is
' disposed and the chosen group is stored as the default query group.
Imports ControlsDorribex
Imports Config
Imports Impostazioni
Imports ModelliMisure
Imports GetPrezzi
Imports TabListePrezzi
Imports CloudUpload
Imports PrezziElab
Imports System.Globalization

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

    Private WithEvents Impost As Impostazioni.ImpostazioniForm
    Private WithEvents Listino As Listini
    Private WithEvents ListinoDetail As ListiniDetail

    ''' <summary>
    ''' Fills the three BelvevikMsg texts for a missing header, page or article image in the
    ''' language of VarCulture, with English for any value other than "Deu" or "Ita". Each text has
    ''' a part before a "|" and a $PicFile placeholder, and new translations should keep both in the
    ''' same form.
    ''' </summary>
    Private Sub GetBelvevikMsg()
        Select Case VarCulture
            Case "Deu"
                BelvevikMsg.NoHeaderImage = "Bilddatei einlesen|Seitenkopf Bilddatei '$PicFile' nicht vorhanden:" & vbCrLf & "Eingabe unter " &
                    "Preislistenlayout (Preislisten -> Tabelle Preislistenlayout)"
                BelvevikMsg.NoHeaderPageImage = "Bilddatei einlesen|Seiten Bilddatei '$PicFile' nicht vorhanden:" & vbCrLf & "Eingabe unter " &
                    "Preislistenlayout (Preislisten -> Tabelle Preislistenlayout)" & vbCrLf & vbCrLf & "(eine leere Seite wird gedruckt)"
                BelvevikMsg.NoMyResImage = "Bilddatei einlesen|Artikel oder Gruppenbilddatei '$PicFile' nicht vorhanden:" & vbCrLf & "kontrolliere unter " &
                    "Artikel -> Bilder oder Gruppenbilder unter (Preislisten -> Tabelle Preislistenzusammensetzung)"
            Case "Ita"
                BelvevikMsg.NoHeaderImage = "recupero file immagine|file immagine intestazione '$PicFile' non trovato:" & vbCrLf &
                    "immissione in listini layout (listini -> tabella listini layout)"
                BelvevikMsg.NoHeaderPageImage = "recupero file immagine|file immagine pagina '$PicFile' non trovato:" & vbCrLf &
                    "immissione in listini layout (listini -> tabella listini layout)" & vbCrLf & vbCrLf & "verrà stampata una pagina bianca vuota"
                BelvevikMsg.NoMyResImage = "recupero file immagine|file immagine articolo o gruppoarticoli '$PicFile' non trovato:" & vbCrLf &
                    "controlla in articoli -> immagini oppure in composizione listini (listini -> tabella composizione listini) per le immagini di gruppi"
            Case Else   'Eng
                BelvevikMsg.NoHeaderImage = "retrive image file|header image file '$PicFile' not found:" & vbCrLf & "get images in pricelist layout " &
                    "(pricelist -> pricelist layout table)"
                BelvevikMsg.NoHeaderPageImage = "retrive image file|headerpage image file '$PicFile' not found:" & vbCrLf & "get images in pricelist layout " &
                    "(pricelist -> pricelist layout table)" & vbCrLf & vbCrLf & "a blank page will be printed"
                BelvevikMsg.NoMyResImage = "retrive image file|article or articlegroup image '$PicFile' not found:" & vbCrLf & "check article -> images or pricelist composition " &
                    "(pricelist -> pricelist composition table)"
        End Select
    End Sub

    ''' <summary>
    ''' Reads the culture code from configuration and derives the VarCulture key used in column
    ''' names such as "Grup" &amp; VarCulture. It also sets the thread UI culture; an unknown
    ''' culture name makes the CultureInfo constructor throw.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

    ''' <summary>
    ''' Runs when the price list editor reports a change. Both tables are cleared, Listini is
    ''' refilled, and the details are retrieved again. With no price lists the print, preview and
    ''' detail buttons are turned off. Otherwise only the detail button is turned back on, and the
    ''' print buttons keep their state.
    ''' </summary>
    Private Sub ListiniUpdated() Handles Listino.TabUpdated
        DsPrezzi1.ListiniDetail.Clear()
        DsPrezzi1.Listini.Clear()
        Me.daListini.Fill(DsPrezzi1, "Listini")
        RetriveListiniDetail()
        If DsPrezzi1.Listini.Rows.Count = 0 Then
            butPrtPriceList.Enabled = False
            butPreviewPriceList.Enabled = False
            butListiniDetail.Enabled = False
        Else
            butListiniDetail.Enabled = True
        End If
        ' FindString returns -1 when the saved name is no longer in the combo, which clears the
        ' selection.
        If SelectedListino <> "" Then ComboListino.SelectedIndex = ComboListino.FindString(SelectedListino)
    End Sub

    ''' <summary>
    ''' A change to the details alone leaves Listini untouched and reloads only the detail rows.
    ''' </summary>
    Private Sub ListiniDetailUpdated() Handles ListinoDetail.TabUpdated
        DsPrezzi1.ListiniDetail.Clear()
        RetriveListiniDetail()
    End Sub

    ''' <summary>
    ''' After settings are saved, configuration is read again and combo defaults are reapplied with
    ''' False (Load passes True) before the prices are redrawn.
    ''' </summary>
    Private Sub UpdConfig() Handles Impost.ConfigUpdated
        ReadConfiguration()
        SetComboDefaults(False)
        DisplayPrezzi()
    End Sub

    Private Sub PrezziForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReadConfiguration()
        Dim tMargini As String = "8;8;8;8"
        Dim BelvevikPageSettings As New Config.Printing
        ' BelvevikMarginiToMargins converts "8;8;8;8" into the same margins for both the single
        ' sheet and the list document.
        PrintPriceSheet.DefaultPageSettings.Margins = BelvevikPageSettings.BelvevikMarginiToMargins(tMargini)
        PrintPriceList.DefaultPageSettings.Margins = BelvevikPageSettings.BelvevikMarginiToMargins(tMargini)
        ' Only when running from the development folder on the development machine does the
        ' no-image file come from the app data folder, with CheckBordi shown and checked.
        ' Elsewhere the file is taken from the working directory and CheckBordi stays hidden and
        ' unchecked. The file name carries the culture key, so VarCulture "Ita" gives
        ' "No_ImageIta.jpg".
        If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
            CheckBordi.Visible = True
            CheckBordi.Checked = True
        Else
            NoBild = Environment.CurrentDirectory & "\No_Image" & VarCulture & ".jpg"
            CheckBordi.Visible = False
            CheckBordi.Checked = False
        End If
        MenuStampaListini.Visible = False
        ' The ReadCfg result is used directly as the condition, so the stored value must convert
        ' to a Boolean.
        If ReadCfg("ListiniOwnerActive") Then MenuStampaListini.Visible = True
        DataViewGruppi.Sort = "Grup" & VarCulture
        DataViewGruppi.RowFilter = TabArtGruppiBaseFilter
        ' Grid combo columns store the ID and show the culture-specific column, so VarCulture must
        ' match the column suffixes in the dataset.
        With DataGridComboBox1
            CType(.ColumnComboBox, ComboBox).DataSource = DataViewGruppi
            CType(.ColumnComboBox, ComboBox).DisplayMember = "Grup" & VarCulture
            CType(.ColumnComboBox, ComboBox).ValueMember = "ID"
            CType(.ColumnComboBox, ComboBox).DropDownWidth = 280
            CType(.ColumnComboBox, ComboBox).MaxDropDownItems = 36
        End With
        With DataGridComboBox2
            CType(.ColumnComboBox, ComboBox).DataSource = DsPrezzi1.TabMisure.DefaultView
            CType(.ColumnComboBox, ComboBox).DisplayMember = "Desc" & VarCulture
            CType(.ColumnComboBox, ComboBox).ValueMember = "ID"
        End With
        With DataGridComboBox3
            CType(.ColumnComboBox, ComboBox).DataSource = DsPrezzi1.TabColori.DefaultView
            CType(.ColumnComboBox, ComboBox).DisplayMember = "Desc" & VarCulture
            CType(.ColumnComboBox, ComboBox).ValueMember = "ID"
        End With
        DsPExchange1.ImportData.DefaultView.Sort = "SupplierID, ModelID, SizeID, ColorID"
        DsPExchange1.ImportSpWear.DefaultView.Sort = "ForID, ModelID, SizeID, ColorID"
        DsPrezzi1.Fornitori.DefaultView.Sort = "RagioneSoc"
        ComboGruppo.DisplayMember = "Grup" & VarCulture
        DataViewImportaData.Sort = "ModelID"
        DsPrezzi1.TabColori.DefaultView.Sort = "Desc" & VarCulture
        DsPrezzi1.TabArtGruppi.DefaultView.Sort = "Grup" & VarCulture
        DataGridPrezziExport.BringToFront()
        DataGridPrezziExport.Visible = False
        SelectedLingua = VarCulture
        SelectedExpLingua = VarCulture
        SetLinguaVars()
        LoadTables()
        GetBelvevikMsg()
        ' This combo column is bound only after LoadTables has run.
        With DataGridComboBox4
            CType(.ColumnComboBox, ComboBox).DataSource = TabRisoluzioni.DefaultView
            CType(.ColumnComboBox, ComboBox).DisplayMember = "ResDesc"
            CType(.ColumnComboBox, ComboBox).ValueMember = "ResID"
        End With
        ' Without any price list the form cannot work. The user is sent to the price list table
        ' editor, and Exit Sub skips the rest of the setup, so the form closes whether or not a
        ' list was added.
        If (DsPrezzi1.TabListePrezzi.Rows.Count) = 0 Then
            MessageBox.Show("benötige wenigstens einen Eintrag in der Preislistentabelle!", "Preise: lade Tabellen",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Dim TabListino As New TabListePrezzi.TabListeForm
            TabListino.ShowDialog()
            ' Closed once Load has returned: Mono cannot close a form with a menu inside its Load.
            BeginInvoke(New MethodInvoker(AddressOf Close))  ' Chiude dopo aver aggiunto un listino
            Exit Sub
        End If
        ComboDefImaColor.DisplayMember = "Desc" & VarCulture
        Dim ColorSel As String = "col"        ' Selezione del colore dell'immagine nel "combodefimacolor"
        ' FindString matches the start of an item, ignoring case, so the first entry beginning
        ' with "col" is chosen, falling back to "lasi". If neither exists, -1 leaves nothing
        ' selected.
        If ComboDefImaColor.FindString(ColorSel) = -1 Then ColorSel = "lasi"
        ComboDefImaColor.SelectedIndex = ComboDefImaColor.FindString(ColorSel)
        ToolTip1.SetToolTip(ComboMisura, "wenn eine bestimmte Grösse gewählt wird," & vbCrLf & "so werden die Preise " &
                                         "aller Modelle dieser Grösse angezeigt")
        Dim Lista As DataRow
        ' Adds one unchecked entry per price list, using its ID as the item.
        For Each Lista In DsPrezzi1.TabListePrezzi.Rows
            ChkListListePrezzi.Items.Add(Lista("ID"), False)
        Next
        ' Layout defaults are reset on every load: logo height cap 300, spacing of 30 in each
        ' direction, zoom 1, and images on.
        LogoMaxH = 300
        InterlineX = 30
        InterlineY = 30
        Zoom = 1
        CurrImage = True
        ' The font text has the form "name;size;style" with a comma as decimal separator, and
        ' GetFontFromText turns it into CurrFont.
        txbFont.Text = "Verdana;9,0;Regular"
        CurrFont = BelvevikPageSettings.GetFontFromText(txbFont.Text)
        chkCompoPrezzo0.Checked = True
        CheckCompoPrezzo0NoMsg.Checked = False
        CheckCompoPrezzo0NoMsgExp.Checked = False
        ' Stores pibFoto's size at load time in PibFotoX and PibFotoY.
        PibFotoX = pibFoto.Width
        PibFotoY = pibFoto.Height
        ' Print, preview and Word buttons start disabled and stay so until other code enables
        ' them.
        butPrtPriceSheet.Enabled = False
        butPreviewPriceSheet.Enabled = False
        butPrtPriceList.Enabled = False
        butPreviewPriceList.Enabled = False
        butWord.Enabled = False
        ComboLingua.SelectedIndex = ComboLingua.FindString(VarCulture)
        ' True marks the call made at load, as opposed to the False passed from UpdConfig.
        SetComboDefaults(True)
        Me.ActiveControl = txbModID
        Anno = "Prezzo"
        ExpAnno = "Prezzo"
    End Sub

    ''' <summary>
    ''' Hooked to Closed rather than Closing, so it runs after the form has closed and cannot cancel
    ''' it. Images are disposed first. The group is written only when one is selected and it differs
    ''' from the stored value, which avoids needless config writes.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        DisposeImages()
        Dim StoredGruppo As String = ReadCfg("DefQueryGruppo")
        Dim StoredListino As String = ReadCfg("DefQueryListino")

        If ComboGruppo.SelectedValue IsNot Nothing Then
            If StoredGruppo <> ComboGruppo.SelectedValue.ToString Then WriteCfg("DefQueryGruppo", ComboGruppo.SelectedValue.ToString)
        End If

    End Sub

    ''' <summary>
    ''' Disposes the image held by pibFoto while the control keeps its reference to it, so this
    ''' belongs only at teardown, when the picture will not be painted again.
    ''' </summary>
    Private Sub DisposeImages()
        If pibFoto.Image IsNot Nothing Then
            pibFoto.Image.Dispose()
        End If
    End Sub
End Class
