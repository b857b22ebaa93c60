' Loads and manages the package-list form: it reads settings, fills the dataset tables for the
' chosen document type (Fatture or Bolle) and date range, and links each PacchiLista row back to
' its document. The constructor applies the configured culture before InitializeComponent. The
' Load handler then runs ReadConfiguration, LoadDataOnce and LoadData in that order, because later
' steps need the connection and settings made by earlier ones. Shared flags such as IsLoading make
' the PacchiLista event handlers ignore changes made while tables are refilled. Two combo boxes
' build a row filter on the active document binding source, and toolbar buttons are enabled
' according to the selected tab and any pending changes.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports System.Linq

Partial Public Class PackageListForm
    Inherits System.Windows.Forms.Form

    Private Cfg As New Config.Config
    Private DataListaBinding As New BindingSource
    Private WithEvents PrintDoc As New System.Drawing.Printing.PrintDocument
    Private DocPosition As New ArrayList
    Private BrushStd As New SolidBrush(Color.Black)
    ''' <summary>
    ''' Look-back window in days for the document selection; ReadConfiguration replaces it only when
    ''' the configured value is numeric.
    ''' </summary>
    Private PeriodoElab As Integer = 90
    Private DataPackListFilter As String = ""
    Private VettorePackListFilter As String = ""
    ''' <summary>
    ''' Divisor that turns length times width times height into VolumeKg in Tbl_ColumnChanged.
    ''' </summary>
    Private VolumeKgDivisor As Single = 6000
    ''' <summary>
    ''' Filter fragments, each empty or a single "column = 'value'" expression, that
    ''' BolleFattureFilterChanged joins into one row filter.
    ''' </summary>
    Private VettoreFilter As String = ""
    Private SpedNazFilter As String = ""

    Public Sub New()
        MyBase.New()
        ' Runs before InitializeComponent so the form's resources load under the configured UI
        ' culture.
        CfgCulture()
        ciEnUs = New CultureInfo("en-US")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MonoCompat.LookupComboBoxCell.Use(CliIDDataGridViewTextBoxColumn1)
        ' These calls follow InitializeComponent because the columns and the grid exist only after
        ' it has run.
        MonoCompat.LookupComboBoxCell.Use(FatturaIDPackListTextBoxColumn)
        MonoCompat.LookupComboBoxCell.Use(BollaIDPackListTextBoxColumn)
        MonoCompat.LookupComboBoxCell.Use(VettoreIDDataGridViewTextBoxColumn)
        MonoCompat.LookupComboBoxCell.Use(PackListIDDataGridViewTextBoxColumn)
        MonoCompat.LookupComboBoxCell.Use(VettoreIDDataGridViewTextBoxColumn2)
        MonoCompat.LookupComboBoxCell.Use(PackListIDDataGridViewTextBoxColumn1)
        MonoCompat.DataGridViewNewRow.Attach(DataGridVPackList)
    End Sub

    Private Sub CfgCulture()
        ' The culture name comes from the configuration and sets the thread's UI culture;
        ' VarCulture is derived from it by Cfg.
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

    Private Sub PackageListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        ' Must come first, since it sets the connection string used by every adapter and by
        ' LoadDataOnce's reader, and it sets the defaults read just below.
        ReadConfiguration()

        ' With the default PeriodoElab of 90, the range starts 90 days before now; the end is set
        ' one day ahead so documents from today fall inside the range.
        DateTimeDa.Value = Date.Now.AddDays(PeriodoElab * -1)
        DateTimeA.Value = Date.Now.AddDays(1)
        Dim Hgt As Integer = 442

        DataGridVBolle.Size = New System.Drawing.Size(DataGridVBolle.Width, Hgt)
        ' The Fatture grid is placed exactly over the Bolle grid and given the same size.
        DataGridVFatture.Location = DataGridVBolle.Location
        DataGridVFatture.Size = DataGridVBolle.Size

        ' LoadData picks the Fatture or Bolle branch from these radio buttons, so they are set
        ' before it runs.
        RadioBolle.Checked = IsDefDocBolle
        RadioFatture.Checked = IsDefDocFatture

        ' Lookup tables (countries, carriers, clients) are filled once here; LoadData fills only
        ' the date-dependent tables.
        LoadDataOnce()
        LoadData()

        DateTimeDataRitiro.CustomFormat = "dd.MM.yyyy HH:mm"

        ' Handlers are attached after the first load so that the initial fill does not trigger
        ' them.
        AddHandler DsPackageList1.PacchiLista.ColumnChanged, AddressOf Tbl_ColumnChanged
        AddHandler DsPackageList1.PacchiLista.PacchiListaRowDeleted, AddressOf Tbl_RowDeleted
        AddHandler DsPackageList1.PacchiLista.PacchiListaRowDeleting, AddressOf Tbl_RowDeleting
    End Sub

    Private Sub PackageListForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' GetChanges returns Nothing only when PacchiLista has no added, modified or deleted rows,
        ' so the prompt appears only when unsaved work exists; No is the default button and
        ' cancels the close.
        If DsPackageList1.PacchiLista.GetChanges() IsNot Nothing Then
            Dim msg As String = "Änderungen in den Paketlisten gehen verloren, fortfahren?"
            Dim capt As String = "Paketlisten"
            If MessageBox.Show(msg, capt, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ReadConfiguration()
        ' Any exception shows its message and skips every step after the one that failed; for
        ' example, CBool on an empty flag value throws, leaving margins and fonts unset.
        Try
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")
            FattureTableAdapter1.Connection = SqlConn
            BolleTableAdapter1.Connection = SqlConn
            TabVettoriTableAdapter1.Connection = SqlConn
            PacchiListaTableAdapter1.Connection = SqlConn
            ClientiTableAdapter1.Connection = SqlConn

            Dim strPeriodoElab As String = Cfg.ReadCfg("PackListPeriodoElab")
            ' A non-numeric or empty value keeps the default of 90 days and leaves the text box
            ' untouched.
            If strPeriodoElab <> "" AndAlso IsNumeric(strPeriodoElab) Then
                PeriodoElab = Integer.Parse(strPeriodoElab)
                txbPeriodoElab.Text = strPeriodoElab
            End If

            IsDefDocBolle = CBool(Cfg.ReadCfg("PackListDefDocBolle"))
            IsDefDocFatture = CBool(Cfg.ReadCfg("PackListDefDocFatture"))
            RadioDefDocBolle.Checked = IsDefDocBolle
            RadioDefDocFatture.Checked = IsDefDocFatture

            Dim strMargini As String = Cfg.ReadCfg("DefDocMargini")
            ' Without a stored value, a margin string of 6 on all four sides is used.
            If strMargini = "" Then
                strMargini = "6;6;6;6"
            End If
            PrintDoc.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(strMargini)
            ' Pages default to landscape orientation.
            PrintDoc.DefaultPageSettings.Landscape = True
            FontStd = New Config.Printing().GetFontFromText("Verdana;6,75;Regular")
            ' Shared string formats for right-aligned and centred text.
            FormatRight = New StringFormat
            FormatRight.Alignment = StringAlignment.Far

            FormatCenter = New StringFormat
            FormatCenter.Alignment = StringAlignment.Center

            PicturePath = Cfg.ReadCfg("PicturePath")
            DittaKeyNbr = Cfg.GetDittaKeyNbr()
            DittaKey = Cfg.ReadCfg("DittaKey")
            Dim Ctr As New Config.Control()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LoadDataOnce()
        IsLoading = True

        HashNazioni = New Hashtable
        Dim strSQLNazioni As String = "SELECT NazioneID, NazEUFormat, DescInternaz FROM TabNazioni"
        Dim cmdNazioni As New SqlCommand(strSQLNazioni, SqlConn)
        ' The connection is opened outside the Try, and the Finally closes it even if reading
        ' fails; a repeated DescInternaz makes Hashtable.Add throw an ArgumentException.
        SqlConn.Open()
        Try
            Using dr As SqlDataReader = cmdNazioni.ExecuteReader()
                While dr.Read()
                    HashNazioni.Add(dr("DescInternaz"), dr("NazioneID"))
                End While
            End Using
        Finally
            SqlConn.Close()
        End Try

        Me.TabVettoriTableAdapter1.Fill(Me.DsPackageList1.TabVettori)
        For Each drVett As DataRow In Me.DsPackageList1.TabVettori.Rows
            ' IxsatraID is reset to 0 on every carrier, and SetVettoriLista sets it to 1 for
            ' carriers that have lists. AcceptChanges clears the row state left by this reset.
            drVett("IxsatraID") = 0
        Next
        Me.DsPackageList1.TabVettori.AcceptChanges()

        ' Clients are needed by GetNazioneIDSpedizione as the fallback country source.
        Me.ClientiTableAdapter1.Fill(Me.DsPackageList1.Clienti)
        IsLoading = False
    End Sub

    Private Function LoadData() As Boolean
        ' IsLoading is True for the whole fill, so the PacchiLista handlers do nothing while rows
        ' are loaded and documents are linked.
        Cursor.Current = Cursors.WaitCursor
        IsLoading = True

        Dim DatiPackageListCompleti As Boolean = False

        ' Index 0 is the "-" entry meaning no country filter; country IDs are appended after the
        ' documents are scanned.
        ComboSpedNazione.Items.Clear()
        ComboSpedNazione.Items.Add("-")
        ComboSpedNazione.SelectedIndex = 0

        ' Only the active document table is cleared and refilled for the range; pack lists are
        ' fetched from the start date onward, so a list can refer to a document outside the
        ' current range.
        If RadioFatture.Checked Then
            DsPackageList1.Fatture.Clear()
            Me.FattureTableAdapter1.FillDaDataAData(Me.DsPackageList1.Fatture, DateTimeDa.Value, DateTimeA.Value)

            PacchiListaTableAdapter1.FillByDataDaFat(Me.DsPackageList1.PacchiLista, DateTimeDa.Value)
        ElseIf RadioBolle.Checked Then
            DsPackageList1.Bolle.Clear()
            Me.BolleTableAdapter1.FillDaDataAData(Me.DsPackageList1.Bolle, DateTimeDa.Value, DateTimeA.Value)

            PacchiListaTableAdapter1.FillByDataDaBol(Me.DsPackageList1.PacchiLista, DateTimeDa.Value)
        End If

        ' A new ArrayList is bound on every load; an ArrayList raises no change notifications, so
        ' ResetBindings is called later to show the dates added to it.
        ArrDataLista = New ArrayList
        DataListaBinding.DataSource = ArrDataLista
        ComboDataPackList.DataSource = DataListaBinding

        ' Stays True unless a pack list points to a document of the active type that cannot be
        ' found even by ID.
        DatiPackageListCompleti = True
        For Each drPL As DataRow In DsPackageList1.PacchiLista.Rows
            Dim DataLista As Date = drPL.Item("DataLista")
            ' Collects the distinct list dates; for example, three rows dated on two distinct days
            ' give two entries in the date combo.
            If Not ArrDataLista.Contains(DataLista) Then
                ArrDataLista.Add(DataLista)
            End If

            Dim drV As DataRow = DsPackageList1.TabVettori.FindByID(drPL.Item("VettoreID"))
            ' Every carrier that has at least one pack list gets its IxsatraID mark set.
            If drV IsNot Nothing Then
                SetVettoriLista(drV)
            End If

            If drPL.Item("FatturaID") IsNot DBNull.Value Then
                Dim drF As DataRow = DsPackageList1.Fatture.FindByID(drPL.Item("FatturaID"))
                ' A document outside the date range is fetched by ID and added to the table, so
                ' the link can still be made.
                If drF Is Nothing Then
                    FattureTableAdapter1.FillByID(DsPackageList1.Fatture, drPL.Item("FatturaID"))
                    drF = DsPackageList1.Fatture.FindByID(drPL.Item("FatturaID"))
                End If

                If drF IsNot Nothing Then
                    ' Only an unlinked document takes this list's ID, so the first pack list row
                    ' found for a document wins.
                    If drF.Item("PackListID") Is DBNull.Value Then
                        drF.Item("PackListID") = drPL.Item("ID")
                    End If
                Else
                    'fattura non in lista
                    If RadioFatture.Checked Then
                        DatiPackageListCompleti = False
                    End If
                End If
            End If

            If drPL.Item("BollaID") IsNot DBNull.Value Then
                Dim drB As DataRow = DsPackageList1.Bolle.FindByID(drPL.Item("BollaID"))
                If drB Is Nothing Then
                    BolleTableAdapter1.FillByID(DsPackageList1.Bolle, drPL.Item("BollaID"))
                    drB = DsPackageList1.Bolle.FindByID(drPL.Item("BollaID"))
                End If

                If drB IsNot Nothing Then
                    If drB.Item("PackListID") Is DBNull.Value Then
                        drB.Item("PackListID") = drPL.Item("ID")
                    End If
                Else
                    'bolla non in lista
                    If RadioBolle.Checked Then
                        DatiPackageListCompleti = False
                    End If
                End If
            End If
        Next

        ' Each document of the active type gets its SpedNazID, and each distinct ID is added once
        ' to the country combo.
        If RadioFatture.Checked Then
            For Each drF As DataRow In DsPackageList1.Fatture.Rows
                Dim SpedNazID As String = GetNazioneIDSpedizione(drF)

                ' A Nothing result occurs when the country text is not a key of HashNazioni.
                If SpedNazID Is Nothing OrElse SpedNazID = "" Then
                    MsgBox("SpedNazID is nothing fatturaNumero: " & drF("Numero").ToString())
                Else
                    drF("SpedNazID") = SpedNazID
                    If Not ComboSpedNazione.Items.Contains(SpedNazID) Then
                        ComboSpedNazione.Items.Add(SpedNazID)
                    End If
                End If
            Next
        ElseIf RadioBolle.Checked Then
            For Each drB As DataRow In DsPackageList1.Bolle.Rows
                Dim SpedNazID As String = GetNazioneIDSpedizione(drB)

                If SpedNazID Is Nothing OrElse SpedNazID = "" Then
                    MsgBox("SpedNazID is nothing bollaID: " & drB("ID").ToString())
                Else
                    drB("SpedNazID") = SpedNazID
                    If Not ComboSpedNazione.Items.Contains(SpedNazID) Then
                        ComboSpedNazione.Items.Add(SpedNazID)
                    End If
                End If
            Next
        End If

        IsLoading = False

        ' On success the date list is refreshed and the controls are unlocked; otherwise all
        ' loaded data is cleared and the user is asked to widen the date range.
        If DatiPackageListCompleti Then
            If ArrDataLista.Count > 0 Then
                DataListaBinding.ResetBindings(False)
            End If

            BuildListBoxPackList()
            SetControlsEnabledState(True)
            SetButSalvaEnabledState()
            Cursor.Current = Cursors.Default
        Else
            ClearData()
            Cursor.Current = Cursors.Default
            Dim msg As String = "Es konnten nicht alle erforderlichen Paketlistendaten geladen werden." & vbCrLf & _
                "Erweitern Sie den Zeitraum der Dokumentauswahl und versuchen Sie es nochmals!"
            Dim capt As String = "Lade Paketlistendaten"
            MessageBox.Show(msg, capt, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Return DatiPackageListCompleti
    End Function

    ''' <summary>
    ''' Returns the NazioneID for a document, "-" when no country text is found, or Nothing when the
    ''' text has no entry in HashNazioni.
    ''' </summary>
    Private Function GetNazioneIDSpedizione(ByVal drFB As DataRow) As String
        Dim NazSped As String = ""

        ' The country is read from the first bracketed part of SpedLoc, e.g. "Town [XX]" gives
        ' "XX".
        If drFB.Item("SpedLoc") IsNot DBNull.Value AndAlso CStr(drFB.Item("SpedLoc")).IndexOf("[") > -1 AndAlso CStr(drFB.Item("SpedLoc")).IndexOf("]") > -1 Then
            Dim SpedNaz As String = CStr(drFB.Item("SpedLoc"))

            Dim iPosParOpen As Integer = SpedNaz.IndexOf("[")
            Dim iPosParClose As Integer = SpedNaz.IndexOf("]")
            ' "[]" gives a difference of 1, and a "]" placed before "[" gives a negative
            ' difference; both leave NazSped empty so the client's country is used instead.
            If iPosParClose - iPosParOpen > 1 Then
                NazSped = SpedNaz.Substring(iPosParOpen + 1, iPosParClose - iPosParOpen - 1)
            Else
                'nazione non inserita
            End If
        End If

        If NazSped = "" Then
            ' Fallback: the country stored on the document's client.
            Dim drCli As DataRow = DsPackageList1.Clienti.FindByID(drFB("CliID"))
            If drCli IsNot Nothing Then
                NazSped = drCli("Nazione")
            End If
        End If

        Dim NazionePer As String = ""
        If NazSped <> "" Then
            ' The Hashtable indexer returns Nothing for a missing key, which LoadData reports.
            NazionePer = HashNazioni.Item(NazSped)
        Else
            NazionePer = "-"
        End If

        Return NazionePer
    End Function

    Private Sub ClearData()
        ' IsLoading is raised so that handlers checking it ignore this bulk clear.
        IsLoading = True
        ListBoxPackList.Items.Clear()
        DsPackageList1.Fatture.Clear()
        DsPackageList1.Bolle.Clear()
        DsPackageList1.PacchiLista.Clear()
        IsLoading = False

        ' Disabling the document controls re-enables the date selection group, so the user can
        ' change the range and load again.
        SetControlsEnabledState(False)
    End Sub

    Private Sub SetControlsEnabledState(ByVal State As Boolean)
        ' The selection group and the document controls are always in opposite states, so the date
        ' range stays fixed while data is loaded.
        GroupSelData.Enabled = Not (State)
        DataGridVBolle.Enabled = State
        DataGridVFatture.Enabled = State
        ComboVettoreDoc.Enabled = State
        butPackageList.Enabled = State
    End Sub

    Private Sub SetVettoriLista(ByVal drVett As DataRow)
        'Se non esiste lo inserisce come attivo
        If drVett("IxsatraID") = 0 Then
            drVett("IxsatraID") = 1
        End If
    End Sub

    Private Sub SetPackageListDefaultValues()
        ' New PacchiLista rows take the carrier and date selected in the combos, and start as
        ' neither Evaso nor Stampato.
        DsPackageList1.PacchiLista.Columns("VettoreID").DefaultValue = ComboVettorePackList.SelectedValue
        DsPackageList1.PacchiLista.Columns("DataLista").DefaultValue = ComboDataPackList.SelectedValue
        DsPackageList1.PacchiLista.Columns("Evaso").DefaultValue = False
        DsPackageList1.PacchiLista.Columns("Stampato").DefaultValue = False

        ' The pack list grid is enabled only when at least one list date exists.
        If ArrDataLista.Count > 0 Then
            DataGridVPackList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps each pack list row consistent with its document and computes VolumeKg from the
    ''' dimensions; it ignores events while IsLoading is True.
    ''' </summary>
    Private Sub Tbl_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If Not IsLoading Then
            ' A value set to DBNull triggers none of the updates below, but the toolbar state is
            ' still refreshed.
            If e.ProposedValue IsNot DBNull.Value Then
                'condizione che accade una sola volta
                RemoveHandler DsPackageList1.PacchiLista.ColumnChanged, AddressOf Tbl_ColumnChanged

                If e.Column.ColumnName = "FatturaID" Then
                    Dim drF As DataRow = DsPackageList1.Fatture.FindByID(e.Row.Item("FatturaID"))
                    If drF IsNot Nothing Then
                        ' Choosing a document copies its client onto the pack list row and points
                        ' the document's PackListID at this row.
                        e.Row.Item("CliID") = drF.Item("CliID")
                        If drF.Item("PackListID") Is DBNull.Value OrElse drF.Item("PackListID") <> e.Row.Item("ID") Then
                            drF.Item("PackListID") = e.Row.Item("ID")
                        End If
                        Me.DataGridVPackList.Refresh()
                    End If
                End If 'ColumnName = "FatturaID"

                If e.Column.ColumnName = "BollaID" Then
                    Dim drB As DataRow = DsPackageList1.Bolle.FindByID(e.Row.Item("BollaID"))
                    If drB IsNot Nothing Then
                        e.Row.Item("CliID") = drB.Item("CliID")
                        If drB.Item("PackListID") Is DBNull.Value OrElse drB.Item("PackListID") <> e.Row.Item("ID") Then
                            drB.Item("PackListID") = e.Row.Item("ID")
                        End If
                        Me.DataGridVPackList.Refresh()
                    End If
                End If 'ColumnName = "BollaID"

                If e.Column.ColumnName = "Lunghezza" _
                    Or e.Column.ColumnName = "Larghezza" _
                    Or e.Column.ColumnName = "Altezza" Then
                    ' VolumeKg is computed only when all three dimensions are present; e.g. 60 ×
                    ' 40 × 50 = 120000, divided by 6000, gives 20.
                    If e.Row.Item("Lunghezza") IsNot DBNull.Value _
                        AndAlso e.Row.Item("Larghezza") IsNot DBNull.Value _
                        AndAlso e.Row.Item("Altezza") IsNot DBNull.Value Then
                        e.Row.Item("VolumeKg") = CSng(e.Row.Item("Lunghezza") * e.Row.Item("Larghezza") * e.Row.Item("Altezza")) / VolumeKgDivisor
                        Me.DataGridVPackList.Refresh()
                    End If
                End If

                'ripristina rimozione
                AddHandler DsPackageList1.PacchiLista.ColumnChanged, AddressOf Tbl_ColumnChanged
            End If

            Me.SetButSalvaEnabledState()
        End If
    End Sub

    Private Sub Tbl_RowDeleting(ByVal sender As Object, ByVal e As dsPackageList.PacchiListaRowChangeEvent)
        'The RowDeleting event is raised before a row is marked for deletion.
        If Not IsLoading Then
            Dim dr As DataRow = Nothing
            If RadioFatture.Checked Then
                dr = DsPackageList1.Fatture.FindByID(e.Row.Item("FatturaID"))
            ElseIf RadioBolle.Checked Then
                dr = DsPackageList1.Bolle.FindByID(e.Row.Item("BollaID"))
            End If
            If dr IsNot Nothing Then
                dr("PackListID") = DBNull.Value
            End If

            ' A count of 1 means the row being deleted is the last one shown, so the entry for the
            ' whole list is removed from the list box.
            If Me.PacchiListaBindingSource.Count = 1 Then
                Dim drPL As DataRow = e.Row
                Dim drVett As DataRow = DsPackageList1.TabVettori.FindByID(drPL.Item("VettoreID"))
                ' Entry text is the list date in general ("g") format, a space and the carrier's
                ' RagioneSoc.
                Dim PackList As String = CDate(drPL.Item("DataLista")).ToString("g") & " " & drVett.Item("RagioneSoc")
                RemoveItemInListBoxPackList(PackList)
            End If
        End If
    End Sub

    Private Sub Tbl_RowDeleted(ByVal sender As Object, ByVal e As dsPackageList.PacchiListaRowChangeEvent)
        If Not IsLoading Then
            Me.SetButSalvaEnabledState()
        End If
    End Sub

    Private Sub DataGridVBolle_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridVBolle.DataError
        MessageBox.Show(e.Exception.Message, "Datenfehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub DataGridVFatture_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridVFatture.DataError
        MessageBox.Show(e.Exception.Message, "Datenfehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub DataGridVPackList_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridVPackList.DataError
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' An unparsable VolumeKg entry is replaced with DBNull before the message is shown (the
        ' parse error may come wrapped, e.g. as an ArgumentException around the FormatException).
        If e.ColumnIndex = 7 And TypeOf e.Exception.GetBaseException() Is FormatException Then
            'column 7: VolumeKg
            dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
        End If

        ' The message is shown for every data error, including after a VolumeKg value has been
        ' reset.
        MessageBox.Show(e.Exception.Message, "Datenfehler", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub SetButSalvaEnabledState()
        ' Tab 0 allows only cancel-edit; tab 1 enables buttons according to pending changes and
        ' visible rows; any other tab disables them all.
        If TabControl1.SelectedIndex = 0 Then
            ToolStripButSalva.Enabled = False
            ToolStripButUndo.Enabled = False
            ToolStripButCancella.Enabled = False
            ToolStripButCancelEdit.Enabled = True
            ToolStripButStampa.Enabled = False
            ToolStripButPDF.Enabled = False
            ToolStripButPreview.Enabled = False
        ElseIf TabControl1.SelectedIndex = 1 Then
            ToolStripButCancelEdit.Enabled = False
            Try
                ' Commits any pending grid edit first, so that GetChanges below sees it; a
                ' validation error is shown and the check still runs.
                PacchiListaBindingSource.EndEdit()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            If DsPackageList1.PacchiLista.GetChanges() IsNot Nothing Then
                ToolStripButSalva.Enabled = True
            Else
                ToolStripButSalva.Enabled = False
            End If

            ' Delete, undo, print, preview and PDF need at least one visible pack list row.
            If PacchiListaBindingSource.Count > 0 Then
                ToolStripButCancella.Enabled = True
                ToolStripButUndo.Enabled = True
                ToolStripButStampa.Enabled = True
                ToolStripButPreview.Enabled = True
                ToolStripButPDF.Enabled = True
            Else
                ToolStripButCancella.Enabled = False
                ToolStripButUndo.Enabled = False
                ToolStripButStampa.Enabled = False
                ToolStripButPreview.Enabled = False
                ToolStripButPDF.Enabled = False
            End If
        Else
            ToolStripButSalva.Enabled = False
            ToolStripButUndo.Enabled = False
            ToolStripButCancella.Enabled = False
            ToolStripButCancelEdit.Enabled = False
            ToolStripButStampa.Enabled = False
            ToolStripButPreview.Enabled = False
            ToolStripButPDF.Enabled = False
        End If
    End Sub

    Private Sub BolleFattureFilterChanged()
        ' Joins the two fragments with AND, e.g. "VettoreID = '5' AND SpedNazID = 'DE'"; with both
        ' empty the filter is cleared.
        Dim strFilterMain As String = VettoreFilter
        If SpedNazFilter > "" Then
            If strFilterMain > "" Then
                strFilterMain = strFilterMain + " AND "
            End If
            strFilterMain = strFilterMain + SpedNazFilter
        End If

        ' Only the binding source of the active document type is filtered.
        If RadioFatture.Checked Then
            FattureBindingSource.Filter = strFilterMain
        ElseIf RadioBolle.Checked Then
            BolleBindingSource.Filter = strFilterMain
        End If
    End Sub

    Private Sub ComboVettoreDoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboVettoreDoc.SelectedIndexChanged
        ' The "-" entry, or no selection, removes the carrier filter.
        If ComboVettoreDoc.SelectedIndex > -1 AndAlso ComboVettoreDoc.SelectedValue.ToString <> "-" Then
            VettoreFilter = "VettoreID = '" + ComboVettoreDoc.SelectedValue.ToString + "'"
        Else
            VettoreFilter = ""
        End If

        ' Changing the carrier resets the country combo to "-", which clears the country filter
        ' through its own handler when the index changes.
        If ComboSpedNazione.Items.Count > 0 Then
            ComboSpedNazione.SelectedIndex = 0
        End If

        BolleFattureFilterChanged()
    End Sub

    Private Sub ComboSpedNazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboSpedNazione.SelectedIndexChanged
        SpedNazFilter = ""
        ' Needs at least one country beyond the "-" entry and a selection past index 0.
        If ComboSpedNazione.Items.Count > 1 AndAlso ComboSpedNazione.SelectedIndex > 0 Then
            ' The combo text is the SpedNazID written into the documents by LoadData.
            SpedNazFilter = "SpedNazID = '" + ComboSpedNazione.Text + "'"
        End If
        BolleFattureFilterChanged()
    End Sub

    Private Sub PackageListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PackageListToolStripMenuItem.Click
        ' Raises BuildFromSelectedItems before calling BuildPackageList, and only when the active
        ' document grid has at least one selected row.
        If RadioFatture.Checked Then
            If DataGridVFatture.SelectedRows.Count > 0 Then
                BuildFromSelectedItems = True
                BuildPackageList()
            Else
                MsgBox("Nichts ausgewählt.")
            End If
        ElseIf RadioBolle.Checked Then
            If DataGridVBolle.SelectedRows.Count > 0 Then
                BuildFromSelectedItems = True
                BuildPackageList()
            Else
                MsgBox("Nichts ausgewählt.")
            End If
        End If
    End Sub

    Private Sub butPackageList_Click(sender As Object, e As EventArgs) Handles butPackageList.Click
        ' The button clears BuildFromSelectedItems before calling BuildPackageList, unlike the
        ' menu item, which sets it.
        BuildFromSelectedItems = False
        BuildPackageList()
    End Sub

End Class
