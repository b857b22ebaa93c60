' Builds an in-memory archive of electronic-invoice XML files and shows it in a filterable list
' view. A background worker parses each file listed in arrXmlFileInfo for the chosen year and adds
' one ArchFattureXml row per file, holding the parties, the total and any matching PDF attachment.
' It can then flag rows whose XML name is registered in the Fatture database table.
' LoadListViewArchXml renders the table's default view, and ArchFilterChanged rebuilds that view's
' RowFilter from the date pickers and customer combo. The remaining handlers open the selected XML
' or PDF, clear the sent flag on rejected invoices, and save grid edits.
Imports System.Data.SqlClient
Imports ClientiFornitori
Imports E_Fattura
Imports PDFCreator.ComWrapper
Imports System.ComponentModel
Imports System.Globalization


Partial Public Class E_FatturaForm
    Inherits System.Windows.Forms.Form

    'per Allegato PDF fatture Elettroniche


    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' One reader serves every file, and its msgBlocco count is checked after each read to
        ' decide whether that file is archived or reported as faulty.
        Dim EfXml As New E_Fattura.EfatturaXml(Nothing)

        ' The worker's argument is the archive year, and 0 means no year filter, so every listed
        ' file is read.
        Dim ArchYear As Integer = e.Argument
        Dim rowTotal As Decimal
        Dim IndFile As String
        Dim NomeFile As String
        Dim fileDate As Date
        For Each fileIndex As String In arrXmlFileInfo
            ' Each entry must be "full path|date"; without the separator arrTmp(1) throws, and the
            ' date text is converted using the current culture. For "C:\FE\IT123_A1.xml" NomeFile
            ' becomes "IT123_A1.xml" and PureID "IT123_A1".
            Dim arrTmp As String() = fileIndex.Split("|")
            IndFile = arrTmp(0)
            fileDate = arrTmp(1)
            NomeFile = IndFile.Substring(IndFile.LastIndexOf("\") + 1)
            If ArchYear = 0 OrElse fileDate.Year = ArchYear Then ' la CBanno arcAnno_SelectedIndexChanged

                Dim PureID As String = NomeFile.Substring(0, NomeFile.LastIndexOf("."))
                ' F_Elettronica is a form-level field, so it must be set here before
                ' GetRagioneSocFromDenomCogNome reads the parties from it.
                F_Elettronica = EfXml.ReadFatturaXmlxArchivio(IndFile)

                If EfXml.msgBlocco.Count = 0 Then
                    rowTotal = 0
                    If F_Elettronica.DatiGenerali.ImportoTotaleDocumento IsNot Nothing Then
                        ' The total is parsed with ciEnUs, so the dot is the decimal separator
                        ' ("1234.50" gives 1234.50); a missing total leaves the row at 0.
                        rowTotal = Decimal.Parse(F_Elettronica.DatiGenerali.ImportoTotaleDocumento, ciEnUs)
                    End If
                    Dim row As DataRow = DsFatture1.ArchFattureXml.NewRow
                    With row
                        .Item("ID") = NomeFile
                        .Item("NumeroDoc") = F_Elettronica.DatiGenerali.Numero
                        .Item("DataDoc") = DateTime.Parse(F_Elettronica.DatiGenerali.Data)
                        .Item("Cedente") = GetRagioneSocFromDenomCogNome("CedentePrestatore")
                        .Item("Committente") = GetRagioneSocFromDenomCogNome("CessionarioCommittente")
                        .Item("Totaledoc") = rowTotal
                        ' Every row starts as True; it is only re-evaluated against the database
                        ' when CheckFatture_fileXML is checked.
                        .Item("isFatt_FileXml") = True

                        'gestione Allegato PDF fatture Elettroniche
                        If AttivaAllegatiPdf Then
                            ' The lookup name is the upper-cased base name plus lower-case ".pdf"
                            ' ("IT123_a1" gives "IT123_A1.pdf"), so arrXmlPdf must hold names in
                            ' that exact form for Contains to match.
                            Dim attPdf As String = PureID.ToUpper & ".pdf"
                            If arrXmlPdf.Contains(attPdf) Then
                                .Item("PDFfilename") = attPdf
                            End If
                        End If
                    End With
                    Try
                        ' When the table rejects the row, it is dropped silently, yet its customer
                        ' name below is still collected.
                        DsFatture1.ArchFattureXml.Rows.Add(row)
                    Catch ex As Exception
                        'nessuna gestione perché c'é già in tabella il nome file XML fattura a cui é stato appoggiato il PDF
                    End Try
                    Dim nomeCliente As String = CStr(row("Committente"))
                    ' arrXmlClienti keeps each customer name once, in the order first met.
                    If Not arrXmlClienti.Contains(nomeCliente) Then
                        arrXmlClienti.Add(nomeCliente)
                    End If
                Else
                    MessageBox.Show("Errore nel file XML: " & NomeFile & " fattura ommessa!", "Carica anno file-XML ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Next
        If DsFatture1.ArchFattureXml.Rows.Count > 0 Then
            If CheckFatture_fileXML.Checked Then
                Dim arrListFatRegXmlNome As New ArrayList
                ' Every registered XML name is loaded once and then matched per archive row with
                ' Contains.
                Dim sqlStr = "SELECT FE_XmlNome FROM Fatture where FE_XmlNome is not NULL order by FE_XmlNome"
                Dim cmd As New SqlCommand(sqlStr, SqlConn)
                Try
                    SqlConn.Open()
                    Dim rdr As SqlDataReader = cmd.ExecuteReader
                    While rdr.Read
                        arrListFatRegXmlNome.Add(CStr(rdr("FE_XmlNome")))
                    End While
                    rdr.Close()
                Catch ex As Exception
                    MsgBox(ex.Message)
                Finally
                    ' The connection is closed even after a failure; in that case the list is
                    ' empty or partial, and the rows not found are flagged False below.
                    SqlConn.Close()
                End Try

                For Each row As DataRow In DsFatture1.ArchFattureXml.Rows
                    Dim IdXml As String = (CType(row("ID"), String))
                    If arrListFatRegXmlNome.Contains(IdXml) Then
                        row("isFatt_FileXml") = True
                    Else
                        ' A False flag makes LoadListViewArchXml paint the item red as an XML file
                        ' without a registered invoice.
                        row("isFatt_FileXml") = False
                    End If
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Item idx uses image idx because each row appends exactly one image in the same order, and
    ''' clearing both collections first keeps them aligned.
    ''' </summary>
    Private Sub LoadListViewArchXml()

        ImageSmall.Images.Clear()
        ListViewArchXml.Items.Clear()
        ListViewArchXml.SuspendLayout()

        ' Rows are shown by document date ascending, with the current RowFilter applied.
        DsFatture1.ArchFattureXml.DefaultView.Sort = "DataDoc"
        Dim somma As Decimal = 0
        Dim idx As Integer = 0
        For Each row As DataRowView In DsFatture1.ArchFattureXml.DefaultView
            Dim itemName As String = row("ID")
            Dim item As New ListViewItem(itemName, idx)
            ListViewArchXml.Items.Add(item)
            item.SubItems.Add(CDate(row("DataDoc")).ToString("d"))
            item.SubItems.Add(CStr(row("NumeroDoc")))

            item.SubItems.Add(CStr(row("Committente")))
            item.SubItems.Add(CStr(row("Cedente")))
            ' The total is shown in the current culture's currency format.
            item.SubItems.Add(CDbl(row("Totaledoc")).ToString("c"))
            If CBool(row("isFatt_FileXml")) = False Then
                item.ForeColor = Color.Red
                item.ToolTipText = "file XML senza fattura"
            End If

            'gestione Allegato PDF fatture Elettroniche
            Dim attPdf As String = ""

            ' The PDF name becomes SubItems(6), or an empty string when there is none; the context
            ' menu and the PDF handler read that column.
            If row("PDFfilename") IsNot DBNull.Value Then
                attPdf = CStr(row("PDFfilename"))
                ImageSmall.Images.Add(XmlPdfImage)
            Else
                ImageSmall.Images.Add(XmlImage)
            End If
            item.SubItems.Add(attPdf)

            somma += CDbl(row("Totaledoc"))
            idx += 1
        Next
        ' With no visible rows, ImageSmall still gets one image.
        If idx = 0 Then
            ImageSmall.Images.Add(XmlImage)
        End If

        ListViewArchXml.ResumeLayout()
        ' The caption compares the filtered count with the whole table, for example "12 su 40",
        ' and adds the sum of the visible totals only.
        labArchCaption.Text = "Documenti selezionati " & DsFatture1.ArchFattureXml.DefaultView.Count.ToString &
            " su " & DsFatture1.ArchFattureXml.Count.ToString & " documenti. Somma degli importi delle fatture visualizzate: " &
            somma.ToString("c")
    End Sub

    ''' <summary>
    ''' Returns Denominazione when present, otherwise "Cognome Nome". Any other TipoAnagrafe returns
    ''' "".
    ''' </summary>
    Private Function GetRagioneSocFromDenomCogNome(ByVal TipoAnagrafe As String) As String

        '20170126 Gestione di Denominazione con ragione sociale max 80 caratteri
        Dim mDenominazione As String = ""
        ' For the two parties, a missing Denominazione falls back to "Cognome Nome", which assumes
        ' both parts are present. Only the DatiGenerali branch checks them and falls back to
        ' "vettore".
        If TipoAnagrafe = "CedentePrestatore" Then
            If F_Elettronica.CedentePrestatore.Denominazione IsNot Nothing Then
                mDenominazione = F_Elettronica.CedentePrestatore.Denominazione.Trim
            Else
                mDenominazione = F_Elettronica.CedentePrestatore.Cognome.Trim & " " & F_Elettronica.CedentePrestatore.Nome.Trim
            End If
        ElseIf TipoAnagrafe = "CessionarioCommittente" Then
            If F_Elettronica.CessionarioCommittente.Denominazione IsNot Nothing Then
                mDenominazione = F_Elettronica.CessionarioCommittente.Denominazione.Trim
            Else
                mDenominazione = F_Elettronica.CessionarioCommittente.Cognome.Trim & " " & F_Elettronica.CessionarioCommittente.Nome.Trim
            End If
        ElseIf TipoAnagrafe = "DatiGenerali" Then 'per TerzoIntermediario
            If F_Elettronica.DatiGenerali.Denominazione IsNot Nothing Then
                mDenominazione = F_Elettronica.DatiGenerali.Denominazione.Trim
            ElseIf F_Elettronica.DatiGenerali.Cognome IsNot Nothing AndAlso F_Elettronica.DatiGenerali.Nome IsNot Nothing Then
                mDenominazione = F_Elettronica.DatiGenerali.Cognome.Trim & " " & F_Elettronica.DatiGenerali.Nome.Trim
            Else
                mDenominazione = "vettore"
            End If
        End If
        'troncamento  a 70 della denominazione
        If mDenominazione <> "" Then
            ' Names longer than 70 characters are cut, so an 85-character name keeps its first 70;
            ' shorter names are unchanged.
            mDenominazione = mDenominazione.Substring(0, Math.Min(mDenominazione.Length, 70))
        End If

        Return mDenominazione
    End Function

    Private Sub ArchFilterChanged()
        ' IsLoading suppresses filtering during bulk changes. Each bound that is set is appended
        ' with AND, and an empty filter shows all rows.
        If Not IsLoading Then
            Dim newFilter As String = ""
            Dim FilterOld As String = DsFatture1.ArchFattureXml.DefaultView.RowFilter

            If DateTimeArchDa.Value <> DateTimeArchDa.MinDate Then ' fatture da_DataChanged
                If newFilter <> "" Then
                    newFilter &= " AND "
                End If
                ' A picker at MinDate means no lower bound. The date goes inside # as en-US
                ' month/day/year, the form DataView filter expressions read.
                newFilter &= "(DataDoc >= " & "#" & DateTimeArchDa.Value.ToString("d", ciEnUs) & "#)"
            End If

            If DateTimeArchA.Value <> DateTimeArchA.MaxDate Then 'fatture a_DataChanged
                If newFilter <> "" Then
                    newFilter &= " AND "
                End If
                ' The upper bound is the next midnight and is exclusive, so documents timed any
                ' time on the chosen day are included.
                newFilter &= "(DataDoc < " & "#" & DateTimeArchA.Value.AddDays(1).ToString("d", ciEnUs) & "#)"
            End If

            If ComboArchCliente.Text <> ArchAllCliFilter Then ' CB Cliente_TextChanged
                If newFilter <> "" Then
                    newFilter &= " AND "
                End If
                ' Single quotes are doubled so the name stays one literal, for example "L'Arte"
                ' becomes "L''Arte".
                newFilter &= " Committente = '" & ComboArchCliente.Text.Replace("'", "''") & "'"
            End If

            ' The list is reloaded only when the filter text changes, so repeated events with the
            ' same values do not redraw it.
            If newFilter <> FilterOld Then
                DsFatture1.ArchFattureXml.DefaultView.RowFilter = newFilter
                LoadListViewArchXml()
            End If
        End If

    End Sub

    Private Sub ComboArcAnnoLoaded_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboArcAnnoLoaded.SelectedIndexChanged
        If Not IsLoading AndAlso ComboArcAnnoLoaded.Text IsNot Nothing Then
            ' Setting both pickers raises two ValueChanged events; IsLoading makes them no-ops so
            ' that the filter is applied once, at the end.
            IsLoading = True
            ' CInt throws if the combo text is not numeric.
            Dim selectedYr As Integer = CInt(ComboArcAnnoLoaded.Text)
            ' Year 0 resets both pickers to their limits, which ArchFilterChanged treats as no
            ' date bounds.
            If selectedYr = 0 Then
                DateTimeArchDa.Value = DateTimeArchDa.MinDate
                DateTimeArchA.Value = DateTimeArchA.MaxDate
            Else
                DateTimeArchDa.Value = New Date(selectedYr, 1, 1, 0, 0, 0)
                DateTimeArchA.Value = New Date(selectedYr, 12, 31, 23, 59, 59)
            End If
            IsLoading = False
            Me.ArchFilterChanged()
        End If
    End Sub

    Private Sub DateTimeArchDa_ValueChanged(sender As Object, e As EventArgs) Handles DateTimeArchDa.ValueChanged
        ArchFilterChanged()
    End Sub

    Private Sub DateTimeArchA_ValueChanged(sender As Object, e As EventArgs) Handles DateTimeArchA.ValueChanged
        ArchFilterChanged()
    End Sub

    Private Sub ComboArchFornitore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboArchCliente.SelectedIndexChanged
        ArchFilterChanged()
    End Sub

    Private Sub ContextArchivio_Opening(sender As Object, e As CancelEventArgs) Handles ContextArchivio.Opening
        'nascondere menu Fattura se selezionati piu' documenti
        If ListViewArchXml.SelectedItems.Count = 1 Then
            VisContenutoXMLArchToolStrip.Enabled = True
            ' Column 6 holds the attached PDF name and is empty when the invoice has none.
            If ListViewArchXml.SelectedItems(0).SubItems(6).Text <> "" Then
                'gestione Allegato PDF fatture Elettroniche
                PDFFatturaArchToolStrip.Enabled = True
            Else
                PDFFatturaArchToolStrip.Enabled = False
            End If
        Else
            VisContenutoXMLArchToolStrip.Enabled = False
            PDFFatturaArchToolStrip.Enabled = False
        End If

    End Sub

    Private Sub VisContenutoXMLArchToolStrip_Click(sender As Object, e As EventArgs) Handles VisContenutoXMLArchToolStrip.Click

        Dim msgout() As String = {"", "Visualizza contenuto file XML"}

        Dim itemXMLarc As ListViewItem = ListViewArchXml.SelectedItems(0)
        ' The file name shown in the list is joined to the folder in txbFE_FileXmlEmesse, and the
        ' file opens with its associated program.
        Dim FullFileName As String = txbFE_FileXmlEmesse.Text & "\" & itemXMLarc.Text

        If System.IO.File.Exists(FullFileName) Then
            Try
                Process.Start(FullFileName)
            Catch ex As Exception
                msgout(0) = "Impossibile aprire '" & FullFileName & "'." & vbNewLine & ex.Message
            End Try
        Else
            msgout(0) = "File XML '" & FullFileName & "' non trovato."
        End If
        If msgout(0) <> "" Then
            MessageBox.Show(msgout(0), msgout(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub PDFFatturaArchToolStrip_Click(sender As Object, e As EventArgs) Handles PDFFatturaArchToolStrip.Click
        'gestione Allegato PDF fatture Elettroniche
        Dim itemXMLarc As ListViewItem = ListViewArchXml.SelectedItems(0)

        ' The PDF is expected in the "Allegati" subfolder. There is no existence check, so a
        ' missing file is reported from the exception.
        Dim FullFileName As String = txbFE_FileXmlEmesse.Text & "\Allegati\" & itemXMLarc.SubItems(6).Text
        Try
            Process.Start(FullFileName)
        Catch ex As Exception
            Dim msgout() As String = {"Errore: " & ex.Message, "Apri allegato PDF fattura elettronica"}
            MessageBox.Show(msgout(0), msgout(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
    End Sub

    Private Sub LinkPDFCreator_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkPDFCreator.LinkClicked
        Dim msgout() As String = {"", "", "Download PDFCreator version 5.2.2"}
        Dim downloadUrl As String = "https://www.belvevik.example/InternetDownload/Tools/PDFCreator-5_2_2_setup.exe"
        Try
            Process.Start(downloadUrl)
        Catch ex As Exception
            MessageBox.Show(ex.Message, msgout(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The whole grid's ReadOnly is toggled, not just the cell, and only when the current cell is
    ''' in column 8. A status containing "NS_" makes the grid editable. "RC_", "MC_", any other text
    ''' and null all leave it read-only.
    ''' </summary>
    Private Sub DataGridVFatture_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridVFatture.CurrentCellChanged
        If DataGridVFatture.CurrentRow IsNot Nothing Then
            Dim rowIndex As Integer = DataGridVFatture.CurrentCell.RowIndex

            'This is the cell in the row with the control
            Dim colIndex As Integer = 8
            If DataGridVFatture.CurrentCell.ColumnIndex = colIndex Then 'here you specify the column index in which you have the combo
                Dim rdOnly As Boolean = False
                Dim CurrCell = DataGridVFatture.Rows(rowIndex).Cells("FEesitoDataGridViewTextBoxColumn")
                If CurrCell.Value IsNot DBNull.Value Then
                    Dim s = CurrCell.Value

                    'recuperare valore del combo del sopra
                    If s.IndexOf("RC_") > -1 Then ' "DT", "AT", "MC", "RC", "NE"
                        rdOnly = False
                    ElseIf s.IndexOf("MC_") > -1 Then
                        rdOnly = False
                    ElseIf s.IndexOf("NS_") > -1 Then
                        rdOnly = True
                    End If
                End If

                If rdOnly Then
                    DataGridVFatture.ReadOnly = False
                Else
                    DataGridVFatture.ReadOnly = True
                End If
            End If
        End If
    End Sub

    Private Sub butCancInviato_Click(sender As Object, e As EventArgs) Handles butCancInviato.Click

        Dim msgout() As String = {"", "Abilita reinvio fatture elettroniche al SDI"}
        Dim cntRows As Integer = 0

        ' Only rows whose status contains "NS_" and whose sent box is checked are changed. Rows
        ' with a null status or a null sent value are skipped.
        msgout(0) = "Vuoi togliere la spunta inviato a tutte le fatture con esito 'Notifica di Scarto' per permettere un reinvio in blocco?" & vbNewLine &
            "(per singole fatture, usare la funzione 'invia XML al SDI' nel menu di contesto)" & vbNewLine &
        "Continuare?"
        ' The default button is No, and any answer other than No goes ahead.
        If MessageBox.Show(msgout(0), msgout(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information,
                           MessageBoxDefaultButton.Button2) <> DialogResult.No Then
            For Each currRow As DataGridViewRow In DataGridVFatture.Rows
                If currRow.Cells("FEesitoDataGridViewTextBoxColumn").Value IsNot DBNull.Value AndAlso
                    currRow.Cells("FEtrasmessoDataGridViewCheckBoxColumn").Value IsNot DBNull.Value Then
                    Dim CurrCell = currRow.Cells("FEesitoDataGridViewTextBoxColumn")
                    Dim chkTrasmesso = currRow.Cells("FEtrasmessoDataGridViewCheckBoxColumn")

                    'This is the cell in the row with the control
                    Dim rdOnly As Boolean = False
                    Dim s = CurrCell.Value
                    'recuperare valore del combo del sopra
                    If s.IndexOf("RC_") > -1 Then ' "DT", "AT", "MC", "RC", "NE"
                        rdOnly = False
                    ElseIf s.IndexOf("MC_") > -1 Then
                        rdOnly = False
                    ElseIf s.IndexOf("NS_") > -1 Then
                        rdOnly = True
                    End If

                    If rdOnly AndAlso CBool(chkTrasmesso.Value) = True Then
                        chkTrasmesso.Value = False
                        ' EndEdit pushes the cleared check into the bound Fatture row, which stays
                        ' unsaved until butSalvaModifiche writes it.
                        FattureBindingSource.EndEdit()
                        cntRows += 1
                    End If
                End If
            Next

            If cntRows > 0 Then
                butSalvaModifiche.Enabled = True
                msgout(0) = "È stata tolta la spunta 'inviato' a " & cntRows.ToString & " fatture con esito 'Notifica di Scarto'." & vbNewLine & "(Per rendere l'operazione definitiva, bisogna cliccare sul bottone 'salva')"
                MessageBox.Show(msgout(0), msgout(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub butSalvaModifiche_Click(sender As Object, e As EventArgs) Handles butSalvaModifiche.Click
        Cursor.Current = Cursors.WaitCursor
        ' Update sends the pending changes in DsFatture1.Fatture through the adapter and returns
        ' the affected row count; a count of 0 shows no message.
        Dim i As Integer = FattureTableAdapter1.Update(DsFatture1.Fatture)
        Cursor.Current = Cursors.Default
        If i > 0 Then
            MessageBox.Show("Modifiche salvate con successo.", "Salva modifiche manuali", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub NumericMaxAttachments_ValueChanged(sender As Object, e As EventArgs) Handles NumericMaxAttachments.ValueChanged
        Dim val As Integer = Convert.ToInt32(NumericMaxAttachments.Value)
        ' The warning appears only on tab index 1 for values above 100, and the chosen value is
        ' kept.
        If TabControl1.SelectedIndex = 1 AndAlso val > 100 Then
            MessageBox.Show("Attenzione:" & vbNewLine &
                    "assicurarsi che il Client-destinatario di posta elettronica supporti questo numero e dimensione di allegati." & vbNewLine &
                    "La dimensione max degli allegati per l SDI é 25Mb. Anche Gmail ed Outlook hanno dei limiti.",
                    "Numero e dimensione massimi per allegati PEC", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub
End Class
