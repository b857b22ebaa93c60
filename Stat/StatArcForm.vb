' Exports archived sales rows for a chosen date range to an Excel workbook through COM interop. On
' load the form reads its settings from configuration and enables the export group only when
' archiving is switched on. Changing either date picker rebuilds the suggested file name and a
' date filter string. The Go button fills the SelArchivio table for the range and adjusts
' customer, document and euro fields in each row. It then passes the rows to WriteExcelFile, which
' writes one header row and one row per record, lists rows with missing codes, and saves a copy to
' the chosen path.
Imports System.IO
Imports System.Globalization
Imports System.Reflection
Imports Config
Imports System.Runtime.InteropServices.Marshal
Imports coscVisual = ControlsDorribex.coscVisual

Public Class StatArcForm

    ''' <summary>
    ''' LocCulture holds the culture code read from configuration; VarCulture is the value the
    ''' message selectors compare with "Ita" or "Deu" to pick Italian or German text.
    ''' </summary>
    Private LocCulture, VarCulture As String
    ''' <summary>
    ''' Built from the configured code repeated twice, so "de" gives "de-de" (culture names are
    ''' case-insensitive); only used for month abbreviations in the file name.
    ''' </summary>
    Private ciLoc As CultureInfo
    ''' <summary>
    ''' Fixed culture so the filter date text has the same layout whatever the user's language.
    ''' </summary>
    Private ciEnUs As CultureInfo
    Private Cfg As New Config.Config
    Private CurrDataBase As String
    ''' <summary>
    ''' Stays "(local)" unless configuration says this machine is not the server.
    ''' </summary>
    Private LocalServer As String = "(local)"
    Private DefExcelFileName As String
    Private ExcelFileName As String
    Private DateFilter As String
    Private IsArchActive As Boolean

    ''' <summary>
    ''' The culture is set before InitializeComponent so the UI culture is already in place when the
    ''' form's controls are created.
    ''' </summary>
    Public Sub New()

        ' Cultura
        CfgCulture()
        ciEnUs = New CultureInfo("en-US")

        InitializeComponent()

    End Sub

    Private Sub CfgCulture()
        ' Legge le impostazioni di lingua dal file di config e le imposta  
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)

        ciLoc = New CultureInfo(LocCulture & "-" & LocCulture)
    End Sub

    Private Sub StatForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SqlConn.ConnectionString = Cfg.ReadCfg("connection")

        Dim CurrDittaKeyNbr As String = Cfg.GetDittaKeyNbr

        ' The database name is a fixed prefix followed by the key number returned by
        ' configuration.
        CurrDataBase = "Dorribex" & CurrDittaKeyNbr

        If Cfg.ReadCfg("IsServer") = False Then LocalServer = Cfg.ReadCfg("ServerName")

        IsArchActive = Cfg.ReadCfg("ArchActive")

        ' Se l'archivio è attivato nelle impostazioni fa comparire la funzione
        StatEnabled()
        
        labDittaKey.Text = Cfg.ReadCfg("DittaKey")
        ' The trailing space separates the key from the date interval appended in
        ' SetExcelFileNameAndDBFilter.
        DefExcelFileName = labDittaKey.Text & " "
        ' DefExcelFileName must be set before these assignments, because when they change the
        ' picker values the ValueChanged handlers run and build the file name with that prefix.
        DateTimeDa.Value = New DateTime(Date.Now.Year, 1, 1)
        DateTimeA.Value = New DateTime(Date.Now.Year, 12, 31, 23, 59, 59)
        ' The default export folder is the user's personal documents folder.
        txbExcelPath.Text = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)


    End Sub

    Private Sub StatEnabled()

        Dim MsgDis As String = ""

        If IsArchActive = False Then
            Select Case VarCulture
                Case "Ita" : MsgDis = "Archivio statistiche non attivato! (vedi impostazioni -> Ordini-Vendite )"
                Case Else : MsgDis = "Verkaufsdatenarchivierung nicht aktiviert! (siehe Einstellungen -> Best-Verkauf)"
            End Select
        End If

        ' A string compared as greater than "" is true for any non-empty message, so the export
        ' group is disabled exactly when a message was chosen.
        If MsgDis > "" Then
            GroupExcelExport.Enabled = False
            labInfoStatus.Text = MsgDis
        Else
            GroupExcelExport.Enabled = True
            labInfoStatus.Text = ""
        End If

    End Sub

    Private Sub butExcelBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExcelBrowse.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txbExcelPath.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeDa.ValueChanged
        SetExcelFileNameAndDBFilter()
    End Sub

    Private Sub DateTimeA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeA.ValueChanged
        SetExcelFileNameAndDBFilter()
    End Sub

    Private Sub SetExcelFileNameAndDBFilter()

        ' The name is the month abbreviation in ciLoc followed by the last two digits of the year
        ' (Substring(2) of a four-digit year), for the start and end dates joined by an
        ' underscore.
        Dim IntervalExcelFileName As String = _
            DateTimeDa.Value.ToString("MMM", ciLoc) & DateTimeDa.Value.Year.ToString.Substring(2) & _
            "_" & DateTimeA.Value.ToString("MMM", ciLoc) & DateTimeA.Value.Year.ToString.Substring(2)

        ExcelFileName = DefExcelFileName & IntervalExcelFileName
        txbExcelFileName.Text = ExcelFileName

        ' The start is moved to 00:00:01 and the end to 23:59:59 of their days, so the filter
        ' covers whole days whatever time the pickers hold.
        Dim DateStart As New DateTime(DateTimeDa.Value.Year, DateTimeDa.Value.Month, DateTimeDa.Value.Day, 0, 0, 1)
        Dim DateEnd As New DateTime(DateTimeA.Value.Year, DateTimeA.Value.Month, DateTimeA.Value.Day, 23, 59, 59)
        ' Dates use the en-US general pattern (month/day/year with time) inside quotes, giving
        ' text such as DataDoc >= '...' AND DataDoc <= '...'.
        DateFilter = "DataDoc >= '" & DateStart.ToString("G", ciEnUs) & "' AND DataDoc <= '" & DateEnd.ToString("G", ciEnUs) & "'"

    End Sub

    Private Sub ErrMsgOfficeApplication(ByVal OfficeApp As String, ByVal ErrMsg As String)
        Dim MsgErr As String = ""
        Select Case VarCulture
            Case "Deu" : MsgErr = OfficeApp & " konnte nicht gestartet werden!" & vbCrLf & _
                                  "Möglicherweise ist " & OfficeApp & " auf Ihrem Computer nicht installiert." & vbCrLf & _
                                  "Wenn Sie " & OfficeApp & " installiert haben und trotzdem diese Meldung erhalten," & vbCrLf & _
                                  "so übermitteln Sie folgende Fehlermeldung an den Dorribex Hersteller" & vbCrLf & _
                                  "FehlerMeldung:" & vbCrLf & ErrMsg
            Case Else : MsgErr = "Non é stato possibile eseguire " & OfficeApp & "!" & vbCrLf & _
                                  "Probabilmente " & OfficeApp & " non è stato installato su questo computer." & vbCrLf & _
                                  "Se " & OfficeApp & " è stato installato e nonostante ció appare questo messaggio," & vbCrLf & _
                                  "comunicate il seguente messaggio al produttore Dorribex" & vbCrLf & _
                                  "Messagio di errore:" & vbCrLf & ErrMsg
        End Select

        MessageBox.Show(MsgErr, "Check Office Application", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

    ''' <summary>
    ''' Marking the workbook as saved keeps Quit from asking about unsaved changes; the COM objects
    ''' are then released so the Excel process is not kept alive by this form's references.
    ''' </summary>
    Private Sub QuitExcel(ByVal ExcelApp As Microsoft.Office.Interop.Excel.Application, ByVal ExcelWorkbook As Microsoft.Office.Interop.Excel.Workbook)
        ExcelWorkbook.Saved = True
        ExcelApp.Quit()
        If IsComObject(ExcelWorkbook) Then ReleaseComObject(ExcelWorkbook)
        If IsComObject(ExcelApp) Then ReleaseComObject(ExcelApp)
    End Sub

    ''' <summary>
    ''' Returns True only after the workbook copy is saved; it returns False when Excel cannot
    ''' start, a sheet cannot be obtained, the user declines after the missing-code list, or saving
    ''' fails.
    ''' </summary>
    Private Function WriteExcelFile(ByVal DestFile As String) As Boolean

        Dim MsgInfo() As String = {"", "Erstelle Excel Datei"}
        Dim ErrList As New List(Of String)
        Dim RetOk As Boolean = False
        ' The bar was stepped during preprocessing in butGo_Click, so it restarts here and steps
        ' once per exported row.
        ProgressBarExport.Value = 0

        Dim ExcelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()

        If ExcelApp Is Nothing Then
            MsgBox("ERROR: EXCEL couldn't be started!")
            Environment.ExitCode = 0
            Exit Function
        End If

        Dim ExcelWorkbook As Microsoft.Office.Interop.Excel.Workbook = ExcelApp.Workbooks.Add(Missing.Value)
        Dim ExcelWorksheets As Microsoft.Office.Interop.Excel.Sheets = ExcelWorkbook.Worksheets
        Dim ExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        ' The order of these field names fixes the columns A to Z, and DescColNames must list the
        ' 26 headers in the same order; for example ImportoEuro is the 15th name and lands in
        ' column O.
        Dim ColNames() As String = {"CauDeu", "DataOperaz", "DataDoc", "NumDoc", _
                                    "CliID", "RagioneSoc", "ModID", "MisID", "ColID", "Quantita", "Prezzo", "Importo", "Valuta", "Cambio", "ImportoEuro", _
                                    "DescMod", "DescMis", "DescCol", "Gruppo", "Note", "TabID", "Sconto", "Cap", "Localita", "Provincia", "Nazione"}

        Dim DescColNames(22) As String
        Select Case VarCulture
            Case "Ita" : DescColNames = "Documento,DataOperazione,DataDocumento,NumDoc,CodCli,Cliente,Articolo,Misura,Finitura,Quantità,Prezzo,Importo,Val,Cambio,ImportoEuro,Descrizione,DescMisura,DescFinitura,Gruppo,Note,Listino,Sconto,Cap,Località,Provincia,Nazione".Split(",")
            Case Else : DescColNames = "Dokument,Operationsdatum,Dokumentdatum,Dok.Nr,K.Nr,Kunde,Artikel,Mass,Ausf,Menge,Preis,Betrag,Val,Kurs,BetragEuro,Beschreibung,Massbeschreibung,Ausführungsbesch.,Gruppe,Noten,Preisliste,Skonto,PLZ,Ortschaft,Provinz,Land".Split(",")
        End Select

        Dim NewSheet As Boolean = True
        Dim SheetNbr As Integer = 0
        Dim RowNbr As Integer = 0
        ' NewSheet becomes False after the first row and is never reset, so the header is written
        ' once and every record goes to the first sheet, starting at row 2.
        For Each RowExport As DataRow In DsStat1.SelArchivio.Rows

            If NewSheet = True Then

                SheetNbr += 1

                Try
                    ' A new workbook normally already has a first sheet; if indexing it throws, a
                    ' sheet is added instead.
                    ExcelWorksheet = CType(ExcelWorksheets(SheetNbr), Microsoft.Office.Interop.Excel.Worksheet)
                Catch ex As Exception
                    ExcelWorksheet = CType(ExcelWorkbook.Worksheets.Add(Missing.Value, _
                         Missing.Value, Missing.Value, Missing.Value), _
                          Microsoft.Office.Interop.Excel.Worksheet)
                End Try

                If ExcelWorksheet Is Nothing Then
                    MsgBox("Excel: cannot create a new Worksheet!")
                    QuitExcel(ExcelApp, ExcelWorkbook)
                    Exit Function
                End If

                ' Grassetto
                ExcelWorksheet.Range("A1", "Z1").Font.Bold = True

                ' colonne menù
                RowNbr = 1
                ' Header cells are 1-based in Excel while the array is 0-based, hence x - 1.
                For x = 1 To DescColNames.Length
                    ExcelWorksheet.Cells(RowNbr, x) = DescColNames(x - 1)
                Next x

            End If

            NewSheet = False
            RowNbr += 1
            For x = 1 To ColNames.Length
                Select Case ColNames(x - 1)
                    ' These code columns are written with a leading apostrophe so Excel keeps them
                    ' as text, which preserves leading zeros and avoids numeric conversion.
                    Case "ModID", "MisID", "ColID", "DescMis"
                        If RowExport(ColNames(x - 1)) Is DBNull.Value Then
                            ' A null code leaves the cell empty and records the row ID, document
                            ' date, operation date and customer number for the warning shown after
                            ' the loop.
                            ErrList.Add("Fehler in der Zeile ID = " & RowExport("ID").ToString & " des Domuents vom: " & CDate(RowExport("DataDoc")).ToString & " erstellt am: " & CDate(RowExport("DataOperaz")).ToString & " Kunde-Nr. " & RowExport("CliID").ToString)
                        Else
                            ExcelWorksheet.Cells(RowNbr, x).Value = "'" & CType(RowExport(ColNames(x - 1)), String)
                        End If
                    Case Else
                        ExcelWorksheet.Cells(RowNbr, x).Value = RowExport(ColNames(x - 1))
                End Select
            Next x

            ProgressBarExport.PerformStep()

        Next

        ' RowNbr is now the last data row, so each range spans from row 2 to the end; EntireColumn
        ' widens columns B–C, D–F, H–I, M–N and P to fit their contents.
        ExcelWorksheet.Range("B2", "C" & CStr(RowNbr)).EntireColumn.AutoFit()
        ExcelWorksheet.Range("D2", "F" & CStr(RowNbr)).EntireColumn.AutoFit()
        ExcelWorksheet.Range("H2", "I" & CStr(RowNbr)).EntireColumn.AutoFit()
        ExcelWorksheet.Range("M2", "N" & CStr(RowNbr)).EntireColumn.AutoFit()
        ExcelWorksheet.Range("P2", "P" & CStr(RowNbr)).EntireColumn.AutoFit()
        ' Colore sfondo cella
        ExcelWorksheet.Range("O2", "O" & CStr(RowNbr)).Interior.ColorIndex = 36

        If ErrList.Count > 0 Then
            ' At most 21 entries are listed: with 30 errors, Math.Min(29, 20) = 20, so indices 0
            ' to 20 are shown.
            For x = 0 To Math.Min(ErrList.Count - 1, 20)
                MsgInfo(0) &= ErrList(x) & vbCrLf
            Next
            MsgInfo(0) &= vbCrLf & "Soll die Exceldatei trotzdem erstellt werden?"
            ' The default button is No, so pressing Enter discards the workbook without saving.
            Select Case MessageBox.Show(MsgInfo(0), MsgInfo(1), MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
                Case System.Windows.Forms.DialogResult.No
                    QuitExcel(ExcelApp, ExcelWorkbook)
                    Exit Function
            End Select
        End If

        Try
            ' SaveCopyAs writes the file without changing the workbook's own state, and Saved =
            ' True lets Quit close Excel without prompting.
            ExcelWorkbook.Saved = True
            ExcelApp.UserControl = False
            ExcelApp.ActiveWorkbook.SaveCopyAs(DestFile)
            ExcelApp.Quit()
            ExcelWorksheet = Nothing
            ExcelWorkbook = Nothing
            ExcelApp = Nothing
            RetOk = True
        Catch ex As System.Runtime.InteropServices.COMException
            MsgInfo(0) = "Die Exceldatei '" & DestFile & "' konnte nicht gespeichert werden!" & vbCrLf & _
                         ex.Message
            MessageBox.Show(MsgInfo(0), "Export in Exceldatei", MessageBoxButtons.OK, MessageBoxIcon.Information)
            QuitExcel(ExcelApp, ExcelWorkbook)
        End Try

        Return RetOk

    End Function

    Private Sub butGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butGo.Click

        Dim xlsFile As String = txbExcelFileName.Text
        ' The extension check ignores case, so "Report.XLS" is not given a second extension.
        If Not xlsFile.ToLower.EndsWith(".xls") Then xlsFile &= ".xls"
        Dim xlsFilePath As String = txbExcelPath.Text & "\" & xlsFile

        ' The overwrite prompt defaults to No, so existing files are kept unless the user
        ' confirms.
        If File.Exists(xlsFilePath) Then
            Dim MsgInfo() As String = ("Die Exceldatei '" & xlsFilePath & "' ist bereits vohanden." & vbCrLf &
                                      "Datei überschreiben?|Export Exceldatei").Split("|")
            Select Case MessageBox.Show(MsgInfo(0), MsgInfo(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                Case System.Windows.Forms.DialogResult.No
                    Exit Sub
            End Select
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The query receives the raw picker values, not the whole-day bounds computed for
        ' DateFilter.
        SqlSelectCommand1.Parameters(0).Value = DateTimeDa.Value
        SqlSelectCommand1.Parameters(1).Value = DateTimeA.Value
        Me.DsStat1.SelArchivio.Clear()
        daSelArchivio.Fill(Me.DsStat1.SelArchivio)

        ' The estimate below and the bar maximum both use the row count returned by the fill.
        ProgressBarExport.Maximum = DsStat1.SelArchivio.Rows.Count
        ' Assumes about 11 rows per second. Example: 1500 rows give CInt(136.36) = 136 seconds,
        ' SecMin = 136 \ 60 = 2, and 16 seconds remain.
        Dim TotSec As Integer = CInt(DsStat1.SelArchivio.Rows.Count / 11)
        Dim SecMin As Integer = TotSec \ 60
        TotSec -= (SecMin * 60)
        labInfoExport.Text = DsStat1.SelArchivio.Rows.Count.ToString & " Einträge: zirka " & SecMin.ToString & " Minuten, " & TotSec.ToString & " Skunden"
        Me.Refresh()

        For Each RowAdd As DataRow In DsStat1.SelArchivio.Rows
            ' Negative document numbers and customer IDs, and the customer ID 99999, are cleared
            ' to null; clearing a customer also clears its company name so neither appears in the
            ' export.
            If RowAdd("NumDoc") IsNot DBNull.Value AndAlso RowAdd("NumDoc") < 0 Then RowAdd("NumDoc") = DBNull.Value
            If RowAdd("CliID") IsNot DBNull.Value AndAlso (RowAdd("CliID") < 0 Or RowAdd("CliID") = 99999) Then
                RowAdd("CliID") = DBNull.Value
                RowAdd("RagioneSoc") = DBNull.Value
            End If
            ' The euro amount is Importo divided by Cambio, e.g. 150 / 1.5 = 100; rows with a null
            ' or zero rate keep their stored ImportoEuro, which avoids division by zero.
            If RowAdd("Cambio") IsNot DBNull.Value AndAlso CDec(RowAdd("Cambio")) <> 0 Then
                RowAdd("ImportoEuro") = CDec(RowAdd("Importo")) / CDec(RowAdd("Cambio"))
                ProgressBarExport.PerformStep()
            End If
        Next

        ' With no rows nothing is written and no message is shown; only the cursor is restored.
        If DsStat1.SelArchivio.Rows.Count > 0 Then
            Try
                ' When the export fails or is declined the form stays open so the user can change
                ' the range or path and retry.
                If WriteExcelFile(xlsFilePath) Then

                    Dim ReplicationNote As String = "Das Progamm wird nun geschlossen"
                    If CheckOpenExcel.Checked Then ReplicationNote = "Excel wird nun geöffnet"

                    Dim InfoSync() As String = ("Die Verkausdaten wurden in die Exceldatei '" & xlsFilePath & "' erfolgreich exportiert!" & vbCrLf & _
                                  ReplicationNote & "|Export Exceldatei").Split("|")
                    MessageBox.Show(InfoSync(0), InfoSync(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

                    If CheckOpenExcel.Checked Then
                        Try
                            ' The path is wrapped in double quotes so Excel receives it as one
                            ' argument even when it contains spaces.
                            Dim CmdExcel As String = """" & xlsFilePath & """"
                            Process.Start("Excel.exe", CmdExcel)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If

                    ' The form closes after every successful export, whether or not Excel was
                    ' opened.
                    Me.Close()

                End If

            Catch ex As Exception
                ' Any other exception from creating or driving Excel is reported as Excel possibly
                ' not being installed, together with the exception message.
                ErrMsgOfficeApplication("Excel", ex.Message)
            End Try
        End If

        ' Restores the normal cursor after every path through the handler except the early return
        ' when overwriting is declined, which happens before the wait cursor is set.
        Cursor.Current = Cursors.Default

    End Sub

End Class
