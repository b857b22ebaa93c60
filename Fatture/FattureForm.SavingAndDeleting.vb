#Region "Imports"

Imports System.IO
Imports System.Data.SqlClient
Imports ClientiFornitori

#End Region

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    ' Necessario per la progettazione Windows Form

#End Region

#Region "Variabili private"

#End Region

#Region "Variabili Pubbliche"

    ' When isFattDiretta is set, messages go to msgAvvisoFattDiretta / msgBloccoFattDiretta
    ' (declared in FattureForm.Loading.vb) instead of dialogs. Blocking errors go to msgBloccoFattDiretta
    ' as well as msgAvvisoFattDiretta.

#End Region

#Region " Save Delete"

    ''' <summary>
    ''' Links order or offer rows to the invoice ID on insert (Evaso True), and clears the link on
    ''' delete (0, Evaso False). A modified invoice leaves DocBolleID at -1, so nothing is updated.
    ''' Precondition: DaTipoDocumento is "DaOrdine" or "DaOfferta", as checked by the caller.
    ''' </summary>
    Private Function UpdateRifOrdiniOfferte(ByVal drMain As DataRow, ByVal drMainRowState As DataRowState) As String
        Dim Err As String = ""
        Dim DocBolleID As Integer = -1
        ' *** Solo se Done è False oppure True ed in edit
        If drMainRowState = DataRowState.Deleted Then
            ' A deleted row's ID can be read only from the Original version.
            DocBolleID = CInt(drMain("ID", DataRowVersion.Original))
        ElseIf drMainRowState = DataRowState.Added Then
            DocBolleID = CInt(drMain("ID"))         'documento nuovo
        End If

        '** verifica di coerenza tra tipo documento e Parti.DaTipoDocumento
        Dim TblRifOrdOffe As DataTable = Nothing
        Dim TblRifOrdOffeSql As String = ""
        If DaTipoDocumento = "DaOrdine" Then
            TblRifOrdOffe = DsFatture1.Ordini
            TblRifOrdOffeSql = "UPDATE Ordini SET BollaID = @RifID, Evaso = @Evaso  WHERE (ID = @ID)"
        ElseIf DaTipoDocumento = "DaOfferta" Then
            TblRifOrdOffe = DsFatture1.Offerte
            TblRifOrdOffeSql = "UPDATE Offerte SET OrdineID = @RifID, Evaso = @Evaso  WHERE (ID = @ID)"
        End If
        Dim Cmd As New SqlCommand(TblRifOrdOffeSql, SqlConn)
        Cmd.Parameters.Add("@RifID", SqlDbType.Int)
        Cmd.Parameters.Add("@ID", SqlDbType.Int)
        Cmd.Parameters.Add("@Evaso", SqlDbType.Bit)
        If DocBolleID > -1 Then
            If TblRifOrdOffe.Rows.Count > 0 Then
                ' The connection is opened only when there are rows to update. Each row's failure
                ' is appended to the result and the loop continues.
                SqlConn.Open()
                For Each drRifOrOf As DataRow In TblRifOrdOffe.Rows
                    Dim iID As Integer = CInt(drRifOrOf("ID"))
                    Try
                        If drMainRowState = DataRowState.Added Then
                            Cmd.Parameters("@RifID").Value = DocBolleID
                            Cmd.Parameters("@ID").Value = iID
                            Cmd.Parameters("@Evaso").Value = True
                        ElseIf drMainRowState = DataRowState.Deleted Then
                            Cmd.Parameters("@RifID").Value = 0
                            Cmd.Parameters("@ID").Value = iID
                            Cmd.Parameters("@Evaso").Value = False
                        End If

                        ' Zero affected rows means no row with this ID exists in the database.
                        If CShort(Cmd.ExecuteNonQuery) = 0 Then
                            Err &= vbCrLf & "UpdateRifOrdiniOfferte(Maindocument): document exists but it was not possible to update it!"
                        End If
                    Catch ex As Exception
                        Err &= vbCrLf & "UpdateRifOrdiniOfferte(): " & ex.Message
                    End Try
                Next
                SqlConn.Close()
            End If
        End If
        Return Err
    End Function

    ''' <summary>
    ''' Saves all pending changes of the form's dataset in one transaction. Returns True only after
    ''' the commit. drDeleted is the deleted invoice row passed in by DeleteFatture; otherwise the
    ''' current row is saved.
    ''' </summary>
    Private Function UpdateFatture(ByVal drDeleted As DataRow, ByVal TblDetailChanges As DataTable) As Boolean
        ' *** Commit the update to the tables
        Dim bUpdated As Boolean = False
        ' *** Commit the update to the tables:  when new row, FatturaID is updated through GUID --> 
        ' *** GUID is unique also for rows not yet saved on DB
        bmTblMain.EndCurrentEdit()
        ' Ends pending edits so values still held by bound controls are in the rows before they
        ' are saved.
        BindingContext(DsFatture1, "IntraStat").EndCurrentEdit()

        Dim drMain As DataRow
        If drDeleted IsNot Nothing Then
            drMain = drDeleted
        Else
            drMain = CType(bmTblMain.Current, DataRowView).Row
        End If
        Dim drMainRowVersion As DataRowVersion
        ' A deleted row has no Current version, so its values are read from Original.
        If drMain.RowState = DataRowState.Deleted Then
            drMainRowVersion = DataRowVersion.Original
        Else
            drMainRowVersion = DataRowVersion.Current
        End If

        '** Legge e memorizza il numero fattura 
        '** potrebbe essere cambiato prendendo un numero libero
        Dim NumFatturaIniziale As Integer = drMain("Numero", drMainRowVersion)
        Dim NumFatturaFinale As Integer = drMain("Numero", drMainRowVersion)

        '** CHECK (blocco) e GET NUMBER PER INSERIMENTO DOCUMENTO
        Dim sDocDataNumLiberoErr As String = ""
        If (drMain.RowState = DataRowState.Added Or ProformaToFattura) And ChkDocDataNumLibero Then
            ' Upper bound of the free-number search. For example, Numero 150 gives a search window
            ' of 150 to 249.
            Dim NumFatturaNuova As Integer = drMain("Numero") + 99
            Dim DocDataNumLibero As New DocDataNumLibero.DocDataNumLibero(SqlConn.ConnectionString, "Fatture")
            DocDataNumLibero.ProformaToFattura = ProformaToFattura
            DocDataNumLibero.VarCulture = VarCulture
            DocDataNumLibero.DescDocumento = labDocTipo.Text
            Dim resp As Integer = DocDataNumLibero.TrovatoNumeroLibero(drMain, NumFatturaNuova, FattProgUnivoco)
            ' Any nonzero result aborts the save. Only -1, 1 and 4 have a message, so other codes
            ' abort with an empty text.
            If resp Then
                Dim sDocDataNumLiberoErrTemp As String = ""
                If resp = -1 Then
                    sDocDataNumLiberoErrTemp = "Check Rechnungsnummer und Datum: Fehler in der Initialisierung!"
                ElseIf resp = 1 Then
                    sDocDataNumLiberoErrTemp = "Finde keine freie Rechnungsnummer zwischen '" &
                                               NumFatturaIniziale.ToString & "' - '" &
                                               NumFatturaNuova.ToString & "'" & vbCrLf & "kontrolliere die Numerierung"
                ElseIf resp = 4 Then
                    sDocDataNumLiberoErrTemp = "Die Zeitspanne in welcher das Dokument eingefügt werden soll, ist kleiner als 2 Sekunden:" & vbCrLf & "Datumeingabe manuell vornehmen"
                End If
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & sDocDataNumLiberoErrTemp)
                    msgBloccoFattDiretta.Add("! " & sDocDataNumLiberoErrTemp)
                Else
                    MessageBox.Show(sDocDataNumLiberoErrTemp, "Check Rechnungsnummer und Datum", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Leaves before the handlers are removed and before any database work, so nothing
                ' needs undoing. The function returns False.
                Exit Function
            Else
                sDocDataNumLiberoErr = DocDataNumLibero.WarnMessage
                ' TrovatoNumeroLibero may have written a different Numero into drMain. Re-reading
                ' it lets the end of this function report the change.
                NumFatturaFinale = drMain("Numero")
            End If
        End If

        Dim drMainRowState As DataRowState = drMain.RowState
        Dim drFattureDeletedTbl As DataTable
        Select Case drMainRowState
            Case DataRowState.Deleted
                drFattureDeletedTbl = DsFatture1.Fatture.GetChanges(DataRowState.Deleted)
                ' Exactly one deleted invoice is expected. Any other count aborts before the
                ' connection opens. The invoice's PacchiLista rows are loaded here so they can be
                ' removed after the commit.
                If drFattureDeletedTbl.Rows.Count = 1 Then
                    drMain = drFattureDeletedTbl.Rows(0)
                    PacchiListaTableAdapter1.FillByFatturaID(DsFatture1.PacchiLista, drMain("ID", DataRowVersion.Original))
                Else
                    Dim ErrMsg As String = "Assertion failed(UpdateFatture()): TblMainChanges rows=" & drFattureDeletedTbl.Rows.Count.ToString & "  --> exit"
                    If isFattDiretta Then
                        msgAvvisoFattDiretta.Add("-> " & ErrMsg)
                        msgBloccoFattDiretta.Add("! " & ErrMsg)
                    Else
                        MsgBox(ErrMsg)
                    End If
                    Exit Function
                End If
        End Select

        ' *** Active form is the same as current DataGridFatture, always!!!
        '*** update table in memory & turn on changes --> updates are managed by DB
        RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
        ' Handlers are detached for the whole save, so row writes made by the adapters do not fire
        ' the form's column and row handlers. Every path past this point must reach the AddHandler
        ' block below, which is why the catch does not exit.
        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
        RemoveHandler DsFatture1.FattureDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        RemoveHandler DsFatture1.IntraStat.ColumnChanged, AddressOf TblIntra_ColumnChanged

        '*** operazione atomica
        ' All four adapters share this transaction. A failure in any Update rolls back the
        ' invoice, its lines, customer data and IntraStat together.
        Dim TrsSql As SqlTransaction = Nothing
        ' Each adapter accepts the rows it writes, so after a rollback they would look saved and the
        ' next save would skip them: the new rows and the other pending changes are kept here.
        Dim TblsToSave As DataTable() = {DsFatture1.Fatture, DsFatture1.FattureDetail, DsFatture1.PartiCli, DsFatture1.IntraStat}
        Dim TblsChanges(TblsToSave.Length - 1) As DataTable
        Dim AddedRows As New List(Of DataRow)
        Dim AddedKeys As New List(Of Object)
        For i As Integer = 0 To TblsToSave.Length - 1
            TblsChanges(i) = TblsToSave(i).GetChanges(DataRowState.Modified Or DataRowState.Deleted)
            For Each dr As DataRow In TblsToSave(i).Select("", "", DataViewRowState.Added)
                AddedRows.Add(dr) : AddedKeys.Add(dr(0))
            Next
        Next

        Try
            SqlConn.Open()
            TrsSql = SqlConn.BeginTransaction
            'IMPORTANTE: attenersi al giusto ordine di inserimento/cancellazione, eseguendolo all'interno di una transazione
            '     1) se LastQueryError --> esce --> gestisce l'evento su GotFocus() fuori dalla proc. --> 
            '     2) il form che gestisce tale event (ev. GotFocus) deve contenere un'altro evento (ApplicationIdle) per
            '        eseguire la query, per ovviare al problema di keyboard enter key down perchè altrimenti viene riattivata
            '        la vecchia riga in edit in griglia (la riga appena cancellata o non inserita!!)
            '*** Accetta inserimenti: 2 modi, pag 303 Ado.Net
            FattureTableAdapter1.AssignConnection(SqlConn, TrsSql)
            FattureDetailTableAdapter1.AssignConnection(SqlConn, TrsSql)
            PartiCliTableAdapter1.AssignConnection(SqlConn, TrsSql)
            IntraStatTableAdapter1.AssignConnection(SqlConn, TrsSql)

            '   *** Delete
            IntraStatTableAdapter1.Update(DsFatture1.IntraStat.Select("", "", DataViewRowState.Deleted))
            ' Deletes run children first (IntraStat, PartiCli, FattureDetail) and the Fatture
            ' master last; inserts run the master first and then the children. Changing this order
            ' can break the references between the tables inside the transaction.
            PartiCliTableAdapter1.Update(DsFatture1.PartiCli.Select("", "", DataViewRowState.Deleted))
            FattureDetailTableAdapter1.Update(DsFatture1.FattureDetail.Select("", "", DataViewRowState.Deleted))
            FattureTableAdapter1.Update(DsFatture1.Fatture.Select("", "", DataViewRowState.Deleted))

            '   *** Insert
            Dim bmDr As DataRow() = DsFatture1.Fatture.Select("", "", DataViewRowState.Added)
            ' *** Insert Main document first (bypassin completely datarelation) : table bolle is master...
            FattureTableAdapter1.Update(DsFatture1.Fatture.Select("", "", DataViewRowState.Added))
            ' *** then detail-tables with GUID as key
            FattureDetailTableAdapter1.Update(DsFatture1.FattureDetail.Select("", "", DataViewRowState.Added))
            PartiCliTableAdapter1.Update(DsFatture1.PartiCli.Select("", "", DataViewRowState.Added))
            IntraStatTableAdapter1.Update(DsFatture1.IntraStat.Select("", "", DataViewRowState.Added))
            '   *** ModifiedCurrent
            FattureTableAdapter1.Update(DsFatture1.Fatture.Select("", "", DataViewRowState.ModifiedCurrent))
            FattureDetailTableAdapter1.Update(DsFatture1.FattureDetail.Select("", "", DataViewRowState.ModifiedCurrent))
            PartiCliTableAdapter1.Update(DsFatture1.PartiCli.Select("", "", DataViewRowState.ModifiedCurrent))
            IntraStatTableAdapter1.Update(DsFatture1.IntraStat.Select("", "", DataViewRowState.ModifiedCurrent))

            '*** If inserting then update PartiID with as key the GUID created it...
            '   (cfr. GUID-master, detail)         ---> must be managed by a table trigger (update...after...)
            If bmDr.Length > 0 Then
                For i As Integer = 0 To bmDr.Length - 1
                    ' ** If this clausole verifies (DR's RowState = added exists) then surely is the 1° row!
                    bmDr(i)("PartiID") = DsFatture1.PartiCli.Rows(0)("ID")
                Next
                ' Sends the PartiID just set on the new invoice rows, still inside the same
                ' transaction.
                FattureTableAdapter1.Update(DsFatture1.Fatture)
            End If

            ' *** Conferma la transazione del database
            TrsSql.Commit()
            bUpdated = True
            ' *** svuota pacchiLista
            For Each dr As DataRow In DsFatture1.PacchiLista.Rows
                dr.Delete()
            Next
            PacchiListaTableAdapter1.Update(DsFatture1.PacchiLista)
        Catch ex As Exception
            ' A failure before the commit leaves bUpdated False, so none of the follow-up updates,
            ' file deletion or counter update below will run.
            ' The rolled back rows get back their pending state: the new ones added again with the
            ' temporary key of column 0 (the key of each table), the changed and deleted ones with
            ' their original values.
            If TrsSql IsNot Nothing AndAlso Not bUpdated Then
                TrsSql.Rollback()
                For k As Integer = 0 To AddedRows.Count - 1
                    If AddedRows(k).RowState <> DataRowState.Added Then AddedRows(k)(0) = AddedKeys(k) : AddedRows(k).AcceptChanges() : AddedRows(k).SetAdded()
                Next
                For i As Integer = 0 To TblsToSave.Length - 1
                    If TblsChanges(i) IsNot Nothing Then TblsToSave(i).Merge(TblsChanges(i))
                Next
            End If
            If isFattDiretta Then
                Dim ErrMsg = "Save Fatture: " & ex.Message
                msgAvvisoFattDiretta.Add("! " & ErrMsg)
                msgBloccoFattDiretta.Add("! " & ErrMsg)
            Else
                MsgBox("Save Fatture: " & vbCrLf & ex.Message)
            End If
        Finally
            If TrsSql IsNot Nothing Then TrsSql.Dispose()
            SqlConn.Close()
        End Try

        ' The number counter is advanced only after a successful commit, for a new invoice, a
        ' deletion or a proforma converted to an invoice.
        If bUpdated AndAlso (drMainRowState = DataRowState.Added Or drMainRowState = DataRowState.Deleted Or ProformaToFattura) AndAlso ChkDocDataNumLibero Then
            Dim DocDataNumLibero As New DocDataNumLibero.DocDataNumLibero
            DocDataNumLibero.ProformaToFattura = ProformaToFattura
            DocDataNumLibero.VarCulture = VarCulture
            DocDataNumLibero.DescDocumento = labDocTipo.Text
            Dim TipoFattura As String = DocDataNumLibero.TipoFatturaPerNumero(TipoFatturaID)
            '** update table progressivodoc: checking needed to know if update invalid Data or SerieNumero
            DocDataNumLibero.UpdateProgressivoDoc(drMainRowState, TipoFattura, drMain, FattProgUnivoco)
        End If

        '*** Eventualmente effettua l'update delle bolle (se NumDocBolla valorizzato)
        If bUpdated AndAlso DsFatture1.Bolle.Rows.Count > 0 Then
            ' *** se la bolla deve essere aggiornata per l'update della relativa fattura
            Dim RifBolleErr As String = UpdateRifBolle(drMain, drMainRowState)
            ' Follow-up errors are only reported. The invoice is already committed, and delivery
            ' notes, customer data and orders are not rolled back with it.
            If RifBolleErr <> "" Then
                Dim MsgBoxTitle As String = "Übernahme Auftrag"
                Dim MsgBoDetRifBolle As String = "es sind Fehler in im Nachtrag der Aufträge aufgetreten (siehe folgende Liste)"
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & MsgBoDetRifBolle & " " & RifBolleErr)
                Else
                    Dim MsgBoxMsg As String = MsgBoDetRifBolle & vbCrLf & RifBolleErr
                    MessageBox.Show(MsgBoxMsg, MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        '*** Eventualmente effettua l'update dell'anagrafica su PartiCliTBL (se PartiCliBolleID valorizzato)
        If bUpdated AndAlso DsFatture1.Bolle.Rows.Count > 0 Then
            Dim strBollePartiCliErr As String = UpdateBollePartiCli(drMain, drMainRowState)
            If strBollePartiCliErr <> "" Then
                Dim MsgBoxTitle As String = "Kundenkartei Nachtrag"
                Dim MsgBoDetCliUpd As String = "es sind Fehler in im Nachtrag der Kundenkartei aufgetreten (siehe folgende Liste)"
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & MsgBoDetCliUpd & " " & strBollePartiCliErr)
                Else
                    Dim MsgBoxMsg As String = MsgBoDetCliUpd & vbCrLf & strBollePartiCliErr
                    MessageBox.Show(MsgBoxMsg, MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If

        '*** Eventualmente effettua l'update degli ordini o offerte (se NumDocBolla valorizzato)
        If bUpdated AndAlso (DaTipoDocumento = "DaOrdine" Or DaTipoDocumento = "DaOfferta") Then
            Dim RifOrdOfferr As String = UpdateRifOrdiniOfferte(drMain, drMainRowState)
            If RifOrdOfferr <> "" Then
                Dim MsgBoxTitle As String = "Übernahme Bestellung-Angebot"
                Dim MsgBoDetCliUpd As String = "es sind Fehler im Nachtrag der Bestellungen-Angebote aufgetreten (siehe folgende Liste)"
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & MsgBoDetCliUpd & " " & RifOrdOfferr)
                Else
                    Dim MsgBoxMsg As String = MsgBoDetCliUpd & vbCrLf & RifOrdOfferr
                    MessageBox.Show(MsgBoxMsg, MsgBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        'cancella file XML della fattura elettronica (solo se file esiste)
        If bUpdated AndAlso drMainRowState = DataRowState.Deleted Then
            Try
                ' On a deleted row the file name is readable only through the Original version. A
                ' failure to delete the file is a warning and does not change the result.
                If drMain("FE_XmlNome", DataRowVersion.Original) IsNot DBNull.Value AndAlso
                   Not String.IsNullOrEmpty(CStr(drMain("FE_XmlNome", DataRowVersion.Original))) Then
                    Dim FE_FileXml As String = FE_FileXmlCartella & "\" & CStr(drMain("FE_XmlNome", DataRowVersion.Original))
                    If File.Exists(FE_FileXml) Then File.Delete(FE_FileXml)
                End If
            Catch ex As Exception
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> Elektronische Rechnung, lösche XML Datei: " & ex.Message)
                Else
                    MessageBox.Show(ex.Message, "Elektronische Rechnung: lösche XML Datei", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End Try
        End If

        'Deve essere eseguito dopo l'update del documento di bolla!!! (per sicurezza)
        If isFatturaAutomatica Then
            ' Saves the FattureAuto reset made in DeleteFatture only once the invoice deletion has
            ' committed. This save runs outside the transaction.
            If bUpdated AndAlso drMainRowState = DataRowState.Deleted AndAlso DsFatture1.FattureAuto.GetChanges IsNot Nothing Then
                FattureAutoTableAdapter1.Update(DsFatture1.FattureAuto)
            End If
        End If

        ' **** riattiva gestione changed column per Tbmain e tblDetail e intrastat datatables
        AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsFatture1.FattureDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        AddHandler DsFatture1.IntraStat.ColumnChanged, AddressOf TblIntra_ColumnChanged

        If bUpdated AndAlso ChkDocDataNumLibero Then
            Dim msgNumero As String = ""
            If NumFatturaFinale <> NumFatturaIniziale Then
                msgNumero = "Rechnungsnummer wurde geändert: neue Nummer = '" & NumFatturaFinale.ToString & "'"
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & msgNumero)
                Else
                    MessageBox.Show(msgNumero, "Check Rechnungsnummer", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' A nonempty warning from the number check is shown only after a successful save.
            If sDocDataNumLiberoErr > "" Then
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> " & sDocDataNumLiberoErr)
                Else
                    MessageBox.Show(sDocDataNumLiberoErr, "Check Rechnungsnummer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

        Return bUpdated
    End Function

    ''' <summary>
    ''' Returns True only when the deletion was committed. It returns False when the view is empty,
    ''' the user declines, or the electronic invoice was accepted.
    ''' </summary>
    Private Function DeleteFatture() As Boolean

        If DataViewFatture.Count > 0 Then

            Dim drMain As DataRow = CType(bmTblMain.Current, DataRowView).Row
            Dim msgStr() As String = BelvevikMsg.ConfirmDoCDel.Split("|"c)
            msgStr(0) = labDocTipo.Text + ": " + drMain("Numero").ToString + " - " + CDate(drMain("Data")).ToShortDateString + " - " + drMain("RagioneSoc") + vbCrLf + vbCrLf + msgStr(0)
            msgStr(1) = labDocTipo.Text & " " & msgStr(1)

            If MessageBox.Show(msgStr(0), msgStr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim drFattureFE1 As DataTable

                If drMain("FE_XmlNome") IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(CStr(drMain("FE_XmlNome"))) Then

                    Dim FE_FileXml As String = FE_FileXmlCartella & "\" & CStr(drMain("FE_XmlNome"))
                    Dim FE_trasmesso As Boolean = drMain("FE_trasmesso")
                    Dim FE_accettato As Boolean = False
                    ' Counts as accepted when FE_esito contains "RC_" or "MC_".
                    If drMain("FE_esito") IsNot DBNull.Value AndAlso (CStr(drMain("FE_esito")).IndexOf("RC_") > -1 Or
                                                                      CStr(drMain("FE_esito")).IndexOf("MC_") > -1) Then FE_accettato = True

                    ' The accepted-invoice block and the second confirmation apply only while the
                    ' XML file exists on disk. Without the file, the deletion goes ahead.
                    If File.Exists(FE_FileXml) Then
                        Dim transmitted As String = ""
                        If FE_trasmesso Then
                            transmitted = " und an das SDI übermittelt"
                        End If

                        If FE_accettato Then
                            msgStr(0) = "Die elektronische XML Rechnung wurde bereits ausgestellt" & transmitted & "." &
                                        vbCrLf & "Da die Rechnung ohne Fehler angenommen wurde, kann sie nicht mehr gelöscht werden."
                            MessageBox.Show(msgStr(0), msgStr(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If

                        msgStr(0) = "Die elektronische XML Rechnung wurde bereits ausgestellt" & transmitted & "." &
                                    " Wenn Sie fortfahren wird die XML Datei der elektronische Rechnung gelöscht." &
                                    vbCrLf & "Wollen Sie wirklich fortfahren?"

                        If MessageBox.Show(msgStr(0), msgStr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            Return False
                        End If
                    End If
                End If

                If isFatturaAutomatica Then
                    Dim DataFattura As Date = drMain("Data")
                    FattureAutoTableAdapter1.FillByFatturaID(DsFatture1.FattureAuto, drMain("ID"))
                    ' Only when exactly one automatic-invoice record points to this invoice. It is
                    ' made selectable again with its invoice references cleared, and it is saved
                    ' only after the deletion succeeds.
                    If DsFatture1.FattureAuto.Count = 1 Then
                        Dim drFattAuto As DataRow = DsFatture1.FattureAuto.Rows(0)
                        'cancella riferimento a fattura generata
                        drFattAuto("FatturaID") = DBNull.Value
                        drFattAuto("FatturaNumero") = DBNull.Value
                        drFattAuto("PartiCliID") = DBNull.Value
                        drFattAuto("Selezionato") = True
                    End If
                End If

                '*** Disable this: cannot modify while delete all rows!
                DataGridFattureDetail.Enabled = False
                If DsFatture1.IntraStat.Rows.Count > 0 Then
                    Dim dr As DataRow = DsFatture1.IntraStat.Rows(0)
                    If dr IsNot Nothing Then
                        DeleteIntra(dr)
                    End If
                End If

                If DsFatture1.PartiCli.Rows.Count > 0 Then
                    Dim dr As DataRow = DsFatture1.PartiCli.Rows(0)
                    If dr IsNot Nothing Then
                        dr.Delete()
                    End If
                End If

                ' Detached so the per-row delete handler does not run for every line during the
                ' mass delete. It is reattached right after.
                RemoveHandler DsFatture1.FattureDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                For Each dr As DataRow In DsFatture1.FattureDetail.Select()
                    dr.Delete()
                Next
                AddHandler DsFatture1.FattureDetail.RowDeleted, AddressOf TblDetail_RowDeleted

                '*** Get the row to delete
                drFattureFE1 = DsFatture1.FattureDetail.GetChanges()

                '*** delete mainTbl's row
                drMain.Delete()
                ' If TblsError reports an error, nothing is sent to the database and the function
                ' returns False.
                If TblsError(True) Then
                    MsgBox("Error while deleting fatture rows in mem")
                Else
                    DeleteFatture = UpdateFatture(drMain, drFattureFE1)
                    '*** dispose not needed more datatable
                    If drFattureFE1 IsNot Nothing Then
                        drFattureFE1.Dispose()
                    End If
                End If
            End If
        End If
    End Function

    Private Sub DeleteIntra(ByVal drI As DataRow)

        If drI("Piva1") Is DBNull.Value Then
            drI.Delete()
        Else
            ' A row with Piva1 set is kept and only columns 1 to 12 are cleared, so it is saved as
            ' a modification, not a deletion.
            For i As Integer = 1 To 12
                drI(i) = DBNull.Value
            Next
        End If
    End Sub


#End Region

End Class
