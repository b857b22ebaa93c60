' Prepares the automatic-invoicing form and validates edits to its billing plan. Load reads the
' stored settings into the configuration controls, fills the client, article, plan, plan-detail
' and auto-invoice tables, and builds the combo lists of open and upcoming due dates.
' ReadConfiguration must run before LoadData, because LoadData copies those control values into
' the defaults for new plan rows. The isLoading and isDeleting flags, together with the shared
' fields CurrCliRow and maxDataInizio, connect Load to the change handlers. Those handlers check
' client/contract pairs and TTMM due dates, recompute detail amounts and show or hide the
' unsaved-changes labels.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Esca.Facile
Imports DocSuite.Impex
Imports Normebex.Config
Imports DocSuite
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Drawing
Imports System.Drawing.Imaging
Imports Impostazioni
Imports ClientiFornitori
Imports System.Math
Imports ContabFatture
Imports TabVendite

Partial Public Class FattureAutoForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' isLoading stays true from before LoadData until after the enrichment loop. The change
    ''' handlers attached partway through therefore skip validation and keep the unsaved label
    ''' hidden while the tables are filled and RagioneSoc/isRID are written. A configuration error
    ''' still lets the form load; it only selects a different tab at the end.
    ''' </summary>
    Private Sub FattureAutoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim errConfig As String

        Dim IsDebug As Boolean = Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) _
            And Environment.MachineName = Cfg.DevMachineName

        Me.WindowState = FormWindowState.Normal

        ' Empty when every required setting was found; otherwise it holds the message the user has
        ' already been shown.
        errConfig = ReadConfiguration()

        isLoading = True

        LoadData()

        DGPianoCaptionText = labDataGridPiano.Text

        ' ReadConfiguration turns an empty load period into "0", so CInt gets a number in that
        ' case. A period of 30 puts both "from" pickers 30 days before now; 0 puts them at now.
        Dim giorniCarica As Integer = CInt(txbAutoFattCaricaPeriodo.Text)
        DateTimeDa.Value = Date.Now.AddDays(giorniCarica * -1)
        DateTimeProtDa.Value = Date.Now.AddDays(giorniCarica * -1)

        DateTimeProtA.Format = DateTimePickerFormat.Custom 'abilitiert im property page
        DateTimeProtA.CustomFormat = "dd.MM.yyyy HH:mm"

        DateTimeProtDa.Format = DateTimePickerFormat.Custom
        DateTimeProtDa.CustomFormat = "dd.MM.yyyy HH:mm"

        RidInfoDataGridViewComboBoxColumn.DataSource = arrRidSequenze

        'Die Ditta steht in tab AZ_DBInstall
        Dim keyNbr As String = Cfg.GetDittaKeyNbr
        ElrirenLogPath = Cfg.BelvevikAppDataFolderPath & "\ElrirenAutoFatt" & keyNbr & ".log"

        ' The main currency manager is kept so that OnTblMainPostionChanged can read the current
        ' plan row from it.
        bmTblMain = Me.BindingContext(PianoFatturazioneBindingSource)
        bmTblDetail = Me.BindingContext(PianoFattDetailBindingSource)

        ' These handlers are attached before the Fill calls, so they fire for every loaded row;
        ' isLoading being true makes them do nothing but hide the plan label.
        AddHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsFatture1.PianoFatturazione.RowChanged, AddressOf TblMain_RowChanged
        AddHandler DsFatture1.PianoFatturazione.ColumnChanged, AddressOf TblMain_ColumnChanged
        AddHandler DsFatture1.PianoFattDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsFatture1.PianoFattDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

        PianoFatturazioneTableAdapter.Fill(DsFatture1.PianoFatturazione)
        PianoFattDetailTableAdapter.Fill(DsFatture1.PianoFattDetail)
        Dim giorniIndietro As Integer = CInt(Me.txbAutoFattCaricaPeriodo.Text) * -1
        ' Plan and detail tables are loaded in full, but auto invoices only from the DateTimeDa
        ' value set above, passed as its string form.
        FattureAutoTableAdapter.FillByMaggDataEsecuz(DsFatture1.FattureAuto, CStr(DateTimeDa.Value))

        ' The client search group is enabled only when the plan binding holds more than two rows.
        If PianoFatturazioneBindingSource.Count > 2 Then
            GroupRicercaCliente.Enabled = True
        Else
            GroupRicercaCliente.Enabled = False
        End If

        ' For 12 bound rows the caption becomes the designer text followed by ": 12 Einträge".
        DGPianoTotalCount = PianoFatturazioneBindingSource.Count
        labDataGridPiano.Text = DGPianoCaptionText & ": " & DGPianoTotalCount.ToString & " Einträge"

        ' Each plan row takes the client name from Clienti and gets isRID set to True when that
        ' client's PagamentoID is "RID". This loop only sets the flag and never clears it. Rows
        ' whose client is missing keep their values.
        For Each currRow As DataRow In DsFatture1.PianoFatturazione.Rows
            Dim cliRow As DataRow
            cliRow = DsFatture1.Clienti.FindByID(CInt(currRow("CliID")))
            If Not cliRow Is Nothing Then
                currRow("RagioneSoc") = cliRow("RagioneSoc")

                If cliRow("PagamentoID") IsNot DBNull.Value AndAlso cliRow("PagamentoID") = "RID" Then
                    currRow("isRID") = True
                End If

            End If
            Dim currDtInizio As Date
            ' DataInizio must be non-null in every loaded plan row, since CDate of DBNull throws
            ' and would stop the load.
            currDtInizio = CDate(currRow("DataInizio"))
            ' maxDataInizio ends as the latest start date of the plan; ChkDataInizio compares
            ' against it.
            If currDtInizio > maxDataInizio Then
                maxDataInizio = currDtInizio
            End If
        Next

        ' True restricts the due-date list to auto invoices with no FatturaID yet. Both lists are
        ' rebuilt as new ArrayList instances, which is why the combo data sources are assigned
        ' only afterwards.
        LoadComboScadenze(True)
        LoadArticoli()
        LoadNuoveScadenze()
        ComboScadenze.DataSource = arrScadenze
        ComboNuoveScadenze.DataSource = arrNuoveScadenze
        Me.butFattureDirectTest.Enabled = False
        Me.butFattureDirectExecute.Enabled = False
        PanelNuovaDataEsecuzione.Visible = False
        isLoading = False
        butCreaNuoveFattureAuto.Enabled = False
        ComboScadenze.Enabled = False
        ComboClienti.Enabled = False
        Me.RadioFattAutoAperte.Checked = True
        labFattAutoDaSalvare.Visible = False
        labPianoFatturazioneDaSalvare.Visible = False

        ' The configuration tab takes precedence: the empty-plan check below is skipped when a
        ' setting is missing.
        If errConfig <> "" Then
            TabControl1.SelectedIndex = 3
            Exit Sub
        End If

        If DsFatture1.PianoFatturazione.Count = 0 Then
            TabControl1.SelectedIndex = 1
        End If

    End Sub

    ''' <summary>
    ''' Points the shared SqlConn at the stored connection and gives it to all three table adapters
    ''' before any Fill, then copies each stored setting into its control. It returns "" on success,
    ''' the warning text when a required value is missing or zero, or the exception message; in both
    ''' failure cases a message box has already appeared.
    ''' </summary>
    Private Function ReadConfiguration() As String
        Dim errMess As String = ""
        Try
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")
            Me.PianoFatturazioneTableAdapter.Connection = SqlConn
            Me.PianoFattDetailTableAdapter.Connection = SqlConn
            Me.FattureAutoTableAdapter.Connection = SqlConn

            txbAutoFattScadenze.Text = CType(Ctl.CtlRead("StrAutoFattScadenze"), String)
            NumericAutoFattGiornoNotifica.Value = CType(Ctl.CtlRead("Int32AutoFattGiornoNotifica"), Decimal)
            NumericAutoFattGiorniDopoScad.Value = CType(Ctl.CtlRead("Int32AutoFattGiorniDopoScad"), Decimal)

            NumericRidGiorniDataScadenza.Value = CType(Ctl.CtlRead("Int32RidGiorniDataScadenza"), Decimal)

            txbAutoFattCaricaPeriodo.Text = CType(Ctl.CtlRead("StrAutoFattCaricaPeriodo"), String)
            CheckAutoFattEsecuzioneAuto.Checked = CBool(Ctl.CtlRead("BoolAutoFattEsecuzioneAuto"))

            CheckAutoFattEsecuzInTest.Checked = CBool(Ctl.CtlRead("BoolAutoFattEsecuzInTest"))
            ' When the setting is absent, "client plus contract" is chosen; the two radio buttons
            ' always end up opposite.
            If Ctl.CtlRead("BoolAutoFattSetCliInContratto") Is Nothing Then
                RadioKundePlusVertrag.Checked = True
            Else
                RadioKundePlusVertrag.Checked = CBool(Ctl.CtlRead("BoolAutoFattSetCliInContratto"))
            End If
            RadioKundeAlsVertrag.Checked = Not RadioKundePlusVertrag.Checked

            CheckAutoFattEsecuzAnticipata.Checked = CBool(Ctl.CtlRead("BoolAutoFattEsecuzAnticipata"))
            NumericAutoFattMaxGiorniAnti.Value = CType(Ctl.CtlRead("Int32AutoFattMaxGiorniAnti"), Decimal)

            txbRidCaricaPeriodo.Text = CType(Ctl.CtlRead("StrRidCaricaPeriodo"), String)

            ' This replacement runs before the required-settings check, so an empty load period
            ' never causes the warning.
            If txbAutoFattCaricaPeriodo.Text = "" Then
                txbAutoFattCaricaPeriodo.Text = "0"
            End If

            ' Required are the due-date text, the load period, a non-zero notification day, a
            ' non-zero RID due-day count and the RID load period. GiorniDopoScad and MaxGiorniAnti
            ' may be zero.
            If txbAutoFattScadenze.Text = "" Or txbAutoFattCaricaPeriodo.Text = "" Or NumericAutoFattGiornoNotifica.Value = 0 Or _
                NumericRidGiorniDataScadenza.Value = 0 Or txbRidCaricaPeriodo.Text = "" Then

                Dim ris_msgbox() As String = {"Eine oder mehrere Konfigurationsdaten fehlen!" & vbCrLf & "Sie werden auf die Konfigurationsseite weitergeleitet, um die Daten einzugeben.", "Konfigurationsdaten"}
                MessageBox.Show(ris_msgbox(0), ris_msgbox(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                errMess = ris_msgbox(0)

            End If

            ' The RID root directory is not required; when empty it falls back to the user's
            ' Documents folder.
            txbRidRootDirectory.Text = CType(Ctl.CtlRead("StrRidRootDirectory"), String)
            If txbRidRootDirectory.Text = "" Then
                txbRidRootDirectory.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            End If


        Catch ex As Exception
            ' An exception stops the reading at the failing setting, so every control after it
            ' keeps its designer value.
            MsgBox(ex.Message)
            errMess = ex.Message
        End Try

        Return errMess
    End Function

    ''' <summary>
    ''' Builds the fixed sequence list for the grid's combo column and adds a placeholder client
    ''' with ID 0 named "-- Alle --". The binding filter hides that placeholder and every client
    ''' whose Status is above 1. It then sets the defaults for new plan rows from the configuration
    ''' controls.
    ''' </summary>
    Private Sub LoadData()
        arrRidSequenze = New ArrayList
        arrRidSequenze.Add("RCUR")
        arrRidSequenze.Add("OOFF")
        arrRidSequenze.Add("FRST")
        arrRidSequenze.Add("FNAL")

        Dim labAlle As String = "-- Alle --"
        daClienti.Fill(DsFatture1.Clienti)
        CurrCliRow = DsFatture1.Clienti.NewRow
        With CurrCliRow
            .Item("ID") = 0
            .Item("DittaID") = ""
            .Item("Piva") = ""
            .Item("RagioneSoc") = labAlle
            .Item("Status") = 0
        End With

        DsFatture1.Clienti.Rows.Add(CurrCliRow)
        ClientiBindingSource.Filter = "Status <=1 AND RagioneSoc <> '" & labAlle & "'"

        ComboClienti.SelectedIndex = 0

        ' DateTime.Now is evaluated once here, so every plan row added later defaults to the
        ' moment the form loaded, not the moment the row was added.
        DsFatture1.PianoFatturazione.Columns("DataInizio").DefaultValue = DateTime.Now
        DsFatture1.PianoFatturazione.Columns("ContentImage").DefaultValue = ImageButtons.Images(1)
        DsFatture1.PianoFatturazione.Columns("Periodicita").DefaultValue = txbAutoFattScadenze.Text
        DsFatture1.PianoFatturazione.Columns("GiorniNotifica").DefaultValue = NumericAutoFattGiornoNotifica.Value


        daSelArt.Fill(DsFatture1.SelArt)

    End Sub
    ''' <summary>
    ''' Rebuilds arrScadenze with "-- Alle --" first, followed by the DataEsecuzione of each
    ''' non-deleted auto invoice. When ChkFatturaID is true, only invoices without a FatturaID are
    ''' included. A date is skipped only when it equals the one added just before it. For example,
    ''' rows dated 01.03, 01.03, 01.04, 01.03 give 01.03, 01.04, 01.03.
    ''' </summary>
    Private Sub LoadComboScadenze(ByVal ChkFatturaID As Boolean)
        Dim currDate As DateTime
        Dim currRow As System.Data.DataRow

        arrScadenze = New ArrayList

        arrScadenze.Add("-- Alle --")
        currDate = Nothing
        For Each currRow In DsFatture1.FattureAuto
            If Not currRow.RowState = DataRowState.Deleted Then
                If Not ChkFatturaID OrElse currRow("FatturaID") Is DBNull.Value Then
                    If currDate <> currRow("DataEsecuzione") Then
                        currDate = CDate(currRow("DataEsecuzione"))
                        arrScadenze.Add(currDate)
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies DescDeu from the first SelArt row with the same ModID into each detail row's ModDesc.
    ''' Rows with a null or unknown ModID keep their ModDesc.
    ''' </summary>
    Private Sub LoadArticoli()
        Dim currRow As System.Data.DataRow
        Dim dataView As DataView

        dataView = New DataView(DsFatture1.SelArt)
        For Each currRow In DsFatture1.PianoFattDetail
            If Not currRow("ModID") Is DBNull.Value Then
                dataView.RowFilter = "ModID = '" & currRow("ModID") & "'"
                If dataView.Count > 0 Then
                    Dim dataRowView As DataRowView
                    dataRowView = dataView.Item(0)
                    currRow("ModDesc") = dataRowView("DescDeu")
                End If
            End If
        Next
        ' Commits the filled descriptions so they do not count as edits; this also commits any
        ' other pending detail change, so it suits only a freshly loaded table.
        DsFatture1.PianoFattDetail.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Collects upcoming due dates from the active plan rows. Each comma-separated DDMM entry is
    ''' placed in the reference year, or in the next year when its month lies more than two months
    ''' before the reference month. A date is kept when it is 0 to notifica days after currDate. For
    ''' example, on 15 November with GiorniDopoScad 0, "1001" gives 10 January of next year, kept
    ''' when notifica is 60. "0110" gives 1 October this year, a negative difference, so it is
    ''' dropped.
    ''' </summary>
    Private Sub LoadNuoveScadenze()
        Dim currDate As DateTime = DateTime.Now
        Dim giorniDopoScad As Integer = 0

        If NumericAutoFattGiorniDopoScad.Value > 0 Then
            giorniDopoScad = Convert.ToInt32(NumericAutoFattGiorniDopoScad.Value)
            currDate = currDate.AddDays(giorniDopoScad * -1)
        End If

        Dim mese As Integer = currDate.Month
        Dim anno As Integer
        Dim delimit() As Char = {","}
        Dim giorniMin As Integer = 0
        Dim notifica As Integer = Convert.ToInt32(NumericAutoFattGiornoNotifica.Value)
        Dim intervalli As String() = Nothing

        arrNuoveScadenze = New ArrayList
        arrNuoveScadenzeKeys = New ArrayList

        For Each currRow As System.Data.DataRow In DsFatture1.PianoFatturazione
            If CBool(currRow("isAttivo")) Then
                intervalli = CStr(currRow("Periodicita")).Split(delimit, StringSplitOptions.RemoveEmptyEntries)
                If currRow("GiorniNotifica") IsNot DBNull.Value Then
                    ' Widened by giorniDopoScad because currDate was moved back by the same number
                    ' of days. A row with no value uses the configured default.
                    notifica = CInt(currRow("GiorniNotifica")) + giorniDopoScad
                Else
                    notifica = Convert.ToInt32(NumericAutoFattGiornoNotifica.Value)
                End If
                For i As Integer = 0 To intervalli.Length - 1
                    ' An entry must have at least two digits before the month digits; a shorter or
                    ' non-numeric entry throws here, and this method has no Catch.
                    Dim giorno As Integer = CInt(intervalli(i).Substring(0, 2))
                    Dim meseScad As Integer = CInt(intervalli(i).Substring(2))
                    Dim calcData As Date

                    ' With mese 1 or 2 the bound is 0 or less, so no entry moves to the next year;
                    ' with mese 11, months 1 to 8 do.
                    If meseScad < mese - 2 Then
                        anno = currDate.Year + 1
                    Else
                        anno = currDate.Year
                    End If
                    ' A day past the end of the month in that year, such as "2902" in a non-leap
                    ' year, is moved to the last day of that month.
                    giorno = Math.Min(giorno, Date.DaysInMonth(anno, meseScad))
                    calcData = New Date(anno, meseScad, giorno)

                    Dim dataDifferenza As Long
                    dataDifferenza = DateDiff(DateInterval.Day, currDate, calcData)

                    If dataDifferenza >= giorniMin Then
                        If dataDifferenza <= notifica Then
                            'qui compare il limite filtro giorni notifica anticipo
                            Dim notDate As Date
                            notDate = New Date(anno, meseScad, giorno)
                            ' arrNuoveScadenze keeps each date once for the combo.
                            ' arrNuoveScadenzeKeys gets one entry per matching plan row and date,
                            ' in plan order, so the same date can appear under several clients.
                            If Not arrNuoveScadenze.Contains(notDate) Then
                                arrNuoveScadenze.Add(notDate)
                            End If
                            ' The date part uses the current culture's short date format.
                            arrNuoveScadenzeKeys.Add(notDate.ToShortDateString() & "|" & CStr(currRow("CliID")) & "|" & CStr(currRow("ContrattoID")))
                        End If
                    End If
                Next
            End If
        Next
        ' All elements are Date values, so the default comparer sorts them chronologically.
        arrNuoveScadenze.Sort()
    End Sub
    ''' <summary>
    ''' Colours each result line by its first two characters: "! " red, "-&gt;" orange, "? " blue,
    ''' "&gt; " gray and "- " green. Any other line is black. Index -1 (no item) draws nothing.
    ''' </summary>
    Private Sub ListBoxResult_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles ListBoxResult.DrawItem
        Dim myBrush As Brush
        If e.Index > -1 Then
            e.DrawBackground()
            myBrush = Brushes.Black
            If CStr(ListBoxResult.Items(e.Index)).StartsWith("! ") Then
                myBrush = Brushes.Red
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("->") Then
                myBrush = Brushes.Orange
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("? ") Then
                myBrush = Brushes.Blue 'Operatore
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("> ") Then
                myBrush = Brushes.Gray
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("- ") Then
                myBrush = Brushes.Green
            End If

            e.Graphics.DrawString(CStr(ListBoxResult.Items(e.Index)), e.Font, myBrush, _
                New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            e.DrawFocusRectangle()

        End If
    End Sub
    Private Sub ListBoxLogs_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles ListBoxLogs.DrawItem
        Dim myBrush As Brush
        Dim myItem As String
        If e.Index > -1 Then
            e.DrawBackground()
            myBrush = Brushes.Black
            ' The marker is read at characters 21 and 22, so every log entry needs at least 23
            ' characters or Substring throws. This list has no "? " case, so such lines stay
            ' black.
            myItem = CStr(ListBoxLogs.Items(e.Index)).Substring(21, 2)
            If myItem = "! " Then
                myBrush = Brushes.Red
            ElseIf myItem = "->" Then
                myBrush = Brushes.Orange
            ElseIf myItem = "> " Then
                myBrush = Brushes.Gray
            ElseIf myItem = "- " Then
                myBrush = Brushes.Green
            End If

            e.Graphics.DrawString(CStr(ListBoxLogs.Items(e.Index)), e.Font, myBrush, _
                New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            e.DrawFocusRectangle()
        End If
    End Sub
    ''' <summary>
    ''' Moving in the plan grid refilters the details first, then disables the detail grid on every
    ''' move.
    ''' </summary>
    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
        OnTblMainPostionChanged()
        'NEU
        DataGridVPianoDetail.Enabled = False
    End Sub
    ''' <summary>
    ''' A new, unsaved plan row gets the filter "CliID = -1", which matches no detail unless one has
    ''' that ID. A saved row shows only the details with its own client and contract. The table
    ''' count check avoids reading Current when the plan is empty.
    ''' </summary>
    Private Sub OnTblMainPostionChanged()
        Dim currRowView As System.Data.DataRowView

        If DsFatture1.PianoFatturazione.Count > 0 Then
            currRowView = bmTblMain.Current
            If currRowView.IsNew Then
                PianoFattDetailBindingSource.Filter = "CliID = -1"
            Else
                PianoFattDetailBindingSource.Filter = "CliID = " & CStr(currRowView("CliID")) & " AND " & "ContrattoID = '" & CStr(currRowView("ContrattoID")) & "'"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Skipped while loading or deleting. The pair error is stored on column ordinal 1 and the
    ''' Periodicita error on ordinal 3, so changing the table's column order would move them.
    ''' </summary>
    Private Sub TblMain_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        If Not isLoading And Not isDeleting Then
            Dim arrPeriodicita As String()
            Dim delimit() As Char = {","}

            If e.Column.ColumnName = "CliID" Or e.Column.ColumnName = "ContrattoID" Then
                If Not e.Row.Item("CliID") Is DBNull.Value AndAlso _
                    Not e.Row.Item("ContrattoID") Is DBNull.Value Then
                    Dim rowError As String
                    ' The pair counts as used whenever the primary-key lookup on CliID/ContrattoID
                    ' returns a row.
                    If DsFatture1.PianoFatturazione.FindByCliIDContrattoID(CInt(e.Row.Item("CliID")), CStr(e.Row.Item("ContrattoID"))) IsNot Nothing Then
                        rowError = "Die Kombination Kunde/Vetragsnummer '" & CStr(e.Row.Item("CliID")) & "/" & CStr(e.Row.Item("ContrattoID")) & "' ist bereits verwendet worden. Ändern Sie die Vertragsnummer."
                        e.Row.SetColumnError(1, rowError)
                    Else
                        ' Only the client/contract error is cleared, so a Periodicita error set
                        ' earlier stays.
                        e.Row.SetColumnError(1, "")
                    End If
                    ' isRID is recomputed from the client's PagamentoID only when there is no pair
                    ' error. Unlike Load, this can also turn the flag back to False.
                    If e.Row.GetColumnError(1) = "" Then
                        Dim isRID As Boolean
                        CurrCliRow = DsFatture1.Clienti.FindByID(CInt(e.Row("CliID")))
                        isRID = CType(e.Row("isRID"), Boolean)
                        If Not CurrCliRow Is Nothing AndAlso Not CurrCliRow("PagamentoID") Is DBNull.Value AndAlso _
                            CurrCliRow("PagamentoID") = "RID" Then

                            isRID = True

                        Else
                            isRID = False
                        End If

                        If isRID <> CType(e.Row("isRID"), Boolean) Then
                            ' Detaching this handler while isRID is written keeps that write from
                            ' re-entering the handler.
                            RemoveHandler DsFatture1.PianoFatturazione.ColumnChanged, AddressOf TblMain_ColumnChanged

                            e.Row.Item("isRID") = isRID

                            AddHandler DsFatture1.PianoFatturazione.ColumnChanged, AddressOf TblMain_ColumnChanged
                        End If
                    End If
                End If

            End If
            ' maxDataInizio only grows. Lowering a start date or deleting the latest row leaves it
            ' unchanged.
            If e.Column.ColumnName = "DataInizio" Then
                Dim newDataInizio As Date

                newDataInizio = CDate(e.Row.Item("DataInizio"))

                If newDataInizio > maxDataInizio Then
                    maxDataInizio = newDataInizio
                End If

            End If
            If e.Column.ColumnName = "Periodicita" Then
                If e.Row.Item("Periodicita") IsNot DBNull.Value Then
                    Try
                        ' Split keeps empty entries here, unlike LoadNuoveScadenze. "0101,,0203"
                        ' therefore has a zero-length entry and gets the TTMM format error.
                        arrPeriodicita = CStr(e.Row.Item("Periodicita")).Split(delimit)
                        For i As Integer = 0 To arrPeriodicita.Length - 1
                            If arrPeriodicita(i).Length = 4 Then
                                Dim strData As DateTime
                                ' Building the date is the validation itself: an impossible day or
                                ' month throws and lands in the Catch. For example, "2902" fails
                                ' in a non-leap year. A valid entry clears the Periodicita error again.
                                strData = New Date(DateTime.Now.Year, CInt(arrPeriodicita(i).Substring(2, 2)), CInt(arrPeriodicita(i).Substring(0, 2)))
                                e.Row.SetColumnError(3, "")
                            Else
                                Dim rowError As String
                                rowError = "Rechnung-Fälligkeiten Format-Fehler (TTMM)"
                                e.Row.SetColumnError(3, rowError)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                        Dim rowError As String
                        rowError = "Fehler in der Angabe der Rechnung-Fälligkeiten: Format TTMM,TTMM ..."
                        e.Row.SetColumnError(3, rowError)
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' When the grid is entered on column 0 or 1 and the current plan row's pair already has detail
    ''' rows, the client and contract columns become read-only. Otherwise both stay editable. This
    ''' is decided only on entering the grid, for the row current at that moment.
    ''' </summary>
    Private Sub DataGridVPianoFatt_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridVPianoFatt.Enter
        If DsFatture1.PianoFatturazione.Count > 0 Then
            Dim currRowView As System.Data.DataRowView
            Dim currRow As DataRow
            Dim currColIndex As Integer

            currRowView = PianoFatturazioneBindingSource.Current
            currRow = currRowView.Row

            CliIDDataGridVComboBoxColumn.ReadOnly = False
            ContrattoIDDataGridViewTextBoxColumn.ReadOnly = False

            currColIndex = DataGridVPianoFatt.CurrentCell.ColumnIndex

            If currColIndex = 0 Or currColIndex = 1 Then
                If Not currRow("CliID") Is DBNull.Value AndAlso Not currRow("ContrattoID") Is DBNull.Value Then
                    Dim dataView As DataView
                    dataView = New DataView(DsFatture1.PianoFattDetail)
                    dataView.RowFilter = "CliID = " & CStr(currRow("CliID")) & " AND " & "ContrattoID = '" & CStr(currRow("ContrattoID")) & "'"
                    If dataView.Count > 0 Then
                        CliIDDataGridVComboBoxColumn.ReadOnly = True
                        ContrattoIDDataGridViewTextBoxColumn.ReadOnly = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Warns when the latest start date in the plan lies after the given date; equal or earlier
    ''' dates show nothing.
    ''' </summary>
    Private Sub ChkDataInizio(ByVal currDataInizio As Date)
        If maxDataInizio > currDataInizio Then
            Dim ris_msgbox() As String = {"Der Fakturierungsplan enthält Vertrag-Startdatum über das aktuelle Datum vom " & currDataInizio.ToShortDateString & String.Concat(vbCrLf, "Neue Einträge werden womöglich zwischen bestehenden Zeilen eingefügt! ", "Das Rechnungszeilen-Symbol muss möglicherweise zweimal angeklickt werden."), "Vertrag-Startdatum Kontrolle"}
            MessageBox.Show(ris_msgbox(0), ris_msgbox(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Which value the label shows depends on GetPianoFatturazioneChanges. While loading it is only
    ''' ever hidden.
    ''' </summary>
    Private Sub TblMain_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        If isLoading Then
            labPianoFatturazioneDaSalvare.Visible = False
        End If
        If Not isLoading And Not isDeleting Then
            Dim changes As Boolean

            changes = GetPianoFatturazioneChanges()
            If changes Then
                labPianoFatturazioneDaSalvare.Visible = True
            Else
                labPianoFatturazioneDaSalvare.Visible = False
            End If
        End If


    End Sub
    ''' <summary>
    ''' Same as TblMain_RowChanged, except that nothing is hidden while loading.
    ''' </summary>
    Private Sub TblDetail_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)

        If Not isLoading And Not isDeleting Then
            Dim changes As Boolean

            changes = GetPianoFatturazioneChanges()
            If changes Then
                labPianoFatturazioneDaSalvare.Visible = True
            Else
                labPianoFatturazioneDaSalvare.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes Importo when Prezzo or Quantita changes; for example, 12.50 × 4 gives 50.00.
    ''' Finally re-attaches the handler even when CDec fails on a null value, and that exception
    ''' then propagates.
    ''' </summary>
    Private Sub TblDetail_ColumnChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)

        If Not isLoading And Not isDeleting Then
            If e.Column.ColumnName = "Prezzo" Or e.Column.ColumnName = "Quantita" Then

                Dim currImporto As Decimal

                RemoveHandler DsFatture1.PianoFattDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

                Try
                    currImporto = CDec(e.Row.Item("Prezzo")) * CDec(e.Row.Item("Quantita"))
                    e.Row.Item("Importo") = currImporto
                Finally
                    AddHandler DsFatture1.PianoFattDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End Try
                DataGridVPianoDetail.Refresh()


            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up ModID in SelArt. On a match it writes the description into cell 3 and a computed
    ''' price into cell 5, then returns "". It returns the error text when the code is not in
    ''' SelArt, and "" with no change when ModID is null.
    ''' </summary>
    Private Function GetModData(ByVal ModID As Object, ByVal currGridRow As DataGridViewRow) As String
        Dim currError As String = ""
        If Not ModID Is DBNull.Value Then
            Dim dataView As DataView
            dataView = New DataView(DsFatture1.SelArt)
            dataView.RowFilter = "ModID = '" & CStr(ModID) & "'"
            If dataView.Count > 0 Then
                Dim dataRowView As DataRowView
                Dim objListino As String
                Dim simPrezzi As GetPrezzi.GetPrezzi

                dataRowView = dataView.Item(0)
                currGridRow.Cells.Item(3).Value = dataRowView("DescDeu")


                objListino = "BASE"
                ' The price list comes from CurrCliRow, the client row most recently looked up by
                ' LoadData or TblMain_ColumnChanged, and falls back to "BASE" when Listino is
                ' null. CurrCliRow must not be Nothing here.
                If Not CurrCliRow.Item("Listino") Is DBNull.Value Then objListino = CStr(CurrCliRow.Item("Listino"))

                simPrezzi = New GetPrezzi.GetPrezzi
                simPrezzi.ConnStr = SqlConn.ConnectionString
                simPrezzi.PrezziKeys.CodControl = CStr(dataRowView.Item("CodControl"))
                simPrezzi.PrezziKeys.TabID = objListino 'Unterschied Griff-Aluminio
                simPrezzi.PrezziKeys.ModID = CStr(dataRowView.Item("ModID"))
                simPrezzi.PrezziKeys.MisID = "-"
                simPrezzi.PrezziKeys.ColID = "-"
                simPrezzi.ChkZeroInSammel = True
                simPrezzi.ChkPrezzoAnno = "Prezzo"

                ' Prezzi computes the price from the keys set above; only PrezziImporti.Prezzo is
                ' used.
                simPrezzi.Prezzi()
                currGridRow.Cells.Item(5).Value = simPrezzi.PrezziImporti.Prezzo

            Else
                currError = "Kodex nicht vorhanden oder nicht erlaubt! (erlaubt sind nur Kodexe ohne Maß und Ausführung)"
            End If


        End If
        Return currError
    End Function

End Class
