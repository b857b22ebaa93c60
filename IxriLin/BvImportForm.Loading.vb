' Loading side of the import form: Load reads the configuration, records the initial widths of
' several grid columns, binds the grid combo columns to lookup tables, sets sort orders and wires
' column-change handlers, then fills the tables from the database and sets the starting UI state.
' Display members, sort keys and the placeholder image name all append VarCulture, so Load relies
' on it already holding the culture suffix, as CfgCulture sets it. LoadUpdateableTabs reloads the
' lookup tables other forms can edit and runs again whenever the article-table form raises
' TabsUpdated. ReadConfiguration runs again on the settings form's ConfigUpdated event.
' ReadConfigurationByType lays import-type settings over the general ones.
Imports System.Data.SqlClient
Imports TabArticoli
Imports Impostazioni
Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the "culture" setting, gets the column suffix from Config.VarCulture and sets the
    ''' thread's UI culture, so localized resources loaded afterwards follow it; CultureInfo throws
    ''' if the stored name is not a valid culture.
    ''' </summary>
    Private Sub CfgCulture()
        Dim cf As New Config.Config
        LocCulture = cf.ReadCfg("culture")
        VarCulture = cf.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(LocCulture)
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clause below attaches to whatever instance is assigned to
    ''' this field; events from any other instance are not handled.
    ''' </summary>
    Private WithEvents TabArt As TabArticoli.ArtTabForm
    ''' <summary>
    ''' After the article-table form reports changes, refills groups, measures, colours and price
    ''' lists so the combos here show the new entries.
    ''' </summary>
    Private Sub UpdTabs() Handles TabArt.TabsUpdated
        LoadUpdateableTabs()
    End Sub

    Private WithEvents Impost As Impostazioni.ImpostazioniForm
    ''' <summary>
    ''' Settings edited in the settings form are re-read at once, including the connection string
    ''' used by later loads.
    ''' </summary>
    Private Sub UpdConfig() Handles Impost.ConfigUpdated
        ReadConfiguration()
    End Sub
    Private Sub BvImportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Width 0 leaves the width free and only fixes a minimum height of 730.
        Me.MinimumSize = New System.Drawing.Size(0, 730)
        ' Must run before LoadTables, which opens SqlConn with the connection string set here.
        Call ReadConfiguration()
        ' Width 0 hides this column while keeping it in the grid style.
        DataGridTextBoxColumn29.Width = 0
        ' The designer widths of these columns are copied into form fields before anything else
        ' changes them.
        DataGridBoolCol1W = DataGridBoolColumn1.Width
        DataGridTextCol2W = DataGridTextBoxColumn2.Width
        DataGridBoolCol2W = DataGridBoolColumn2.Width
        DataGridTextCol25W = DataGridTextBoxColumn25.Width
        DataGridComboCol2W = DataGridComboBoxColumn2.Width
        'Articoli
        DirectCast(DataGridComboBoxColumn1.ColumnComboBox, ComboBox).DropDownWidth = 240
        DirectCast(DataGridComboBoxColumn1.ColumnComboBox, ComboBox).MaxDropDownItems = 24
        ' Bound to the same DefaultView that is sorted further down, so the list shows colours
        ' ordered by the culture's description; with suffix "X" the display and sort column is
        ' "DescX".
        DirectCast(DataGridComboBoxColumn1.ColumnComboBox, ComboBox).DataSource = DsImport1.TabColori.DefaultView
        DirectCast(DataGridComboBoxColumn1.ColumnComboBox, ComboBox).DisplayMember = "Desc" & VarCulture
        DirectCast(DataGridComboBoxColumn1.ColumnComboBox, ComboBox).ValueMember = "ID"

        DirectCast(DataGridComboBoxColumn2.ColumnComboBox, ComboBox).DropDownWidth = 360
        DirectCast(DataGridComboBoxColumn2.ColumnComboBox, ComboBox).MaxDropDownItems = 36
        ' DropDown style lets the user type into the group combo instead of only picking from the
        ' list.
        DirectCast(DataGridComboBoxColumn2.ColumnComboBox, ComboBox).DropDownStyle = ComboBoxStyle.DropDown
        DirectCast(DataGridComboBoxColumn2.ColumnComboBox, ComboBox).DataSource = DsImport1.TabArtGruppi.DefaultView
        DirectCast(DataGridComboBoxColumn2.ColumnComboBox, ComboBox).DisplayMember = "Grup" & VarCulture
        DirectCast(DataGridComboBoxColumn2.ColumnComboBox, ComboBox).ValueMember = "ID"

        DirectCast(DataGridComboBoxColumn3.ColumnComboBox, ComboBox).DataSource = DataViewTabArtTipi
        DirectCast(DataGridComboBoxColumn3.ColumnComboBox, ComboBox).DisplayMember = "Tipo" & VarCulture
        DirectCast(DataGridComboBoxColumn3.ColumnComboBox, ComboBox).ValueMember = "ID"
        DirectCast(DataGridComboBoxColumn3.ColumnComboBox, ComboBox).DropDownWidth = 220

        DataViewImportGruppi.Sort = "ImportGruppo"
        DsImport1.TabColori.DefaultView.Sort = "Desc" & VarCulture
        DsImport1.TabArtGruppi.DefaultView.Sort = "Grup" & VarCulture
        ' Blocks adding new rows through controls bound to this view.
        DataViewMod.AllowNew = False
        'Generale
        DsImport1.Fornitori.DefaultView.Sort = "RagioneSoc"
        'Prezzi
        DataViewPrezzi.Sort = "TabID"
        GroupSostCaratteri.Visible = False
        butSostCarEnable.Enabled = False
        txbSostCar.Text = ""
        txbSostMis.Text = ""
        ' Attached in code because the tables belong to the dataset instance; they are attached
        ' before LoadTables, so changes made while loading can already reach the handlers.
        AddHandler DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
        AddHandler DsImport1.ImportGruppi.ColumnChanged, AddressOf TblGruppi_ColumnChanged
        Call LoadTables()
        GroupExcel.Enabled = False
        ComboExcelProp.SelectedIndex = 0
        Call LoadToolTip()
        ' Controls start disabled through SetControlEnableState(False).
        Call SetControlEnableState(False)
        ToolBarButton11.Pushed = True
        ToolBarButton9.Pushed = True
        ToolBarButton8.Pushed = True
        ImportDesc = " importierte, geänderte"
    End Sub
    ''' <summary>
    ''' Asks only when the dataset holds unsaved changes; the default button is No, which cancels
    ''' the close, while Yes lets the form close and drops the changes.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Me.DsImport1.HasChanges Then
            If MessageBox.Show("wirklich Alles verlassen ohne zu speichern?", "Andere Importdatei", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the help texts for the main controls; lines are split with Chr(13) &amp; Chr(10), and
    ''' one text is shared by both measure labels.
    ''' </summary>
    Private Sub LoadToolTip() 'Generale
        Dim strTip As String
        strTip = "Artikelkodexe in Simoart bestehen aus 2 getrennten Angaben: Modell und Mass." & Chr(13) & Chr(10) & _
         "Da in SimoIxsatra das Mass im Kodex entahlten war, muss dieses jetzt  'ausgeschnitten' werden!"
        ToolTip1.SetToolTip(Me.labMisA, strTip)
        ToolTip1.SetToolTip(Me.labMisda, strTip)
        strTip = "Das Programm versucht die importierten Ausführungen zu erkennen und eine vorhandene Ausführung zuzuordnen" & Chr(13) & Chr(10) & _
                  "Sollte das nicht gelingen, so erscheint '(NULL)' als vorhandene Ausführungen" & Chr(13) & Chr(10) & _
                  "Sie müssen nun selbst eine vorh.Ausführungen wählen und zuordnen (Ausführungen mit '(NULL)' werden einfach ausgelassen)" & Chr(13) & Chr(10) & _
                  "oder eine neue Auführ. eingeben (Menu Ausführungen) wenn keine passende vorhanden ist" & Chr(13) & Chr(10) & _
                  "oder auf den auf den Knopf 'Erstelle fehlende Ausführung.' klicken"
        ToolTip1.SetToolTip(Me.DataGridColori, strTip)
        strTip = "erstellt neue Einträge in der Tab.Ausführungen aller fehlenden Ausführungen," & Chr(13) & Chr(10) & _
                  " indem die Beschreibungen der importierten Ausführungen in allen Sprachen übernommen werden" & Chr(13) & Chr(10) & _
                  "Achtung: wenn die erstellte Ausführungnummer nicht Ihren Wünschen entspricht," & Chr(13) & Chr(10) & _
                  "so müssen Sie die neuen Ausführungen selbst in der Tabelle eintragen"

        ToolTip1.SetToolTip(Me.butCreaColori, strTip)

        strTip = "erstellt neue Artikel aus den Importdaten mit Lieferanteartikelkodofizierung und übernimmt Preise + Bilder, Beschreibungen und Modellinfos." & Chr(13) & Chr(10) & _
                 "Vorhanden Artikel werden aktualisiert. Bilder, Beschreibungen und Modellinfos werden je nach Einstellung aktualisiert" & Chr(13) & Chr(10) & _
                 "(Als Lieferanteartikelkodofizierung versteht man Artikelkodexe in der Form  xxxx-yyyyyy)" & Chr(13) & Chr(10) & _
                  "Ausnahme: wenn Sie als Lieferant ""Eingenwerk"" wählen, wird eine Eigenartikelkodifizierung generiert (ohne xxxx-Teil)"
        ToolTip1.SetToolTip(Me.RadioArticoliNuovi, strTip)

        strTip = "aktualisiert nur vorhandenen Artikeln mit Lieferanteartikelkodofizierung." & Chr(13) & Chr(10) & _
          "Bilder, Beschreibungen und Modellinfos werden je nach Einstellung aktualisiert." & Chr(13) & Chr(10) & _
          "(Als Lieferanteartikelkodofizierung versteht man Artikelkodexe in der Form  xxxx-yyyyyy)" & Chr(13) & Chr(10) & _
          "Ausnahme: wenn Sie als Lieferant ""Eingenwerk"" wählen, werden Artikel mit Eigenartikelkodifizierung aktualisiert (ohne xxxx-Teil)"
        ToolTip1.SetToolTip(Me.RadioSoloPrezzi, strTip)


        strTip = "aktualisiert nur vorhandenen Artikeln mit ""Lief.ArtKodex"" und ""Lief.Mass"" Angabe (Eigenartikelkodifizierung)." & Chr(13) & Chr(10) & _
         "Bilder, Beschreibungen und Modellinfos werden je nach Einstellung aktualisiert."
        ToolTip1.SetToolTip(Me.RadioSoloPrezziCodProprio, strTip)


        strTip = "wählen Sie die Artikel nach Gruppen aus" & Chr(13) & Chr(10) & _
                 "und wählen im rechten Fenster die entsprechende Gruppe (klicken Sie 'gewählt')."
        ToolTip1.SetToolTip(Me.ListBoxImport, strTip)

        strTip = "Klicken Sie ""alle wählen""" & Chr(13) & Chr(10) & _
                  "Wollen Sie eine genauere Kontrolle über die importierten Artikel, wählen Sie nur die gewünschten Artikel aus"
        ToolTip1.SetToolTip(Me.ListViewImport, strTip)

        ' The text for the substitution box describes its rule format, one "old;new" pair per
        ' line, applied in order after the measure has been removed.
        strTip = "Bei mehreren Änderungen, achten Sie auf die Reihenfolge;" & Chr(13) & Chr(10) & _
        "bei der zweiten Änderung, ist die erste erste bereits erfolgt." & Chr(13) & Chr(10) & _
        "Das Mass wird voher entfernt! Ein Beispiel:" & Chr(13) & Chr(10) & _
        "501;5010" & Chr(13) & Chr(10) & _
        "FA;.FA" & Chr(13) & Chr(10) & _
        "H;          (in dieser Weise wird H entfernt)"

        ToolTip1.SetToolTip(Me.txbSostCar, strTip)
    End Sub
    ''' <summary>
    ''' Both this method and LoadToolTipGruppiAttrib set tips on DataGridGruppi and butCreaGruppi,
    ''' so whichever runs last decides what is shown; an empty string here removes the button's tip.
    ''' </summary>
    Private Sub LoadToolTipGruppiSelect()
        Dim strTip As String
        strTip = "In SimoIxsatra gibt es keine Gruppenzuweisung, während in Simoart diese pflichtig ist." & Chr(13) & Chr(10) & _
            "Deshalb müssen Sie die Artikel im linken Fenster nach Gruppen wählen" & Chr(13) & Chr(10) & _
            "und hier die entsprechende Gruppe anklicken. Sollte die gewünschte Gruppe nicht vorhanden sein," & Chr(13) & Chr(10) & _
            "so müssen Sie eine neue Gruppe eingeben (Menu Artikelgruppen)."
        ToolTip1.SetToolTip(Me.DataGridGruppi, strTip)
        ToolTip1.SetToolTip(Me.butCreaGruppi, "")
    End Sub
    ''' <summary>
    ''' Tips for the mode where imported groups are matched to existing ones and missing ones can be
    ''' created with butCreaGruppi.
    ''' </summary>
    Private Sub LoadToolTipGruppiAttrib()
        Dim strTip As String
        strTip = "Das Programm versucht die importierten Gruppen zu erkennen und eine vorhandene Gruppe zuzuordnen" & Chr(13) & Chr(10) & _
        "Sollte das nicht gelingen, so erscheint '(null)' als vorhandene Gruppe." & Chr(13) & Chr(10) & _
        "Sie müssen nun selbst eine vorh.Gruppe. auswählen und zuordnen" & Chr(13) & Chr(10) & _
        "oder eine neue Gruppe eingeben (Menu Artikelgruppen) wenn keine passende vorhanden ist" & Chr(13) & Chr(10) & _
        "oder auf den auf den Knopf 'Erstelle fehlende Gruppen' klicken"
        ToolTip1.SetToolTip(Me.DataGridGruppi, strTip)
        strTip = "erstellt neue Einträge in der Tab.Artikelgruppen aller fehlenden Gruppen," & Chr(13) & Chr(10) & _
                          " indem die Beschreibungen der importierten Gruppen in allen Sprachen übernommen werden" & Chr(13) & Chr(10) & _
                          "Achtung: Sie müssen nachträglich die Produktkategorie zuordnen"
        ToolTip1.SetToolTip(Me.butCreaGruppi, strTip)
    End Sub
    ''' <summary>
    ''' Uses the app-data folder for the placeholder image only when the current directory is under
    ''' the development folder and the machine name matches; otherwise the image is looked up in the
    ''' current directory.
    ''' </summary>
    Private Sub ReadConfiguration()
        If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.SimoAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = IO.Path.Combine(Environment.CurrentDirectory, "No_Image" & VarCulture & ".jpg")
        End If
        ' SqlConnection refuses a new connection string while open; LoadTables closes the
        ' connection in its Finally block, so it is closed between loads.
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        DittaKey = Cfg.ReadCfg("DittaKey")
        DefImportGruppo = Cfg.ReadCfg("ImpDefGruppo")
    End Sub
    ''' <summary>
    ''' General flags are read first and the type-specific block overwrites some of them. For radio
    ''' buttons sharing a container, setting one to True clears the others, so the later assignment
    ''' wins. For "ArticoliIxsatra", new-article import is forced and the no-zero-price check is
    ''' cleared, whatever is stored. An unknown type keeps only the general values.
    ''' </summary>
    Private Sub ReadConfigurationByType(TipoImport As String)
        RadioArticoliNuovi.Checked = Cfg.ReadCfg("ImpForCodiceFor")
        RadioSoloPrezziCodProprio.Checked = Cfg.ReadCfg("ImpForCodiceProprio")
        RadioForSigla.Checked = Cfg.ReadCfg("ImpForCodiceForSigla")
        RadioForID.Checked = Cfg.ReadCfg("ImpForCodiceForID")
        CheckPrezzoNoZero.Checked = Cfg.ReadCfg("ImpPrezzoNoZero")
        CheckOverwriteDesc.Checked = Cfg.ReadCfg("ImpOverwriteDesc")
        CheckOverwriteProprieta.Checked = Cfg.ReadCfg("ImpOverwriteProprieta")
        Select Case TipoImport
            Case "PrezziXml"
                RadioArticoliNuovi.Checked = Cfg.ReadCfg("ImpXmlArticoliNuovi")
                RadioSoloPrezzi.Checked = Cfg.ReadCfg("ImpXmlSoloPrezzi")
                RadioSoloPrezziCodProprio.Checked = Cfg.ReadCfg("ImpXmlCodProprio")
                CheckOverwriteDesc.Checked = Cfg.ReadCfg("ImpXmlOverwriteDesc")
            Case "AltriImport"
                RadioArticoliNuovi.Checked = Cfg.ReadCfg("ImpAltriArticoliNuovi")
                RadioSoloPrezzi.Checked = Cfg.ReadCfg("ImpAltriSoloPrezzi")
                RadioSoloPrezziCodProprio.Checked = Cfg.ReadCfg("ImpAltriCodProprio")
                CheckOverwriteDesc.Checked = Cfg.ReadCfg("ImpAltriOverwriteDesc")
            Case "ArticoliIxsatra"
                RadioArticoliNuovi.Checked = True
                CheckPrezzoNoZero.Checked = False
        End Select
    End Sub


    ''' <summary>
    ''' The connection is opened once for all fills; DataAdapter.Fill leaves an already open
    ''' connection open, so each fill reuses it. Finally closes it even when a fill fails, but an
    ''' Open failure is thrown before the Try.
    ''' </summary>
    Private Sub LoadTables()
        'Start DB
        Me.SqlConn.Open()
        Try
        Me.LoadUpdateableTabs()
        'Generale
        Me.daTabTipoMisure.Fill(Me.DsImport1.TabTipoMisure)
        ' The table-name overload fills the "TabArtTipi" table of DsImport1.
        Me.daTabArtTipi.Fill(Me.DsImport1, "TabArtTipi")
        Me.daFornitori.Fill(Me.DsImport1.Fornitori)
        Finally
        Me.SqlConn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Refills the lookup tables while keeping the chosen price list and the selected import group.
    ''' When the connection is closed, as it is on a call from UpdTabs, each Fill opens and closes
    ''' it by itself.
    ''' </summary>
    Private Sub LoadUpdateableTabs()
        'modifiche effettuate in da tab per sovrascrivere valori
        Dim revComboBoxListino As String = ""
        ' The current price list is saved before TabListePrezzi is cleared, so it can be selected
        ' again after the refill.
        If Me.ComboListino.SelectedValue IsNot Nothing Then
            revComboBoxListino = Me.ComboListino.SelectedValue
        End If
        Dim intForID As Integer
        Dim strImportGruppo As String = ""
        ' If several rows have Selez set, the last one in the table is the one remembered.
        For Each rowGr As DataRow In DsImport1.ImportGruppi.Rows
            If rowGr("Selez") Then
                intForID = rowGr("ForID")
                strImportGruppo = rowGr("ImportGruppo")
            End If
        Next
        ' Cleared before filling so rows removed from the database do not linger beside the fresh
        ' ones.
        DsImport1.TabArtGruppi.Clear()
        DsImport1.TabMisure.Clear()
        DsImport1.TabColori.Clear()
        DsImport1.TabListePrezzi.Clear()
        'Generale
        Me.daMisure.Fill(Me.DsImport1.TabMisure)
        Me.daTabArtGruppi.Fill(Me.DsImport1.TabArtGruppi)
        Me.daColori.Fill(Me.DsImport1.TabColori)
        Me.daListePrezzi.Fill(Me.DsImport1.TabListePrezzi)
        ChkImportColori()
        ' Reloads import groups for the current supplier, which can reset the Selez flags restored
        ' further down.
        If Me.ComboFornitore.SelectedValue IsNot Nothing Then
            LoadTabImportGruppi(Me.ComboFornitore.SelectedValue)
        End If
        If revComboBoxListino > "" Then
            ' Restored by exact text match; FindStringExact returns -1 when nothing matches, which
            ' leaves no item selected.
            Me.ComboListino.SelectedIndex = Me.ComboListino.FindStringExact(revComboBoxListino)
        End If
        If strImportGruppo > "" Then
            ' Looked up by its key (ForID, ImportGruppo); if the group no longer exists, no row
            ' ends up selected.
            Dim rowImportgr As DataRow = DsImport1.ImportGruppi.FindByForIDImportGruppo(intForID, strImportGruppo)
            If rowImportgr IsNot Nothing Then
                rowImportgr.Item("Selez") = True
            End If
        End If
        ' Rebuilt on each reload; maps the numeric value of each numeric measure ID to its
        ' original text. IDs "05" and "5" both parse to 5, so only the first one met is kept, with
        ' text "05".
        hashMisID = New Hashtable
        For Each rowMis As DataRow In DsImport1.TabMisure.Rows
            If IsNumeric(rowMis("ID")) Then
                Dim IDMis As Single = Single.Parse(CStr(rowMis("ID")))
                If hashMisID(IDMis) Is Nothing Then
                    hashMisID.Add(IDMis, CStr(rowMis("ID")))
                End If
            End If
        Next

    End Sub
End Class
