Imports System.IO
Imports System.Drawing.Printing


Partial Public Class OrdiniStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the version or printer-name check fails. Once printing is attempted,
    ''' the Finally block sets True even if conversion failed or an exception was caught.
    ''' </summary>
    Private Function StampaPDF(ByVal PdfFullPath As String, ByVal StampaDoc As PrintDocument) As Boolean
        StampaPDF = False
        ' Index 0 is compared with the required version, index 1 with the required printer name,
        ' and index 2 is shown to the user in the version message.
        Dim PdfCreaProperties() As String = Cfg.GetPDFCreatorProperties
        ' Slots: 0 is the title, 1 the version problem, 2 the printer name or timeout, 3 the
        ' failed conversion, 4 the exception prefix.
        Dim MsgBoxError() As String = {"Check PDFCreator", "", "", "", ""}
        ' Any culture other than "Ita", including an empty one, gets the German texts.
        Select Case VarCulture
            Case "Ita"
                MsgBoxError(1) = "Versione attuale di PDFCreator =" & PdfCreaProperties(2) & ", versione richiesta = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PdfCreaProperties(2) <> "" Then MsgBoxError(1) &= "Disinstalla prima PDFCreator versione " & PdfCreaProperties(2) & vbCrLf & vbCrLf
                MsgBoxError(1) &= "Installare la versione richiesta da " & Chr(34) & "www.softwarehouse.example" & Chr(34) & " sezione Download. Per informazioni piú dettagliate, utilizza l'aiuto con la parola chiave " & Chr(34) & "PDFCreator" & Chr(34) & "."
                MsgBoxError(2) = "Nome stampante richiesto per PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Rinomina il nome stampante di PDFCreator."
                MsgBoxError(3) = "Non è stato possibile convertire il file di stampa in PDF."
                MsgBoxError(4) = "Errore nella creazione del file PDF: "
            Case Else
                MsgBoxError(1) = "Aktuelle PDFCreator Version =" & PdfCreaProperties(2) & ", benötigte Version = " & PdfCreaRequiredVersion & vbCrLf & vbCrLf
                If PdfCreaProperties(2) <> "" Then MsgBoxError(1) &= "Deinstallieren Sie zuerst PDFCreator Version " & PdfCreaProperties(2) & vbCrLf & vbCrLf
                MsgBoxError(1) &= "Installieren Sie die benötigte Version von " & Chr(34) & "www.softwarehouse.example" & Chr(34) & " Abschnitt Download. Genauere Infos zur Installation finden Sie in der Hilfe unter dem Schlagwort " & Chr(34) & "PDFCreator" & Chr(34) & "."
                MsgBoxError(2) = "Erforderter Druckername für PDFCreator = " & PdfCreaRequiredPrinterName & vbCrLf & vbCrLf & "Versuchen Sie den PDFCreator Druckername umzubenennen (Start -> Geräte und Drucker)."
                MsgBoxError(3) = "Die Druckdatei konnte nicht in PDF konvertiert werden."
                MsgBoxError(4) = "Fehler in der Erstellung der PDF Datei: "
        End Select
        ' The version is checked before the printer name, so only the first failing check is
        ' reported.
        If PdfCreaProperties(0) <> PdfCreaRequiredVersion Then
            MessageBox.Show(MsgBoxError(1), MsgBoxError(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        ElseIf PdfCreaProperties(1) <> PdfCreaRequiredPrinterName Then
            MessageBox.Show(MsgBoxError(2), MsgBoxError(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        Else
            If File.Exists(PdfFullPath) Then File.Delete(PdfFullPath)
            'Crea istanza di PDFCreator
            'MS: To use the objects in the interop DLL, you simply add the assembly as a regular assembly reference
            'and then use class instances through interfaces without having to worry about anything. 
            'If the interfaces in your assembly are not generic, you don't need to bother with anything, 
            'and if they are generic, you will have to copy the interface definitions and 
            'replace the [PublicKeyToken] token with the one listed in the above XML.
            Dim pdfApp As New pdfforge.PDFCreator.UI.ComWrapper.JobQueue
            Dim S As String = ""
            Try

                pdfApp.Initialize()

                'Imposta la stampante da utilizzare
                StampaDoc.PrinterSettings.Copies = 1
                StampaDoc.PrinterSettings.PrinterName = "PDFCreator"
                'Stampa
                StampaDoc.Print()

                ' If no job reaches the queue within the timeout, the printer-name message is
                ' shown.
                If Not pdfApp.WaitForJob(10) Then ' max timeout 10 seconds
                    S = MsgBoxError(2)
                Else
                    Dim MyPDFCreatorJob As Object = pdfApp.NextJob
                    MyPDFCreatorJob.SetProfileByGuidOrName("DefaultGuid")
                    MyPDFCreatorJob.ConvertTo(PdfFullPath)
                    'Verifica
                    If Not MyPDFCreatorJob.IsFinished Or Not MyPDFCreatorJob.IsSuccessful Then S = MsgBoxError(3)
                End If

            Catch ex As Exception
                S = MsgBoxError(4) & ex.Message
                ' The Finally block still runs before the jump, so the COM object is released on
                ' this path too.
                GoTo Fine
            Finally
                pdfApp.ReleaseCom()
                StampaPDF = (S = "")
            End Try
Fine:
            ' An empty S means the PDF was produced, and no message is shown.
            If S <> "" Then MessageBox.Show(S, MsgBoxError(0), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function

    ''' <summary>
    ''' Editing a cell highlights its whole row. Edit never calls the base implementation.
    ''' </summary>
    Public Class DataGridNoActiveCellColumn
        Inherits DataGridTextBoxColumn

        Private SelectedRow As Integer
        Protected Overrides Sub Edit(ByVal source As CurrencyManager,
        ByVal rowNum As Integer, ByVal bounds As Rectangle,
        ByVal [readOnly] As Boolean, ByVal instantText As String,
        ByVal cellIsVisible As Boolean)
            ' SelectedRow starts at 0, so the first edit unselects row 0.
            If SelectedRow > -1 And SelectedRow < source.List.Count + 1 Then
                DataGridTableStyle.DataGrid.UnSelect(SelectedRow)
            End If
            ' trattenere RowNum
            SelectedRow = rowNum
            ' rendere la riga attiva per tutto il record
            DataGridTableStyle.DataGrid.Select(SelectedRow)
        End Sub
    End Class


End Class
