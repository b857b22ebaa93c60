' Exports the current supplier order to an XML file and prints documents to PDF through
' PDFCreator, and saves the chosen row-sort option as a default setting. CreaSalvaXML builds one
' ExportOrdiniFor row per row of TblCompressa, after the detail view has been filtered to the
' current order in drM. StampaPDF checks the PDFCreator setup read from Cfg, prints the document,
' and converts the queued job to the PDF path. The save methods write the radio-button states to
' the client/server configuration through Cfg.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only "Ita" selects the Italian messages in StampaPDF; any other value falls back to German.
    ''' </summary>
    Dim VarCulture As String
    Dim Cfg As Config.Config
    ''' <summary>
    ''' StampaPDF compares these two fields with the installed PDFCreator properties and stops
    ''' before printing if either one differs.
    ''' </summary>
    Dim PdfCreaRequiredVersion As String
    Dim PdfCreaRequiredPrinterName As String

    Friend WithEvents RadioNoSortRighe As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSortColore As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' PdfFilePath(0) is the folder and PdfFilePath(1) the PDF file name. The XML file goes next to
    ''' it with ".pdf" replaced by ".xml". Returns False only when writing the file throws.
    ''' </summary>
    Private Function CreaSalvaXML(ByVal PdfFilePath As String()) As Boolean
        DataViewOrdiniForDetail.RowFilter = "OrdineForID=" & drM("ID").ToString

        LoadTblCompressa()

        Dim vData As Date
        vData = CDate(drM("Data"))

        ' The order number comes from Numero when it is set, and otherwise from the record ID.
        Dim xOrdineID As Integer = drM("ID")
        If Not drM("Numero") Is DBNull.Value Then
            xOrdineID = drM("Numero")
        End If

        Dim arrXml As String() = {"", "XML Datenübertragung: ermittle Lieferanten Ausführungen"}
        Dim xForID As Integer = drM("ForID")
        ImportColoriTableAdapter1.FillByForID(DsOrdiniFor1.ImportColori, xForID)

        ' Maps each colour ID to the supplier's own colour code. The first mapping found for an ID
        ' wins. Each later conflicting mapping is added to one warning that is shown once after
        ' the loop.
        Dim ht As New Hashtable
        For Each dr As DataRow In DsOrdiniFor1.ImportColori.Rows
            If Not dr("ColID") Is DBNull.Value Then
                If ht(dr("ColID")) Is Nothing Then
                    ht.Add(dr("ColID"), dr("ImportColore"))
                Else
                    If arrXml(0) <> "" Then arrXml(0) &= vbCrLf
                    arrXml(0) &= ("Auführung Nr. " & dr("ColID") & " entspricht Lief-Ausführung """) + ht(dr("ColID")) + """ und auch Lief-Ausführung """ + CStr(dr("ImportColore")) + """."
                End If
            End If
        Next
        If arrXml(0) <> "" Then MessageBox.Show(arrXml(0) & vbCrLf & "Es wird mit der ersten Zuordnung bestellt.", arrXml(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ' For example, folder "C:\out" and "123.pdf" give "C:\out\123.xml".
        Dim fileName As String = PdfFilePath(0) & "\" & PdfFilePath(1).Replace(".pdf", ".xml")

        ' Clearing the table first keeps rows from an earlier export out of this file.
        DsOrdini1.ExportOrdiniFor.Clear()
        For Each drMas As DataRowView In TblCompressa.DefaultView
            Dim xMod As String = drMas("ModID")
            ' Keeps only the text after the first hyphen, so "A-12-3" becomes "12-3". IDs without
            ' a hyphen stay as they are.
            If Not xMod.IndexOf("-") = -1 Then
                xMod = xMod.Substring(xMod.IndexOf("-") + 1)
            End If

            Dim xDescCol As String = drMas("DescCol").ToString()
            ' ColID holds the supplier colour code when there is a mapping, otherwise the local
            ' description. DescCol always keeps the local description.
            If Not ht(drMas("ColID")) Is Nothing Then
                xDescCol = ht(drMas("ColID"))
            End If
            Dim dr As DataRow = DsOrdini1.ExportOrdiniFor.NewRow
            dr("Data") = vData
            dr("Numero") = xOrdineID
            dr("ModID") = xMod
            dr("MisID") = drMas("MisID")
            dr("ColID") = xDescCol
            dr("DescMod") = drMas("DescMod")
            dr("DescMis") = drMas("DescMis")
            dr("DescCol") = drMas("DescCol")
            dr("Quantita") = drMas("Quantita")
            dr("Prezzo") = drMas("Prezzo")
            dr("Importo") = drMas("Importo")
            dr("Note") = drMas("Note")
            dr("RagioneSoc") = drFor("RagioneSoc")
            dr("CodControl") = drMas("CodControl")

            dr("DataVersion") = "2.0"  'identifica la versione della struttura del file_xml


            DsOrdini1.ExportOrdiniFor.Rows.Add(dr)
        Next

        Try
            DsOrdini1.ExportOrdiniFor.WriteXml(fileName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns True only when the PDF was produced with no error. Each failure path shows one
    ''' message box. The early exits for a wrong version or printer name return False.
    ''' </summary>
    Private Function StampaPDF(ByVal PdfFullPath As String, ByVal StampaDoc As PrintDocument) As Boolean
        Dim EsitoPrint As Boolean = False

        Dim PDFCreatorProps As String() = Cfg.GetPDFCreatorProperties

        Dim ErrMess As String() = {"Check PDFCreator", "", "", "", ""}

        ' Messages show PDFCreatorProps(2) as the installed version, while the check below
        ' compares PDFCreatorProps(0).
        Select Case VarCulture
            Case "Ita"
                ErrMess(1) = "Versione attuale di PDFCreator =" & PDFCreatorProps(2) & ", versione richiesta = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PDFCreatorProps(2) <> "" Then ErrMess(1) &= "Disinstalla prima PDFCreator versione " & PDFCreatorProps(2) & vbCrLf & vbCrLf
                ErrMess(1) &= "Installare la versione richiesta da ""www.dorribex.net"" sezione Download. Per informazioni piú dettagliate, utilizza l'aiuto con la parola chiave ""PDFCreator""."
                ErrMess(2) = "Nome stampante richiesto per PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Rinomina il nome stampante di PDFCreator."
                ErrMess(3) = "Non è stato possibile convertire il file di stampa in PDF."
                ErrMess(4) = "Errore nella creazione del file PDF: "

            Case Else   'Ger
                ErrMess(1) = "Aktuelle PDFCreator Version =" & PDFCreatorProps(2) & ", benötigte Version = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PDFCreatorProps(2) <> "" Then ErrMess(1) &= "Deinstallieren Sie zuerst PDFCreator Version " & PDFCreatorProps(2) & vbCrLf & vbCrLf
                ErrMess(1) &= "Installieren Sie die benötigte Version von ""www.dorribex.net"" Abschnitt Download. Genauere Infos zur Installation finden Sie in der Hilfe unter dem Schlagwort ""PDFCreator""."
                ErrMess(2) = "Erforderter Druckername für PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Versuchen Sie den PDFCreator Druckername umzubenennen (Start -> Geräte und Drucker)."
                ErrMess(3) = "Die Druckdatei konnte nicht in PDF konvertiert werden."
                ErrMess(4) = "Fehler in der Erstellung der PDF Datei: "
        End Select
        ' The version is checked before the printer name, so only the first mismatch is reported.
        If PDFCreatorProps(0) <> PdfCreaRequiredVersion Then
            MessageBox.Show(ErrMess(1), ErrMess(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        ElseIf PDFCreatorProps(1) <> PdfCreaRequiredPrinterName Then
            MessageBox.Show(ErrMess(2), ErrMess(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End If

        ' Removing the old file first means a leftover PDF from an earlier run cannot stand in for
        ' a failed conversion.
        If File.Exists(PdfFullPath) Then File.Delete(PdfFullPath)


        Dim queue As New pdfforge.PDFCreator.UI.ComWrapper.JobQueue

        Dim ErrorMsg As String = ""
        Try
            queue.Initialize()

            ' With one copy, the print produces a single job for NextJob to pick up.
            StampaDoc.PrinterSettings.Copies = 1
            StampaDoc.PrinterSettings.PrinterName = "PDFCreator"

            StampaDoc.Print()

            ' If no job reaches the queue before WaitForJob's timeout, the printer-name message is
            ' shown, since a wrongly named printer would not feed the queue.
            If Not queue.WaitForJob(10) Then
                ErrorMsg = ErrMess(2)
            Else
                Dim job As Object = queue.NextJob
                job.SetProfileByGuidOrName("DefaultGuid")
                job.ConvertTo(PdfFullPath)

                If Not job.IsFinished Or Not job.IsSuccessful Then  ' occorre inserire anche questo controllo. lo stato del file di stampa viene definito alla fine dell'intera procedura
                    ErrorMsg = ErrMess(3)
                End If

            End If

        Catch Ex As Exception
            ErrorMsg = ErrMess(4) & Ex.Message

        Finally
            ' Runs on success and on exception, so the COM queue is always released. The result is
            ' taken from whether any error text was set.
            queue.ReleaseCom()
            EsitoPrint = (ErrorMsg = "")

        End Try

        If ErrorMsg <> "" Then MessageBox.Show(ErrorMsg, ErrMess(0), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Return EsitoPrint

    End Function

#Region " Salvataggi impostazione "
    ''' <summary>
    ''' CfgParam and CfgValue are parallel arrays. Empty values are skipped, so they leave the
    ''' stored setting unchanged. A parameter whose attribute is "server" is also written to the
    ''' second table when that table exists. The result is whatever WriteClientServerConfigItem
    ''' returns.
    ''' </summary>
    Private Function SaveClientServerConfig(ByVal CfgParam As String(), ByVal CfgValue As String()) As Boolean
        Dim SavedValue As Boolean = False
        Dim Config() As Hashtable = Cfg.ReadClientServerCfgItem()
        Dim AttrConfig As Hashtable = Cfg.xItemAttr

        For i As Short = 0 To CfgParam.Length - 1
            If CfgValue(i) <> "" Then
                Config(0)(CfgParam(i)) = CfgValue(i)
                If CStr(AttrConfig(CfgParam(i))) = "server" Then
                    If Not Config(1) Is Nothing Then Config(1)(CfgParam(i)) = CfgValue(i)    'non è obbligatorio
                End If
            End If
        Next
        SavedValue = Cfg.WriteClientServerConfigItem(Config)

        Return SavedValue
    End Function

    Private Sub SalvaImpostazioni()
        Dim CfgValori As String() = {"OrdForNoSortRighe", "OrdForSortColore", "OrdForSortGruppi", "OrdForSortGruppoColore"}
        ' Each radio button is stored as "1" when checked and "0" otherwise, in the same order as
        ' the names above, so no value is ever empty here.
        Dim CfgValue As String() = {Convert.ToInt32(RadioNoSortRighe.Checked).ToString, Convert.ToInt32(RadioSortColore.Checked).ToString, Convert.ToInt32(RadioSortGruppi.Checked).ToString, Convert.ToInt32(RadioSortGruppoColore.Checked).ToString}

        If SaveClientServerConfig(CfgValori, CfgValue) Then
            ' The message and the caption share one string, split on "|". The message appears only
            ' when saving succeeded.
            Dim MessSavedData As String = "Zeilenreihenfolge wurden erfolgreich gespeichert!|Zeilenreihenfolgen als Standard speichern"
            Dim MessSavedAr As String() = MessSavedData.Split("|"c)
            MessageBox.Show(MessSavedAr(0), MessSavedAr(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub butConfigSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butConfigSave.Click
        SalvaImpostazioni()
    End Sub
#End Region


End Class
