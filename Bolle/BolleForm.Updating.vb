' Saves a delivery document and then updates the records that depend on it. UpdateBolle writes the
' header, detail and PartiCli rows inside one SQL transaction. After a successful commit it does
' follow-up work outside that transaction: document numbering, back-references to orders or
' offers, warehouse quantities and archive rows. The form fields below, DsBolle1 and SqlConn are
' shared by all the methods. Methods that call SqlConn.Open need the connection to be closed
' beforehand, because opening an open SqlConnection throws. Follow-up failures are gathered as
' text and shown to the user; only the outcome of the transaction decides UpdateBolle's result.
Imports System.Data.SqlClient

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' UpdateBolle runs this adapter and daBolleDetail and daPartiCli in a fixed order by row
    ''' state; WriteArchivio flushes daArchivio.
    ''' </summary>
    Friend WithEvents daBolle As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daBolleDetail As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daArchivio As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents daPartiCli As System.Data.SqlClient.SqlDataAdapter

#End Region

    ''' <summary>
    ''' UpdateBolle reads this value to choose the back-reference step: "DaOrdine" runs
    ''' UpdateRiferimentoOrdine, "DaOfferta" runs UpdateRiferimentoOfferta, and any other value
    ''' skips both.
    ''' </summary>
    Private DaTipoDocumento As String
    ''' <summary>
    ''' When True, UpdateRiferimentoOrdine adds a reset of QPreparato to 0 to its OrdiniDetail
    ''' update statement.
    ''' </summary>
    Private SalvaOrdiniDetailQPreparato As Boolean
    ''' <summary>
    ''' UpdateBolle sets PartiCliID from CliID only when this flag is set, PwdNumber is positive, a
    ''' new PRECOMM document was added and its PoolCliID is 0.
    ''' </summary>
    Private BolQueryToClose As Boolean
    Private PwdNumber As Integer


    ''' <summary>
    ''' Runs in two passes. The first pass adds each order-linked detail change to
    ''' OrdiniDetail.QEvaso. The second pass points each collected order's BollaID at this document,
    ''' or clears it when the document is deleted. Returns the collected error text, which is empty
    ''' when nothing was recorded.
    ''' </summary>
    Private Function UpdateRiferimentoOrdine(ByVal drMain As DataRow, ByVal TblDetailChanges As DataTable) As String
        Dim OrdEvaso As Boolean = True
        Dim ErrStr As String = ""

        ' Each command is built once here; the loops below only change its parameter values before
        ' every execution.
        Dim sql As String = "SELECT BollaID FROM Ordini WHERE (ID = @OrdineID)"
        Dim cmdOrdFetch As New SqlCommand(sql, Me.SqlConn)
        cmdOrdFetch.Parameters.Add("@OrdineID", SqlDbType.Int)

        sql = "UPDATE Ordini SET BollaID = @BollaID WHERE (ID = @OrdineID)"
        Dim cmdOrdUpdate As New SqlCommand(sql, Me.SqlConn)
        cmdOrdUpdate.Parameters.Add("@OrdineID", SqlDbType.Int)
        cmdOrdUpdate.Parameters.Add("@BollaID", SqlDbType.Int)

        ' legge da OrdiniDetail le informazioni
        sql = "SELECT ModID, MisID, ColID, QEvaso FROM OrdiniDetail WHERE (ID = @OrdDetailID)"
        Dim cmdOrdDetailFetch As New SqlCommand(sql, Me.SqlConn)
        cmdOrdDetailFetch.Parameters.Add("@OrdDetailID", SqlDbType.Int)

        ' scrive su OrdiniDetail le modifiche
        Dim PoolCliIDSetString As String = ""
        If SalvaOrdiniDetailQPreparato Then
            PoolCliIDSetString = ", QPreparato = 0 "
        End If
        ' The QEvaso = @Orig_QEvaso condition is optimistic concurrency. If another user changed
        ' QEvaso between the fetch and this update, no row matches and the case is reported below.
        sql = "UPDATE OrdiniDetail SET QEvaso = @QEvaso" & PoolCliIDSetString & " WHERE (ID = @OrdDetailID) AND (QEvaso = @Orig_QEvaso)"
        Dim cmdOrdDetailUdpate As New SqlCommand(sql, Me.SqlConn)
        cmdOrdDetailUdpate.Parameters.Add("@OrdDetailID", SqlDbType.Int)
        cmdOrdDetailUdpate.Parameters.Add("@QEvaso", SqlDbType.Real)
        cmdOrdDetailUdpate.Parameters.Add("@Orig_QEvaso", SqlDbType.Real)


        ' Holds distinct order IDs for the second pass. It gets the orders of added rows, and of
        ' every linked row when the header is deleted. Modified rows of a kept document do not add
        ' their order here.
        Dim OrdList As ArrayList
        Dim dtOrd As DataTable = DsBolle1.Ordini

        Dim drOrdRead As SqlDataReader
        ' The guard tests the loaded OrdiniDetail table, not TblDetailChanges. If no order lines
        ' are loaded, nothing is touched and the method returns an empty string.
        If DsBolle1.OrdiniDetail.Rows.Count > 0 Then
            OrdList = New ArrayList
            Me.SqlConn.Open()

            For Each drOrdLin As DataRow In TblDetailChanges.Rows
                ' A deleted DataRow exposes only its Original version; reading the Current version
                ' of a deleted row throws.
                Dim RSV As DataRowVersion
                If drOrdLin.RowState = DataRowState.Deleted Then
                    RSV = DataRowVersion.Original
                Else
                    RSV = DataRowVersion.Current
                End If
                ' Rows with OrdDetailID 0 are not tied to an order line and are skipped entirely.
                If drOrdLin("OrdDetailID", RSV) <> 0 Then
                    If drMain.RowState = DataRowState.Deleted AndAlso Not OrdList.Contains(drOrdLin("OrdID", RSV)) Then
                        OrdList.Add(drOrdLin("OrdID", RSV))
                    End If
                    Dim QChange As Single
                    ' The delta is the change in delivered quantity. An added row with Quantita 5
                    ' gives +5. A row modified from 3 to 7 gives +4. A deleted row that had 6
                    ' gives -6.
                    If drOrdLin.RowState = DataRowState.Added Then
                        ' il rowfilter dovrebbe contenere già la select con l'order id
                        If Not OrdList.Contains(drOrdLin("OrdID", RSV)) Then
                            OrdList.Add(drOrdLin("OrdID", RSV))
                        End If
                        QChange = CType(drOrdLin("Quantita"), Single)
                    ElseIf drOrdLin.RowState = DataRowState.Modified Then
                        ' il rowfilter dovrebbe contenere già la select con l'order id
                        QChange = CType(drOrdLin("Quantita", DataRowVersion.Current), Single) - CType(drOrdLin("Quantita", DataRowVersion.Original), Single)
                    ElseIf drOrdLin.RowState = DataRowState.Deleted Then
                        QChange = CType(drOrdLin("Quantita", DataRowVersion.Original), Single) * -1
                    End If

                    If OrdEvaso Then
                        Dim OldQEvaso As Single
                        Dim ModID As String
                        Dim MisID As String
                        Dim ColID As String
                        ' Reads the current QEvaso from the database rather than from the dataset,
                        ' so the delta is applied to the stored value.
                        cmdOrdDetailFetch.Parameters("@OrdDetailID").Value = drOrdLin("OrdDetailID", RSV)
                        Dim FetchOk As Boolean = False
                        Try
                            drOrdRead = cmdOrdDetailFetch.ExecuteReader(CommandBehavior.SingleRow)
                            drOrdRead.Read()
                            ' If the order line no longer exists, FetchOk stays False and the line
                            ' is skipped without adding error text.
                            If drOrdRead.HasRows Then
                                ModID = CStr(drOrdRead("ModID"))
                                MisID = CStr(drOrdRead("MisID"))
                                ColID = CStr(drOrdRead("ColID"))
                                OldQEvaso = CType(drOrdRead("QEvaso"), Single)
                                FetchOk = True
                            End If
                            drOrdRead.Close()
                        Catch ex As Exception
                            ' drOrdRead may still be Nothing here if ExecuteReader threw on the
                            ' first pass, hence the check before closing.
                            If drOrdRead IsNot Nothing AndAlso Not drOrdRead.IsClosed Then drOrdRead.Close()
                            ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Detail): " & ex.Message
                            ' The message names the article by ModID, MisID and ColID together
                            ' with the delta, so the user can correct that line by hand.
                            ErrStr += vbCrLf + drOrdLin("ModID", RSV) + " " + drOrdLin("MisID", RSV) + " " + drOrdLin("ColID", RSV) + "  Qty: " + QChange.ToString + " not updated!"
                        End Try

                        If FetchOk Then
                            cmdOrdDetailUdpate.Parameters("@OrdDetailID").Value = drOrdLin("OrdDetailID", RSV)
                            ' Example: stored QEvaso 10 and a deleted row of 6 give @QEvaso 4,
                            ' guarded by @Orig_QEvaso 10.
                            cmdOrdDetailUdpate.Parameters("@QEvaso").Value = OldQEvaso + QChange
                            cmdOrdDetailUdpate.Parameters("@Orig_QEvaso").Value = OldQEvaso
                            Try
                                Dim NumRecUpdated As Int16 = cmdOrdDetailUdpate.ExecuteNonQuery
                                If NumRecUpdated = 0 Then
                                    ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Detail): original value was modified!"
                                    ErrStr += vbCrLf + drOrdLin("ModID", RSV) + " " + drOrdLin("MisID", RSV) + " " + drOrdLin("ColID", RSV) + "  Qty: " + QChange.ToString + " not updated!"
                                End If
                            Catch ex As Exception
                                ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Detail): " & ex.Message
                            End Try
                        End If
                    End If
                End If
            Next
            ' Second pass: one header update per distinct order, performed after all line
            ' quantities are written.
            If OrdList.Count > 0 Then
                For Each OrdID As Integer In OrdList
                    If OrdEvaso Then
                        cmdOrdFetch.Parameters("@OrdineID").Value = OrdID
                        Dim OrdIDRecordFound As Boolean = False
                        Dim BollaID As Object = DBNull.Value
                        Try
                            drOrdRead = cmdOrdFetch.ExecuteReader(CommandBehavior.SingleRow)
                            drOrdRead.Read()
                            If drOrdRead.HasRows Then
                                BollaID = drOrdRead("BollaID")
                                OrdIDRecordFound = True
                            End If
                            drOrdRead.Close()
                        Catch ex As Exception
                            ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Maindocument): " & ex.Message
                        End Try

                        ' An order is linked only when its BollaID is still null, so an existing
                        ' link is never overwritten. When the document is deleted, the BollaID is
                        ' cleared whatever it currently holds.
                        If OrdIDRecordFound AndAlso (BollaID Is DBNull.Value Or drMain.RowState = DataRowState.Deleted) Then
                            cmdOrdUpdate.Parameters("@OrdineID").Value = OrdID
                            If drMain.RowState = DataRowState.Deleted Then
                                cmdOrdUpdate.Parameters("@BollaID").Value = DBNull.Value
                            Else
                                cmdOrdUpdate.Parameters("@BollaID").Value = drMain("ID", DataRowVersion.Current)
                            End If
                            Try
                                Dim NumRecUpdated As Int16 = cmdOrdUpdate.ExecuteNonQuery
                                If NumRecUpdated = 0 Then
                                    ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Maindocument): document exists but it was not possible to update it!"
                                End If
                            Catch ex As Exception
                                ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Maindocument): " & ex.Message
                            End Try
                        End If
                    End If
                Next
            End If
            Me.SqlConn.Close()
        End If
        Return ErrStr
    End Function

    ''' <summary>
    ''' Acts only when the header was added or deleted; for any other state OrdID stays -1 and
    ''' nothing runs. OrdID carries this document's ID. Every Offerte row loaded in DsBolle1 is
    ''' processed.
    ''' </summary>
    Private Function UpdateRiferimentoOfferta(ByVal drMain As DataRow, ByVal drMainRowState As DataRowState) As String
        Dim ErrStr As String = ""
        Dim OrdID As Integer = -1
        If drMainRowState = DataRowState.Deleted Then
            OrdID = CType(drMain("ID", DataRowVersion.Original), Integer)
        ElseIf drMainRowState = DataRowState.Added Then
            OrdID = CType(drMain("ID"), Integer)
        End If
        Dim sql As String = "UPDATE Offerte SET OrdineID = @OrdineID, Evaso = @Evaso  WHERE (ID = @ID)"
        Dim cmdOrdUpdate As New SqlCommand(sql, Me.SqlConn)
        cmdOrdUpdate.Parameters.Add("@OrdineID", SqlDbType.Int)
        cmdOrdUpdate.Parameters.Add("@ID", SqlDbType.Int)
        cmdOrdUpdate.Parameters.Add("@Evaso", SqlDbType.Bit)

        If OrdID > -1 AndAlso DsBolle1.Offerte.Rows.Count > 0 Then
            Me.SqlConn.Open()
            For Each drCli As DataRow In DsBolle1.Offerte.Rows
                Dim OffertaID As Integer = CType(drCli("ID"), Integer)
                Dim DocEvaso As Boolean = False
                Dim DviewOffDetail As New DataView(DsBolle1.OfferteDetail)
                ' Both views filter on the offer ID; BolleDetail rows reference the offer through
                ' their OrdID column.
                DviewOffDetail.RowFilter = "OffertaID = " & OffertaID
                Dim dviewBolDetail As New DataView(DsBolle1.BolleDetail)
                dviewBolDetail.RowFilter = "OrdID = " & OffertaID
                ' Evaso is set by counting rows, not by comparing quantities. An offer with 3
                ' detail lines and 3 matching BolleDetail rows becomes True; 2 of 3, or 0 lines,
                ' gives False. The default view filter leaves deleted BolleDetail rows out of the
                ' count.
                If dviewBolDetail.Count = DviewOffDetail.Count AndAlso DviewOffDetail.Count > 0 Then DocEvaso = True
                Try
                    If drMainRowState = DataRowState.Added Then
                        cmdOrdUpdate.Parameters("@OrdineID").Value = OrdID
                        cmdOrdUpdate.Parameters("@ID").Value = OffertaID
                        cmdOrdUpdate.Parameters("@Evaso").Value = DocEvaso
                    ElseIf drMainRowState = DataRowState.Deleted Then
                        ' On delete the offer is unlinked by writing 0, not null, to OrdineID, and
                        ' it is marked as not fulfilled.
                        cmdOrdUpdate.Parameters("@OrdineID").Value = 0
                        cmdOrdUpdate.Parameters("@ID").Value = OffertaID
                        cmdOrdUpdate.Parameters("@Evaso").Value = False
                    End If
                    Dim NumRecUpdated As Int16 = cmdOrdUpdate.ExecuteNonQuery
                    If NumRecUpdated = 0 Then
                        ErrStr &= vbCrLf & "UpdateRiferimentoOrdine(Maindocument): document exists but it was not possible to update it!"
                    End If
                Catch ex As Exception
                    ErrStr &= vbCrLf & "UpdateRiferimentoOfferta(): " & ex.Message

                End Try
            Next
            Me.SqlConn.Close()
        End If
        Return ErrStr
    End Function
    ''' <summary>
    ''' A non-Nothing drDeleted means the document is being deleted; otherwise the bound current row
    ''' is saved. Returns True only when the changes were committed, or accepted locally for
    ''' PREDIST. TblDetailChanges must keep its row states after the adapters run, because the
    ''' follow-up steps read them after the commit.
    ''' </summary>
    Private Function UpdateBolle(ByVal drDeleted As DataRow, ByVal TblDetailChanges As DataTable) As Boolean
        Dim UpdateOk As Boolean = False
        ' Pushes any pending edit from bound controls into the row, so that RowState and the
        ' values reflect what the user typed.
        bmTblMain.EndCurrentEdit()
        Dim drMain As DataRow
        If Not drDeleted Is Nothing Then
            drMain = drDeleted
        Else
            drMain = CType(bmTblMain.Current, DataRowView).Row
        End If
        Dim OldNumero As Integer = 0
        Dim ChkNumero As String = ""
        ' For new PRETRASP documents, DocDataNumLibero searches for a free number starting at the
        ' entered one. For example, Numero 120 is searched up to 219. The search may change
        ' drMain("Numero"), and OldNumero keeps the entered value for the notice shown near the
        ' end.
        If TipoBollaID = "PRETRASP" Then
            If drMain.RowState = DataRowState.Added Then
                OldNumero = drMain("Numero")
                Dim MaxNumero As Integer = drMain("Numero") + 99
                Dim DocData As New DocDataNumLibero.DocDataNumLibero(Me.SqlConn.ConnectionString, "Bolle")
                DocData.VarCulture = VarCulture
                DocData.DescDocumento = labDocTipo.Text
                Dim RetError As Integer = DocData.TrovatoNumeroLibero(drMain, MaxNumero, FattProgUnivoco)
                ' Any nonzero result aborts before the event handlers are detached, so the jump to
                ' the exit label leaves the form consistent and returns False.
                If RetError <> 0 Then
                    Dim MsgStr As String = ""
                    Select Case RetError
                        Case DocDataNumLibero.DocDataNumLibero.RetError.InitializationError
                            MsgStr = "Check Transportdokumentnummer und Datum: Fehler in der Initialisierung!"
                        Case DocDataNumLibero.DocDataNumLibero.RetError.NumNonDisponibili
                            MsgStr = "Finde keine freie Transportdokumentnummer zwischen '" & OldNumero.ToString & "' - '" & MaxNumero.ToString & "'" & vbCrLf & _
                                     "kontrolliere die Numerierung"
                        Case DocDataNumLibero.DocDataNumLibero.RetError.TimerTooShort
                            MsgStr = "Die Zeitspanne in welcher das Dokument eingefügt werden soll, ist kleiner als 2 Sekunden:" & vbCrLf & "Datumeingabe manuell vornehmen"
                    End Select
                    System.Windows.Forms.MessageBox.Show(MsgStr, "Check Rechnungsnummer und Datum", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    GoTo ExitUpdateBolle
                Else
                    ChkNumero = DocData.WarnMessage
                    Try
                        ' PartiCli rows receive the number that may have just been reassigned, so
                        ' they match the header before saving.
                        For Each drPartiCli As DataRow In DsBolle1.PartiCli.Rows
                            drPartiCli("DocNumero") = drMain("Numero")
                        Next
                    Catch ex As Exception
                        MsgBox("Assertion failed (Update Parti in UpdateBolle()): " & ex.Message)
                        GoTo ExitUpdateBolle

                    End Try
                End If
            End If
        End If

        ' For a deletion, exactly one deleted header is expected. drMain is switched to the copy
        ' from GetChanges, whose Original values stay readable after the adapter accepts the
        ' deletion in the dataset.
        If drMain.RowState = DataRowState.Deleted Then
            Dim TblMainChanged As DataTable = DsBolle1.Bolle.GetChanges(DataRowState.Deleted)
            If TblMainChanged.Rows.Count <> 1 Then
                MsgBox("Assertion failed(UpdateBolle()): TblMainChanges rows=" & TblMainChanged.Rows.Count.ToString & "  --> exit")
                GoTo ExitUpdateBolle
            Else
                drMain = TblMainChanged.Rows(0)
            End If

            ' Loads the PacchiLista rows of the deleted document so that they can be removed after
            ' the commit.
            Me.PacchiListaTableAdapter1.FillByBollaID(Me.DsBolle1.PacchiLista, drMain("ID", DataRowVersion.Original))
        End If
        ' The row state is captured now because the adapter updates accept the changes, after
        ' which Added rows read Unchanged and deleted dataset rows are detached.
        Dim MainDRowState As DataRowState = drMain.RowState
        ' The form's edit handlers are detached while adapters and follow-up steps change the
        ' rows, so those changes do not trigger the edit logic. They are attached again before the
        ' exit label.
        RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        RemoveHandler DsBolle1.BolleDetail.RowChanged, AddressOf TblDetail_RowChanged
        RemoveHandler DsBolle1.BolleDetail.RowDeleted, AddressOf TblDetail_RowDeleted

        RemoveHandler DsBolle1.Bolle.ColumnChanged, AddressOf TblMain_ColumnChanged

        ' For PREDIST documents nothing is written to the database; the pending changes are simply
        ' accepted in memory.
        If Not IsPREDIST Then
            Me.SqlConn.Open()

            Dim myTrans As SqlTransaction
            myTrans = SqlConn.BeginTransaction()

            Try


                ' SqlClient requires every command run on a connection with an open local
                ' transaction to carry that transaction; otherwise it throws.
                Me.SqlInsertCommand1.Transaction = myTrans
                Me.SqlUpdateCommand1.Transaction = myTrans
                Me.SqlDeleteCommand1.Transaction = myTrans

                Me.SqlInsertCommand2.Transaction = myTrans
                Me.SqlUpdateCommand2.Transaction = myTrans
                Me.SqlDeleteCommand2.Transaction = myTrans

                Me.SqlInsertCommand4.Transaction = myTrans
                Me.SqlUpdateCommand4.Transaction = myTrans
                Me.SqlDeleteCommand4.Transaction = myTrans

                ' Deletes run PartiCli, then detail, then header. Inserts run in the reverse
                ' order, header first. Modifications follow the insert order. Select with a
                ' row-state filter passes only the rows in that state to each adapter.
                daPartiCli.Update(DsBolle1.PartiCli.Select("", "", DataViewRowState.Deleted))
                daBolleDetail.Update(DsBolle1.BolleDetail.Select("", "", DataViewRowState.Deleted))
                daBolle.Update(DsBolle1.Bolle.Select("", "", DataViewRowState.Deleted))

                daBolle.Update(DsBolle1.Bolle.Select("", "", DataViewRowState.Added))
                daBolleDetail.Update(DsBolle1.BolleDetail.Select("", "", DataViewRowState.Added))
                daPartiCli.Update(DsBolle1.PartiCli.Select("", "", DataViewRowState.Added))

                daBolle.Update(DsBolle1.Bolle.Select("", "", DataViewRowState.ModifiedCurrent))
                daBolleDetail.Update(DsBolle1.BolleDetail.Select("", "", DataViewRowState.ModifiedCurrent))
                daPartiCli.Update(DsBolle1.PartiCli.Select("", "", DataViewRowState.ModifiedCurrent))

                ' UpdateOk becomes True right after the commit. A later PacchiLista failure
                ' therefore shows a message but skips Rollback, which would throw on a transaction
                ' that is already committed.
                myTrans.Commit()
                UpdateOk = True
                ' Deletes every row currently in PacchiLista and saves that deletion outside the
                ' transaction.
                For Each drPacco As DataRow In DsBolle1.PacchiLista.Rows
                    drPacco.Delete()
                Next
                Me.PacchiListaTableAdapter1.Update(DsBolle1.PacchiLista)
            Catch ex As Exception
                If Not UpdateOk Then myTrans.Rollback()
                MsgBox("Save Bolle:" & vbCrLf & ex.Message)
            Finally
                myTrans.Dispose()
                Me.SqlConn.Close()
            End Try
        Else
            DsBolle1.Bolle.AcceptChanges()
            DsBolle1.BolleDetail.AcceptChanges()
            DsBolle1.PartiCli.AcceptChanges()
            UpdateOk = True

        End If
        ' The document counter is updated only after a successful add or delete of a PRETRASP
        ' document, using the captured state because drMain's state has changed by now.
        If UpdateOk AndAlso (MainDRowState = DataRowState.Added Or MainDRowState = DataRowState.Deleted) _
            AndAlso TipoBollaID = "PRETRASP" Then
            Dim DocData As New DocDataNumLibero.DocDataNumLibero
            DocData.VarCulture = VarCulture
            DocData.DescDocumento = labDocTipo.Text
            DocData.UpdateProgressivoDoc(MainDRowState, TipoBollaID, drMain, FattProgUnivoco)
        End If

        ' Update QEvaso dell'ordine
        If UpdateOk AndAlso (IsPRECOMM Or IsPRETRASP) AndAlso Not TblDetailChanges Is Nothing Then
            ' SEGUE UPDATE CON RIFERIMENTO D'ORDINE PASSATO ALLA RIGA D'ORDINE DETTAGLIO SE I DOCUMENTI SONO CHIUSI
            Dim ErrRiferimenti As String = ""
            ' Any value other than these two leaves ErrRiferimenti empty, so no message appears.
            If DaTipoDocumento = "DaOrdine" Then
                ErrRiferimenti = UpdateRiferimentoOrdine(drMain, TblDetailChanges)
            ElseIf DaTipoDocumento = "DaOfferta" Then
                ErrRiferimenti = UpdateRiferimentoOfferta(drMain, MainDRowState)
            End If

            If ErrRiferimenti <> "" Then
                System.Windows.Forms.MessageBox.Show("es sind Fehler im Nachtrag der Bestellungen-Angebote aufgetreten (siehe folgende Liste)" & vbCrLf & ErrRiferimenti, "Übernahme Bestellung-Angebot", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End If

        ' Every changed detail row is posted with sign +1 to QOut. Rows linked to an order line
        ' are also posted with sign -1 to QOrdCli. Each failing posting shows its own message box,
        ' and the loop carries on.
        If UpdateOk AndAlso (MagActive) AndAlso Not TblDetailChanges Is Nothing Then
            Dim Magaz As New UpdateMagaz.UpdateMagaz
            Magaz.ConnStr = Me.SqlConn.ConnectionString
            Magaz.QtySourceField = "Quantita"
            For Each drBolDetail As DataRow In TblDetailChanges.Rows
                Dim MagErr As String
                Magaz.MagFieldToUpdate = "QOut"
                Magaz.MagSegno = +1
                Magaz.UpdateMag(drBolDetail)
                MagErr = Magaz.ErrMsg
                If MagErr <> "" Then
                    System.Windows.Forms.MessageBox.Show("es sind Fehler in der Lagernachtragung aufgetreten (siehe folgende Liste)" & vbCrLf & _
                                                         "Wenn nötig, eine manuelle Lagernachtragung vornehmen" & MagErr, "Lagernachtragung", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
                ' Deleted rows again need the Original version to read OrdDetailID.
                Dim RSV As DataRowVersion
                If drBolDetail.RowState = DataRowState.Deleted Then
                    RSV = DataRowVersion.Original
                Else
                    RSV = DataRowVersion.Current
                End If
                If drBolDetail("OrdDetailID", RSV) <> 0 Then
                    Magaz.MagFieldToUpdate = "QOrdCli"
                    Magaz.MagSegno = -1
                    Magaz.UpdateMag(drBolDetail)
                    MagErr = Magaz.ErrMsg
                    If MagErr <> "" Then
                        System.Windows.Forms.MessageBox.Show("es sind Fehler in der Lagernachtragung aufgetreten (siehe folgende Liste)" & vbCrLf & _
                                                             "Wenn nötig, eine manuelle Lagernachtragung vornehmen" & MagErr, "Lagernachtragung", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                End If
            Next
        End If

        ' Archive errors are only reported; they do not change UpdateOk.
        If UpdateOk AndAlso (Me.ArchActive) AndAlso Not TblDetailChanges Is Nothing Then
            Dim ChkMsg As String = WriteArchivio(drMain, TblDetailChanges)
            If ChkMsg <> "" Then
                System.Windows.Forms.MessageBox.Show("es sind Fehler in der Archivierung der Daten aufgetreten (siehe folgende Liste)" & vbCrLf & ChkMsg, "Archiv Nachtrag", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End If
        AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsBolle1.BolleDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsBolle1.BolleDetail.RowDeleted, AddressOf TblDetail_RowDeleted

        AddHandler DsBolle1.Bolle.ColumnChanged, AddressOf TblMain_ColumnChanged
        If UpdateOk Then
            ' PartiCliID is reset on every successful save and set to the customer ID only under
            ' the combined condition below.
            PartiCliID = -1
            If PwdNumber > 0 AndAlso BolQueryToClose AndAlso MainDRowState = DataRowState.Added AndAlso TipoBollaID = "PRECOMM" _
                    AndAlso drMain("PoolCliID") = 0 Then
                PartiCliID = drMain("CliID")

            End If
            ' Tells the user when the number search gave the new document a different number from
            ' the one entered.
            If MainDRowState = DataRowState.Added AndAlso drMain("CauPartiID") = "PRETRASP" AndAlso CInt(drMain("Numero")) <> OldNumero Then
                System.Windows.Forms.MessageBox.Show("Transportdokumentnummer wurde geändert: neue Nummer = '" & drMain("Numero").ToString & "'", "Transportdokumentnummer", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
            ' A non-empty warning from the number search is shown, even though the save succeeded.
            If UpdateOk AndAlso ChkNumero > "" Then
                System.Windows.Forms.MessageBox.Show(ChkNumero, "Check Rechnungsnummer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

' Reached either normally or from an early abort; after an abort UpdateOk is still False.
ExitUpdateBolle:


        Return UpdateOk

    End Function
    '<suoec>
    '    
    '    Function Che scrive le modifiche sulla tabella Archivio
    '
    '******************************************************************************************************************
    '    Parametri in ingresso    :   DataRow          drB             --> Riga della tabella Bolle che si sta scrivendo in archivio
    '                                 Datatable       TblDetailChanges  --> Tabella con modifiche in ordine dettaglio
    '    Ritorna                  :   Stringa, se vuota archiviato tutto 
    '*******************************************************************************************************************  
    '</suoec>
    Private Function WriteArchivio(ByVal drB As DataRow, ByVal TblDetailChanges As DataTable) As String
        ' Only the archive adapter's exception message is returned, so an empty string means the
        ' flush raised no exception.
        Dim MsgErr As String = ""

        ' Added rows are archived with their current values and deleted rows with their original
        ' values. Modified rows are archived twice, original first and then current. Unchanged
        ' rows are ignored.
        For Each drDetail As DataRow In TblDetailChanges.Rows
            Select Case drDetail.RowState
                Case DataRowState.Added
                    SubWriteArchivio(drB, drDetail, DataRowVersion.Current)
                Case DataRowState.Deleted
                    SubWriteArchivio(drB, drDetail, DataRowVersion.Original)
                Case DataRowState.Modified
                    SubWriteArchivio(drB, drDetail, DataRowVersion.Original)
                    SubWriteArchivio(drB, drDetail, DataRowVersion.Current)
            End Select
        Next
        ' Flushes whatever rows DsBolle1.Archivio holds at this point, and only when it holds at
        ' least one.
        If DsBolle1.Archivio.Rows.Count > 0 Then
            Try
                daArchivio.Update(DsBolle1.Archivio)
            Catch Exa As Exception
                MsgErr = Exa.Message
            End Try
        End If
        Return MsgErr
    End Function

End Class
