' Fetches supplier orders with their detail lines and prints them. Load reads configuration, shows
' the print controls, loads tables, binds `bmTblMain` to the order header view and sets a default
' date range. LoadData then fills the header and detail tables, either for one order (when
' OrdineForID is above zero) or for the chosen period. The current header row goes to
' SetupOrdineToShow, which filters the details, rebuilds TblCompressa and enables or disables the
' per-customer options. PrintDirect prints a single order through a separate path. `bmTblMain` and
' TblCompressa must exist before LoadData runs, because LoadData detaches a handler from one and
' clears the other.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.CompilerServices
Imports Config

Partial Public Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridTextBoxColumn17 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn21 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents daClienti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents GroupPerCliente As System.Windows.Forms.GroupBox
    Friend WithEvents RadioOrdForRaggrup As System.Windows.Forms.RadioButton
    Friend WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Friend WithEvents CheckClientePiuPagine As System.Windows.Forms.CheckBox
    Friend WithEvents RadioOrdForPerCli As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSortGruppi As System.Windows.Forms.RadioButton
    Friend WithEvents DsOrdini1 As Ordini.dsOrdini
    Friend WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daClientiWeb As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlConnRemote As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daOrdiniWeb As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents CheckMagazzino As System.Windows.Forms.CheckBox
    Friend WithEvents GroupSetPeriodo As System.Windows.Forms.GroupBox
    Friend WithEvents butSetPeriodo As System.Windows.Forms.Button
    Friend WithEvents ButPeriodoOk As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupStampa As System.Windows.Forms.GroupBox
    Friend WithEvents SqlUpdateCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabColori As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents butPDF As System.Windows.Forms.Button
    Friend WithEvents CheckCliSoloNumero As System.Windows.Forms.CheckBox
    Friend WithEvents RadioSortGruppoColore As System.Windows.Forms.RadioButton
    Friend WithEvents butConfigSave As System.Windows.Forms.Button
    Friend WithEvents DataGridTextBoxColumn22 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents SqlDeleteCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents ImportColoriTableAdapter1 As Ordini.dsOrdiniForTableAdapters.ImportColoriTableAdapter

    ''' <summary>
    ''' Both branches of PrintDirect hand over this one document instance, so the preview and the
    ''' printer output come from the same event handlers.
    ''' </summary>
    Private WithEvents PrintDoc As PrintDocument 'NOTA:Non dichiarare variabili qui. PrintDocument puo' contenere al max solo "PrintPage, BeginPrint, e EndPrint"

    ''' <summary>
    ''' Must be set before the form loads, because Load and LoadData read it: above zero means
    ''' single-order mode, while zero or below means period mode.
    ''' </summary>
    Public Property OrdineForID As Integer
        Get
            Return _OrdineForID
        End Get
        Set(ByVal value As Integer)
            _OrdineForID = value
        End Set
    End Property

    Private Sub OrdFornitoriStampa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The header grid is shrunk to 60 and the detail grid takes the freed space. For example,
        ' a header grid 200 high gives difH = -140, so the detail grid moves up 140 and grows by
        ' 140.
        If _OrdineForID > 0 Then
            'Ordinario: caso di aggiornamento di un ordine solo, adatto opzioni alla uscita
            Dim difH = 60 - DataGridOrdiniFor.Height
            DataGridOrdiniForDetail.Location = New Point(DataGridOrdiniForDetail.Location.X, DataGridOrdiniForDetail.Location.Y + difH)
            With DataGridOrdiniForDetail
                .Height = .Height - difH
            End With
            DataGridOrdiniFor.Height = 60
        End If
        ReadConfiguration()

        SetupControlsAccordingCategory()

        LoadTables()

        'BIND CONTROLS TO DATA SOURCES
        bmTblMain = BindingContext(DataViewOrdiniFor)
        'ADDITIONAL INIT
        TblCompressa = DsOrdiniFor1.OrdiniForDetail.Clone 'Definisce un struttura identica alla Tabella originale ma senza dati

        ' The range runs from OrdVisualPeriodo days before now up to tomorrow, with the time of
        ' day included. With OrdVisualPeriodo = 30, it covers the last 30 days plus the rest of
        ' today.
        DateTimeDa.Value = Date.Now.AddDays(OrdVisualPeriodo * -1)
        DateTimeA.Value = Date.Now.AddDays(1)

        DefaultCheckFor = False
        CheckFornitore.Checked = DefaultCheckFor
        ' Both views are display-only, so the grids offer no new-row line.
        DataViewOrdiniFor.AllowNew = False
        DataViewOrdiniForDetail.AllowNew = False

        'FORMATTA STRUTTURA PRINCIPALE PER L'UTENTE
        DataGridTextBoxColumn7.Format = "0.00 €"
        ' These two columns get two decimals without the currency suffix used on column 7.
        DataGridTextBoxColumn19.Format = "0.00"
        DataGridTextBoxColumn20.Format = "0.00"

        'IMPOSTA GESTORE EVENTI PER EVENTI EVENTUALMENTE DA NOTIFICARE ALL'UTENTE
        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged

        ' Runs last, after the handler above is attached. LoadData detaches that handler for the
        ' duration of its fill and then reattaches it.
        LoadData()
    End Sub
    ''' <summary>
    ''' Repeats the setup steps of Load instead of calling LoadData, so the order must already be in
    ''' DsOrdiniFor1.OrdiniFor. If it is not, FindByID returns Nothing and the method stops after a
    ''' message.
    ''' </summary>
    Public Sub PrintDirect(ByVal OrdineID As Integer)
        DataViewOrdiniFor.RowFilter = "ID = " & OrdineID
        ' The ID is appended to DocsIdToPrint; earlier entries are not removed.
        DocsIdToPrint.Add(OrdineID)
        ReadConfiguration()
        SetupControlsAccordingCategory()
        LoadTables()


        bmTblMain = BindingContext(DataViewOrdiniFor)
        TblCompressa = DsOrdiniFor1.OrdiniForDetail.Clone

        drM = DsOrdiniFor1.OrdiniFor.FindByID(OrdineID)
        If drM Is Nothing Then
            MsgBox("Assertion failed(PrintDirect): OrdiniFor Rows is nothing!")
            Exit Sub
        End If
        SetupOrdineToShow(drM)


        'SE in Sviluppo o su Demo PC  visualizza anteprima prima di avviare la stampa 
        If Environment.CurrentDirectory.StartsWith(DevFolderPath) _
                          And Environment.MachineName = DevMachineName Then
            ' Show is not modal, so this method returns while the preview is still open.
            Dim dlg1 As New PrintPreviewDialog
            dlg1.Document = PrintDoc
            dlg1.Size = New Point(768, 1024)
            dlg1.Show()

        Else
            'In produzione stampa senza preview
            PrintDoc.PrinterSettings.Copies = Convert.ToInt16(NumericNbrOfCopies.Value)

            ' The dialog receives the document's own PrinterSettings object, so the printer and
            ' copies chosen in the dialog apply to PrintDoc.
            PrintDialog1.Document = PrintDoc
            PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
            'Lascia che l'utente verifichi le opzioni di stampa prima di stampare
            If PrintDialog1.ShowDialog = DialogResult.OK Then
                ' Printing happens only on OK; cancelling the dialog prints nothing.
                Dim Prt As New Printing
                Prt.PrintIncludeUnprintableBorders(PrintDoc, "Deu")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Refills the header and detail tables from the database and then shows the last header row
    ''' that the view exposes.
    ''' </summary>
    Private Sub LoadData()
        'Mod. 14/07/2016   Azione(-1 filtro per Documento aperto,  Altrimenti filtro per Periodo) 

        If _OrdineForID > 0 Then 'Ordinario: caso di aggiornamento di un ordine solo, adatto opzioni alla uscita
            ' In single-order mode the period options no longer apply and are disabled.
            GroupOptions.Enabled = False
            'Filtra Documento Aperto
            SqlSelectCommand1.CommandText = SqlSelectCommand1.CommandText.Substring(0, SqlSelectCommand1.CommandText.IndexOf(" WHERE")) _
                                            & " WHERE (Ordini.ID=" & _OrdineForID.ToString & ")"

            ' Each command's text is cut at its first " WHERE" and given an ID filter. For ID 42
            ' the tail becomes " WHERE (OrdineForID=42)". The text must contain " WHERE",
            ' otherwise IndexOf returns -1 and Substring throws. The change stays on the command,
            ' so a later call replaces the filter again.
            SqlSelectCommand2.CommandText = SqlSelectCommand2.CommandText.Substring(0, SqlSelectCommand2.CommandText.IndexOf(" WHERE")) _
                                            & " WHERE (OrdineForID=" & _OrdineForID.ToString & ")"

        Else  ' caso di STAMPA lista ordini
            'Filtra Documenti compresi Nel periodo selzionato
            SqlSelectCommand1.Parameters(0).Value = DateTimeDa.Value
            ' The date parameters are filled by index, so the order of the parameters in each
            ' command decides which date is the lower bound.
            SqlSelectCommand1.Parameters(1).Value = DateTimeA.Value
            SqlSelectCommand2.Parameters(0).Value = DateTimeDa.Value
            SqlSelectCommand2.Parameters(1).Value = DateTimeA.Value
        End If

        ' Detaching the handler keeps TblMain_PositionChanged from firing while the tables are
        ' cleared and half filled.
        RemoveHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged
        'RESETTA TABELLE DA RIEMPIRE
        TblCompressa.Clear()
        ' Detail rows are cleared before their headers and filled after them.
        DsOrdiniFor1.OrdiniForDetail.Clear()
        DsOrdiniFor1.OrdiniFor.Clear()

        Try
            ' A failed fill only shows its message; the method continues with whatever rows were
            ' loaded.
            daOrdiniFor.Fill(DsOrdiniFor1.OrdiniFor)
            daOrdiniForDetail.Fill(DsOrdiniFor1.OrdiniForDetail)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        AddHandler bmTblMain.CurrentChanged, AddressOf TblMain_PositionChanged

        ' The table can have rows while the view shows none, for example when a RowFilter hides
        ' them; the inner test covers that case by blanking the details.
        If DsOrdiniFor1.OrdiniFor.Rows.Count > 0 Then
            If bmTblMain.Count > 0 Then
                ' This selects the last row of the view; with 5 rows the position becomes 4.
                bmTblMain.Position = bmTblMain.Count - 1
                DataGridOrdiniFor.Select(bmTblMain.Position)
                Dim dr As DataRow = DirectCast(bmTblMain.Current, DataRowView).Row
                'SHOW DETAIL
                SetupOrdineToShow(dr)
            Else
                SetupOrdineToShow(Nothing)
            End If
        Else
            ' This branch does not call SetupOrdineToShow, so the detail grid keeps its current
            ' data source.
            MessageBox.Show("Keinen Eintrag gefunden", "Lieferantenbestellungen Abrufen-Drucken", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Nothing empties the detail display. A row filters the details to its ID, sets the caption,
    ''' rebuilds TblCompressa and sets the option checkboxes for the chosen print mode.
    ''' </summary>
    Private Sub SetupOrdineToShow(ByVal dr As DataRow)
        If dr Is Nothing Then
            ' Filtering on ID -1 leaves the detail view empty.
            DataViewOrdiniForDetail.RowFilter = "OrdineForID= -1"
            DataGridOrdiniForDetail.CaptionText = ""
            TblCompressa.Clear()
        Else
            DataViewOrdiniForDetail.RowFilter = "OrdineForID=" & dr("ID").ToString
            DataGridOrdiniForDetail.CaptionText = ("Bestellung Nr. " & dr("ID").ToString & " " & CDate(dr("data")).ToShortDateString & " ") + dr("RagioneSoc")
            'CREATES A DATATABLE "COMPESSED" WITH SUBTOTALS BY KIND OF ARTICLE
            LoadTblCompressa()
            'visualizza toggle per la stampa per cliente solo se risulta selezionata questa opzione
            If RadioOrdForPerCli.Checked Then
                'Inizializza le opzioni presenrti nel toggle
                CheckClientePiuPagine.Checked = CBool(ReadCfg("OrdClientePiuPagine"))
                ' Per-customer mode takes its two toggles from the saved configuration.
                CheckCliSoloNumero.Checked = CBool(ReadCfg("OrdCliSoloNumero"))
                'visualizza opzione val.ord.clienti senn visualizzata
                CheckClientePiuPagine.Enabled = True
                CheckCliSoloNumero.Enabled = True

                'opzioni non disponibili in questa modalita
                IsLoading = True
                ' IsLoading brackets the change to CheckMagazzino so that code reading the flag
                ' can tell a programmatic change from a user click.
                CheckMagazzino.Checked = False
                CheckMagazzino.Enabled = False
                IsLoading = False

                ' CliSort holds the customer-ID column name in per-customer mode and is emptied in
                ' the other modes.
                CliSort = "CliID"
            Else
                CheckClientePiuPagine.Checked = False
                CheckClientePiuPagine.Enabled = False

                CheckCliSoloNumero.Checked = False
                CheckCliSoloNumero.Enabled = False

                'opzione tariffe disponibile
                IsLoading = True
                CheckMagazzino.Enabled = True
                IsLoading = False

                CliSort = ""
            End If

        End If
        ' The grid is bound to TblCompressa, not DataViewOrdiniForDetail, and is made read-only;
        ' the row filter set above affects only that detail view.
        TblCompressa.DefaultView.AllowNew = False
        TblCompressa.DefaultView.AllowEdit = False
        DataGridOrdiniForDetail.DataSource = TblCompressa.DefaultView
    End Sub


    ''' <summary>
    ''' Shows the print-option group, the page setup group and the print, preview and PDF buttons,
    ''' with no condition checked first.
    ''' </summary>
    Private Sub SetupControlsAccordingCategory()

        GroupPrtOptions.Visible = True

        GroupSetupPage.Visible = True
        butStampa.Visible = True
        butPreview.Visible = True
        butPDF.Visible = True


    End Sub

End Class
