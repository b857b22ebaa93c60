' Handles the toolbar and settings actions of the package list form. Package list rows live in the
' PacchiLista table of DsPackageList1 and are shown through PacchiListaBindingSource. Undo, delete
' and print only change that table in memory, and only the save handler writes it to the database.
' Printing, preview and PDF export all share PrintDoc, so printer settings chosen in one carry
' over to the others. The settings button writes three values to the client and server
' configuration and then closes the form.
Imports System.Drawing.Printing

Partial Public Class PackageListForm
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form

    Private Sub ToolStripButSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButSalva.Click
        Cursor.Current = Cursors.WaitCursor

        Dim MsgTxt(1) As String
        MsgTxt(0) = ""
        MsgTxt(1) = "Paketliste speichern"

        ' Commits an edit still open in the grid, so keyboard changes made without leaving the row
        ' count as changes; without this, GetChanges could return Nothing and the save would do
        ' nothing.
        PacchiListaBindingSource.EndEdit() 'come forzatura finale x aggiornare i dati in caso di modifiche da tastiera senza spostare il selectedrow
        ' GetChanges returns Nothing when the table has no added, modified or deleted rows, and
        ' then the handler only resets the cursor.
        If Not DsPackageList1.PacchiLista.GetChanges() Is Nothing Then
            'Gestione del caso di contemporanea creazione di più packagelist da parte di utenti diversi
            'questa cosa si verifica se, mentre l'utente x modifica una paketliste di un frächter, l'utente Y nota (condivisione dello stesso path di esecuzione) che nel frächter includo ci sono bolle finora non inserite (orig. non evase => non anco inserite in PacchiLista), e di conseguenza apre la Paketliste.
            'Per evitare che l'utente Y possa modificare (e poi salvare) contemporaneamente le Paketliste già gestita dall'utente X, al salataggio verificiamo se ci si sta salvando anche le paketlisteste inserite dall'utente X
            Dim NewlyCreatedPacKList As Data.DataRow() = DsPackageList1.PacchiLista.Select("", "", DataViewRowState.Added)
            ' Collects the distinct carrier IDs of the added rows, both in a list for the
            ' duplicate test and as a comma-separated text for the message. For example, added
            ' rows with IDs 5, 5 and 7 give the text "5, 7" and a count of 2.
            If NewlyCreatedPacKList.Count > 0 Then
                'ci sono delle nuove righe inserite
                Dim ArrNewVettoriID As New ArrayList
                Dim NewVettoriID As New Text.StringBuilder
                For cnt1 As Integer = 0 To NewlyCreatedPacKList.Count - 1 Step 1
                    ' The field value is converted to String implicitly, so IDs are compared as
                    ' text.
                    Dim CurrVettoreID As String = NewlyCreatedPacKList(cnt1).Item("VettoreID")
                    If Not ArrNewVettoriID.Contains(CurrVettoreID) Then
                        ArrNewVettoriID.Add(CurrVettoreID)
                        If NewVettoriID.Length > 0 Then NewVettoriID.Append(", ")
                        NewVettoriID.Append(CurrVettoreID)
                    End If
                Next

                'se ci sono più Paketlista di frächter diverso => metto in guardia l'utente
                If ArrNewVettoriID.Count > 1 Then
                    ' The question asks whether the user still wants to change other carriers'
                    ' lists. Yes is the default button and cancels the save, leaving all changes
                    ' pending; only No goes on to save.
                    MsgTxt(0) = "Achtung: hiermit werden alle neue Paketlisten gespeichert." & vbCrLf & "(" & NewVettoriID.ToString & ")" & vbCrLf & "Wollen Sie noch Änderungen an den Paketlisten anderer Frächter vornehmen?"
                    Dim sMsg As String = MsgTxt(0)
                    Dim sTitle As String = MsgTxt(1)
                    If MessageBox.Show(sMsg, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If

            Try
                ' Update writes every pending change in the table, for all carriers, not just the
                ' list currently shown.
                PacchiListaTableAdapter1.Update(DsPackageList1.PacchiLista)
                ' Called after Update so the save button reflects that nothing is pending any
                ' more.
                SetButSalvaEnabledState()

                MsgTxt(0) = "Paketlisten wurden erfolgreich gespeichert"
                Dim sMsg As String = MsgTxt(0)
                Dim sTitle As String = MsgTxt(1)
                MessageBox.Show(sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' On failure the message carries the exception text under the action title.
                Dim sMsg As String = MsgTxt(1) & ": " + vbCrLf + ex.Message
                Dim sTitle As String = MsgTxt(1)
                MessageBox.Show(sMsg, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ToolStripButUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButUndo.Click
        ' Reverts every pending change in the whole PacchiLista table. Added rows are dropped,
        ' deleted rows come back and edited values are restored, including the printed flags.
        DsPackageList1.PacchiLista.RejectChanges()
    End Sub

    Private Sub ToolStripButCancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButCancella.Click
        Dim MsgTxt(1) As String
        MsgTxt(0) = "Wollen Sie wirklich die Paketliste von " & ComboVettorePackList.Text & " vom " & ComboDataPackList.Text & " unwiderruflich löschen?"
        MsgTxt(1) = "Paketliste löschen"
        Dim sMsg As String = MsgTxt(0)
        Dim sTitle As String = MsgTxt(1)

        ' The default button is No (Button2), so pressing Enter does not delete.
        If MessageBox.Show(sMsg, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Dim VarLastDeletedVettoreName As String = ""
            ' Deletes from the last index down. The binding source's count shrinks as rows are
            ' marked Deleted, which ends the loop. The rows stay in the table marked Deleted until
            ' the save handler sends them to the database.
            Do While PacchiListaBindingSource.Count > 0
                Dim i As Integer = PacchiListaBindingSource.Count - 1
                Dim CurrRowOld As DataRow = CType(PacchiListaBindingSource.Item(i), DataRowView).Row
                Dim VettoreToDelete As DataRow = DsPackageList1.TabVettori.FindByID(CurrRowOld.Item("VettoreID"))
                ' Builds the date (general format) plus the carrier's name. Only the text from the
                ' last row deleted is kept and used to remove the entry from the list box.
                VarLastDeletedVettoreName = CDate(CurrRowOld.Item("DataLista")).ToString("g") & " " & VettoreToDelete.Item("RagioneSoc")
                CurrRowOld.Delete()
            Loop
            RemoveItemInListBoxPackList(VarLastDeletedVettoreName)
        End If

    End Sub

    Private Sub CreaPDFAndMail()
        Cursor.Current = Cursors.WaitCursor

        Dim MsgTxt(1) As String
        MsgTxt(0) = ""
        MsgTxt(1) = "PDF Ausagbe"


        Dim VarSelectedVettore As String = ""
        Dim VarSelectedDate As Date = CDate(ComboDataPackList.Text)

        Dim RowCurrVettore As DataRow = DsPackageList1.TabVettori.FindByID(ComboVettorePackList.SelectedValue)
        If Not RowCurrVettore Is Nothing Then VarSelectedVettore = RowCurrVettore.Item("RagioneSoc")

        ' Cuts the carrier name at the first space at or after character 12, to keep file names
        ' short. For a 20-character name with a space at index 15, the first 15 characters are
        ' used. For a name shorter than 12 characters there is no such space, IndexOf returns -1,
        ' and the whole name is used.
        Dim VarSpaceLocation As Integer = VarSelectedVettore.IndexOf(" ", Math.Min(12, VarSelectedVettore.Length))
        If VarSpaceLocation = -1 Then VarSpaceLocation = VarSelectedVettore.Length

        ' The list is printed on the PDFCreator printer and the job converted to
        ' <PdfRootDirectory>\PDF_Paketlisten\<carrier>_<list date>.pdf, as the other parts make their PDFs.
        Dim PdfRootDirectory As String = CStr(New Config.Control().CtlRead(Config.Control.CtlVarNames.StrPdfRootDirectory))
        ' An empty configured root falls back to the user's documents folder.
        If PdfRootDirectory = "" Then PdfRootDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Dim PdfDirectory As String = PdfRootDirectory & "\PDF_Paketlisten"
        ' The file name is the shortened name, an underscore, and the list date formatted as
        ' year-month-day_hour-minute.
        Dim PdfFileName As String = VarSelectedVettore.Substring(0, VarSpaceLocation) & "_" & VarSelectedDate.ToString("yyyy-MM-dd_HH-mm") & ".pdf"
        If Not IO.Directory.Exists(PdfDirectory) Then IO.Directory.CreateDirectory(PdfDirectory)
        ' Deletes an earlier file with the same name so the conversion writes a new one.
        If IO.File.Exists(PdfDirectory & "\" & PdfFileName) Then IO.File.Delete(PdfDirectory & "\" & PdfFileName)

        Dim PrintJobs As New pdfforge.PDFCreator.UI.ComWrapper.JobQueue
        ' Starts as Error, and becomes Information only when conversion succeeds.
        Dim MsgIcon As MessageBoxIcon = MessageBoxIcon.Error
        Try
            PrintJobs.Initialize()
            PrintDoc.PrinterSettings.Copies = 1
            PrintDoc.PrinterSettings.PrinterName = "PDFCreator"
            ' If printing returns False, MsgTxt(0) stays empty and no message is shown at the end.
            If New Config.Printing().PrintIncludeUnprintableBorders(PrintDoc, VarCulture) Then
                ' Waits up to 10 seconds for the print job to reach the PDFCreator queue. If none
                ' arrives, the message names the printer name PDFCreator requires.
                If Not PrintJobs.WaitForJob(10) Then
                    MsgTxt(0) = "Erforderter Druckername für PDFCreator = " & Cfg.PdfCreaRequiredPrinterName
                Else
                    ' The job is late bound as Object, so its members are resolved at run time.
                    Dim CreaPdfJob As Object = PrintJobs.NextJob
                    CreaPdfJob.SetProfileByGuidOrName("DefaultGuid")
                    CreaPdfJob.ConvertTo(PdfDirectory & "\" & PdfFileName)
                    If CreaPdfJob.IsFinished And CreaPdfJob.IsSuccessful Then
                        MsgTxt(0) = PdfFileName & " in " & PdfDirectory & " gespeichert!"
                        MsgIcon = MessageBoxIcon.Information
                    Else
                        MsgTxt(0) = "Die Druckdatei konnte nicht in PDF konvertiert werden."
                    End If
                End If
            End If
        Catch ex As Exception
            MsgTxt(0) = "Fehler in der Erstellung der PDF Datei: " & ex.Message
        Finally
            ' Releases the COM queue in Finally, so it is freed even when printing or conversion
            ' throws.
            PrintJobs.ReleaseCom()
        End Try
        Cursor.Current = Cursors.Default
        If MsgTxt(0) <> "" Then MessageBox.Show(MsgTxt(0), MsgTxt(1), MessageBoxButtons.OK, MsgIcon)
    End Sub

    Private Sub ToolStripButPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButPreview.Click
        ' The dialog is disposed after closing, while PrintDoc, which is shared with printing and
        ' PDF export, stays alive.
        Using PrnPreviewDialog As New PrintPreviewDialog
            With PrnPreviewDialog
                .WindowState = FormWindowState.Maximized
                .Document = PrintDoc
                .ShowDialog()
            End With
        End Using
    End Sub

    Private Sub ToolStripButStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButStampa.Click
        'Print Dialog
        PrintDialog1.AllowSomePages = False
        PrintDialog1.AllowSelection = False
        PrintDialog1.Document = PrintDoc
        ' Shares the settings object with PrintDoc, so the printer picked here is the one PrintDoc
        ' prints to. This also means the dialog opens with whatever printer was last set,
        ' including PDFCreator after a PDF export.
        PrintDialog1.PrinterSettings = PrintDoc.PrinterSettings
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim PrintingObj As New Config.Printing
            If PrintingObj.PrintIncludeUnprintableBorders(PrintDoc, VarCulture) Then
                ' The parcels of the printed list are marked as printed ("gedruckt").
                For Each rvw As DataRowView In PacchiListaBindingSource
                    ' Marks each row shown in the current list as printed, but only when printing
                    ' reports success. These are pending changes that need the save button to
                    ' persist and are lost by undo.
                    rvw.Row("Stampato") = True
                Next
            End If
        End If
    End Sub

    Private Sub ToolStripButPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButPDF.Click
        CreaPDFAndMail()
    End Sub

    Private Sub ToolStripButCancelEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButCancelEdit.Click
        Dim PacchiListaModified As Boolean = False
        If Not DsPackageList1.PacchiLista.GetChanges() Is Nothing Then
            PacchiListaModified = True
        End If


        ' Asks only when there are pending changes. No keeps the current state, and Button2 (No)
        ' is the default.
        If PacchiListaModified Then
            Dim MsgTxt(1) As String
            MsgTxt(0) = "Änderungen in den Paketlisten gehen verloren, fortfahren?"
            MsgTxt(1) = "Paketlisten"
            Dim sMsg As String = MsgTxt(0)
            Dim sTitle As String = MsgTxt(1)
            If MessageBox.Show(sMsg, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        End If

        ' Clears the filters on the delivery note and invoice views before ClearData resets the
        ' form.
        FattureBindingSource.Filter = ""
        BolleBindingSource.Filter = ""

        ClearData()

    End Sub


    Private Sub butSalvaImpost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSalvaImpost.Click
        Dim MsgTxt(1) As String
        MsgTxt(0) = "Das Speichern der Einstellungen erfordert das Schließen der Paketliste." & vbCrLf & "Wollen Sie mit dem Speichern fortfahren?"
        MsgTxt(1) = "Einstellungen speichern"
        Dim sMsg As String = MsgTxt(0)
        Dim sTitle As String = MsgTxt(1)
        If MessageBox.Show(sMsg, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        Dim CfgParam() As String = {"PackListPeriodoElab", "PackListDefDocBolle", "PackListDefDocFatture"}
        ' The radio states are stored as "1" or "0" through Convert.ToInt32 of the Boolean. An
        ' empty period text is skipped by SaveClientServerConfig, so the stored value stays
        ' unchanged.
        Dim CfgValue() As String = {txbPeriodoElab.Text, Convert.ToInt32(RadioDefDocBolle.Checked).ToString, Convert.ToInt32(RadioDefDocFatture.Checked).ToString}
        If SaveClientServerConfig(CfgParam, CfgValue) Then
            Dim sMsg0 As String = "Einstellungen wurden erfolgreich gespeichert."
            MessageBox.Show(sMsg0, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes after a successful save, as the first prompt warns. On failure it
            ' stays open.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' CfgParam and CfgValue are parallel arrays, and CfgValue needs at least as many entries. Each
    ''' non-empty value goes into the first hashtable. It also goes into the second one when the
    ''' item's attribute is "server" and that hashtable exists. The result is whatever
    ''' WriteClientServerConfigItem returns.
    ''' </summary>
    Private Function SaveClientServerConfig(ByVal CfgParam() As String, ByVal CfgValue() As String) As Boolean
        Dim rit As Boolean = False
        Dim CfgArray() As Hashtable = Cfg.ReadClientServerCfgItem
        Dim CfgAttr As Hashtable = Cfg.xItemAttr
        For i As Int16 = 0 To CfgParam.Length - 1 Step 1
            If CfgValue(i) <> "" Then
                CfgArray(0)(CfgParam(i)) = CfgValue(i)
                If CStr(CfgAttr(CfgParam(i))) = "server" AndAlso Not CfgArray(1) Is Nothing Then
                    CfgArray(1)(CfgParam(i)) = CfgValue(i)
                End If
            End If
        Next

        rit = Cfg.WriteClientServerConfigItem(CfgArray)
        Return rit
    End Function

    Private Sub DataGridVBolle_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridVBolle.SelectionChanged
        ' Only the visible grid updates the button, so selection changes in the hidden grid do not
        ' override it. The button is disabled while any row is selected.
        If DataGridVBolle.Visible Then
            If DataGridVBolle.SelectedRows.Count > 0 Then
                butPackageList.Enabled = False
            Else
                butPackageList.Enabled = True
            End If
        End If
    End Sub

    Private Sub DataGridVFatture_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridVFatture.SelectionChanged
        If DataGridVFatture.Visible Then
            If DataGridVFatture.SelectedRows.Count > 0 Then
                butPackageList.Enabled = False
            Else
                butPackageList.Enabled = True
            End If
        End If
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Form is disposed even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
