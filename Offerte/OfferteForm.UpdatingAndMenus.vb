' Drives the save, edit, delete and new-offer flows of an offer form whose data sits in a typed
' DataSet with an Offerte header table and an OfferteDetail line table. Toolbar and menu handlers
' route into Edita, Cancella and Salva. Edita and Cancella first load the chosen offer through
' RetriveOfferte, while Salva and DeleteOfferte commit pending grid edits with TblsError before
' handing the rows to UpdateOfferte. UpdateOfferte detaches the form's table and position
' handlers, writes both tables in one SQL transaction on the shared SqlConn, and then reattaches
' the handlers. New offers are built by SetupOffertaRowNew from the customer picked in a query
' dialog, with default document text read from the Modelli table.
Imports System.Environment
Imports System.Data.SqlClient
Imports Config
Imports CliForQuery

Partial Public Class OfferteForm
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' Supplies message texts such as ErrInOfferte and ConfirmDoCDel; ConfirmDoCDel must contain at
    ''' least one '|', because DeleteOfferte reads both halves of its split.
    ''' </summary>
    Dim BelvevikMsg As BelvevikMessages
    ''' <summary>
    ''' Set from the customer query dialog's IsPwd each time a new offer is started.
    ''' </summary>
    Dim IsPwdCli As Boolean

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Dispose runs even if disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Commits pending grid edits on both binding sources, then reports whether either table still
    ''' has row errors; a True result stops a save or delete before any database work.
    ''' </summary>
    Private Function TblsError() As Boolean

        TblsError = False

        Try
            ' A line with an empty DescMod is dropped instead of committed, and the user is warned
            ' that the last input was lost.
            If CStr(CType(OfferteDetailBindingSource.Current, DataRowView)("DescMod")) = "" Then
                OfferteDetailBindingSource.CancelEdit()
                ' This local array hides the BelvevikMsg field only inside this branch.
                Dim BelvevikMsg() As String = {"Die letzte Eingabe wurde nicht bestätigt und ging deshalb verloren!", "Check letzte Eingabe"}
                MessageBox.Show(BelvevikMsg(0), BelvevikMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                OfferteDetailBindingSource.EndEdit()
            End If
        Catch ex As Exception
            ' Any exception here, such as no current line or a DBNull DescMod that CStr cannot
            ' convert, discards the pending line edit.
            OfferteDetailBindingSource.CancelEdit()
        End Try

        Try
            OfferteBindingSource.EndEdit()
        Catch ex As Exception
            OfferteBindingSource.CancelEdit()
        End Try

        ' Both checks always run, so both messages can appear; the result is True if either table
        ' has errors.
        If DsOfferte1.Offerte.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInOfferte, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TblsError = True
        End If

        If DsOfferte1.OfferteDetail.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInOfferteDetail, BelvevikMsg.ErrInOfferteDetailCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            TblsError = True
        End If

    End Function

#End Region

#Region " Private functions/procedures "

    ''' <summary>
    ''' Asks for confirmation before closing when the line table holds unsaved changes; it returns
    ''' False only if the user answers No. Header changes alone do not trigger the prompt.
    ''' </summary>
    Private Function Esci() As Boolean

        Esci = True

        OfferteBindingSource.EndEdit()

        If Not DsOfferte1.OfferteDetail.GetChanges Is Nothing Then
            Dim msg As String, caption As String
            ' VarCulture selects the Italian or German text; any other value falls back to
            ' English.
            Select Case VarCulture
                Case "Ita"
                    msg = "Le modifiche andranno perse! Continuare?"
                    caption = "chiudi " & Me.Text
                Case "Deu"
                    msg = "Änderungen gehen verloren, fortfahren?"
                    caption = Me.Text & " schliessen"
                Case Else
                    msg = "Changes will be lost! Continue?"
                    caption = "Close " & Me.Text
            End Select
            ' The default button is No (Button2), so pressing Enter keeps the form open.
            If MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Saves the current offer and, unless the OrdNoPrtAfterSave setting is true, prints it
    ''' straight away.
    ''' </summary>
    Private Sub Salva()

        ' Row errors stop the save before the database is touched.
        If TblsError() Then Exit Sub

        If UpdateOfferte() Then

            ' PRINTOUT IF NOT SPECIFICALLY TOLD TO DO NOT PRINT OUT
            If Not CBool(Cfg.ReadCfg("OrdNoPrtAfterSave")) Then

                ' The print form receives its own copy of both tables through Merge and prints by
                ' the current header's ID, read after the save has stored it.
                Dim currOffertaRow As DataRowView = CType(OfferteBindingSource.Current, DataRowView)
                Dim OfferteStampa1 As New OfferteStampa
                OfferteStampa1.DsOfferte1.Merge(DsOfferte1.Offerte)
                OfferteStampa1.DsOfferte1.Merge(DsOfferte1.OfferteDetail)
                OfferteStampa1.PrintDirect(currOffertaRow("ID"))

            End If ' PRINTOUT

            ' The form leaves edit mode only after a successful save; on failure the rows stay
            ' pending so the user can retry.
            SetupControlsEndEdit()

        End If

    End Sub

    ''' <summary>
    ''' Does nothing on an empty list or when RetriveOfferte fails; otherwise it loads the offer and
    ''' enables the input controls.
    ''' </summary>
    Private Sub Edita(ByVal sender As Object, ByVal e As System.EventArgs)

        If OfferteBindingSource.Count <= 0 Then Exit Sub
        If Not RetriveOfferte() Then Exit Sub

        IsInEditInputMode = True
        SetupControlsEnableState(True)

    End Sub

    ''' <summary>
    ''' The offer is loaded first so that OfferteDetail holds exactly its lines, because
    ''' DeleteOfferte deletes every row in that table.
    ''' </summary>
    Private Sub Cancella(ByVal sender As Object, ByVal e As System.EventArgs)

        If OfferteBindingSource.Count <= 0 Then Exit Sub
        If Not RetriveOfferte() Then Exit Sub

        ' IsInEditInputMode stays True if the user declines the delete prompt.
        IsInEditInputMode = True

        If Not DeleteOfferte() Then Exit Sub
        SetupControlsEndEdit()

    End Sub

    ''' <summary>
    ''' Overload used for a normal save. GetChanges returns Nothing when no lines changed; the inner
    ''' call then falls back to the live table for deleted lines. The copy is disposed afterward.
    ''' </summary>
    Private Function UpdateOfferte() As Boolean

        Dim TblDetailChanges As DataTable

        TblDetailChanges = DsOfferte1.OfferteDetail.GetChanges()
        UpdateOfferte = UpdateOfferte(Nothing, TblDetailChanges)
        If Not TblDetailChanges Is Nothing Then
            TblDetailChanges.Dispose()
        End If

    End Function

    ''' <summary>
    ''' Writes every pending header and line change to the database and returns True only if the
    ''' transaction commits.
    ''' </summary>
    Private Function UpdateOfferte(ByVal drDeleted As DataRow, ByVal TblDetailChanges As DataTable) As Boolean

        Dim dr As DataRow

        UpdateOfferte = False
        If drDeleted Is Nothing Then
            dr = CType(OfferteBindingSource.Current, DataRowView).Row
        Else
            dr = drDeleted
        End If

        ' Avoid interactions with Mainform
        RemoveHandler OfferteBindingSource.PositionChanged, AddressOf TblMain_PositionChanged
        ' Without this, the handlers would react to the row-state and ID changes that Update and
        ' AcceptChanges make during the save.
        RemoveHandler DsOfferte1.Offerte.ColumnChanged, AddressOf TblMain_ColumnChanged
        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        RemoveHandler DsOfferte1.OfferteDetail.RowChanged, AddressOf TblDetail_RowChanged
        RemoveHandler DsOfferte1.OfferteDetail.RowDeleted, AddressOf TblDetail_RowDeleted

        ' Save data
        OfferteTableAdapter1.Connection = SqlConn
        ' Both adapters share SqlConn, so the single transaction begun on it covers both tables.
        OfferteDetailTableAdapter1.Connection = SqlConn
        Dim sqlTran As SqlClient.SqlTransaction = Nothing
        ' The rows are accepted only after the commit. They are taken before any is saved, as a new
        ' row reads back its ID and is then modified; a failed save sets the new rows back to added.
        OfferteTableAdapter1.Adapter.AcceptChangesDuringUpdate = False
        OfferteDetailTableAdapter1.Adapter.AcceptChangesDuringUpdate = False
        ' Select with an empty filter and sort returns every row in the given state.
        Dim OffAdded() As DataRow = Me.DsOfferte1.Offerte.Select("", "", DataViewRowState.Added)
        Dim DtlAdded() As DataRow = Me.DsOfferte1.OfferteDetail.Select("", "", DataViewRowState.Added)
        Dim OffModified() As DataRow = Me.DsOfferte1.Offerte.Select("", "", DataViewRowState.ModifiedCurrent)
        Dim DtlModified() As DataRow = Me.DsOfferte1.OfferteDetail.Select("", "", DataViewRowState.ModifiedCurrent)

        Try
        ' The connection is opened inside the Try. If Open fails, sqlTran stays Nothing, Rollback
        ' is skipped, and Finally still closes the connection.
        SqlConn.Open()
        sqlTran = SqlConn.BeginTransaction()
        OfferteTableAdapter1.Transaction = sqlTran
        OfferteDetailTableAdapter1.Transaction = sqlTran

            ' Order matters for the foreign key between the tables: deleted lines go before
            ' deleted headers, new headers before new lines, then modified rows. All six calls
            ' share one transaction, so any failure rolls back the whole save.
            ' The lines deleted are taken from the snapshot the caller took before the header was
            ' deleted (deleting the current offer moves the list, whose handler empties the lines).
            Me.OfferteDetailTableAdapter1.Update(If(TblDetailChanges, Me.DsOfferte1.OfferteDetail).Select("", "", DataViewRowState.Deleted))
            Me.OfferteTableAdapter1.Update(Me.DsOfferte1.Offerte.Select("", "", DataViewRowState.Deleted))
            Me.OfferteTableAdapter1.Update(OffAdded)
            Me.OfferteDetailTableAdapter1.Update(DtlAdded)
            Me.OfferteTableAdapter1.Update(OffModified)
            Me.OfferteDetailTableAdapter1.Update(DtlModified)

            sqlTran.Commit()
            ' AcceptChanges after the commit turns deleted rows into detached rows and all others
            ' into unchanged rows.
            Me.DsOfferte1.Offerte.AcceptChanges()
            Me.DsOfferte1.OfferteDetail.AcceptChanges()
            UpdateOfferte = True
        Catch ex As Exception
            If sqlTran IsNot Nothing Then sqlTran.Rollback()
            ' SetAdded only works on an unchanged row, hence the AcceptChanges first. Modified and
            ' deleted rows keep their states without help, because AcceptChangesDuringUpdate is
            ' False.
            For Each r As DataRow In OffAdded.Concat(DtlAdded)
                r.AcceptChanges()
                r.SetAdded()
            Next
            ' After the message the function returns False, and the handlers are reattached below
            ' as on success.
            MsgBox("Save Offerte:" & vbCrLf & ex.Message)
        Finally
            If sqlTran IsNot Nothing Then sqlTran.Dispose()
            SqlConn.Close()
        End Try

        ' Restore events with Mainform
        AddHandler OfferteBindingSource.PositionChanged, AddressOf TblMain_PositionChanged
        ' This code runs after both success and failure, so the handlers are always reattached.
        AddHandler DsOfferte1.Offerte.ColumnChanged, AddressOf TblMain_ColumnChanged
        AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
        AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        AddHandler DsOfferte1.OfferteDetail.RowChanged, AddressOf TblDetail_RowChanged
        AddHandler DsOfferte1.OfferteDetail.RowDeleted, AddressOf TblDetail_RowDeleted

    End Function

    ''' <summary>
    ''' Loads the current offer's customer and lines into the form, sets the grid caption and
    ''' enables editing. It returns True only when every step succeeds.
    ''' </summary>
    Private Function RetriveOfferte() As Boolean

        Dim dr As DataRow

        RetriveOfferte = False
        dr = CType(OfferteBindingSource.Current, DataRowView).Row

        ' With the delete button disabled, only the lines are loaded and the result is False, so
        ' Edita and Cancella stop here.
        If Not ToolStripButCancella.Enabled Then
            OfferteDetailTableAdapter1.FillByOffertaID(DsOfferte1.OfferteDetail, dr("ID"))
            Exit Function
        End If

        SetCurrInsegnaLayout(dr("LayoutInsegna"))
        ShowTestoDoc(dr)

        DsOfferte1.Clienti.Clear()
        Dim drC As DataRow
        Dim pcli As Integer = 0
        ' A DBNull PoolCliID is passed to GetCliRow as 0.
        If Not dr("PoolCliID") Is DBNull.Value Then pcli = dr("PoolCliID")
        drC = GetCliRow(dr("CliID"), pcli)
        ' Without a customer row the lines are not loaded and the result stays False.
        If drC Is Nothing Then
            MsgBox("drC is nothing!")
            Exit Function
        End If
        InitCliValues(drC)

        DataGridOfferteDetail.Enabled = True
        OfferteDetailTableAdapter1.FillByOffertaID(DsOfferte1.OfferteDetail, dr("ID"))
        Totali(True)

        Dim docCaption As String = ""
        Dim tcRow As DataRow = DsOfferte1.TabCauParti.FindByID("OFF")
        ' The caption prefix comes from the "OFF" row of TabCauParti, in the column named "Cau"
        ' followed by CliForLingua.
        If Not tcRow Is Nothing Then docCaption += tcRow("Cau" & CliForLingua) + " "

        ' Produces a caption of the form "prefix ID - short date - company name".
        DataGridOfferteDetail.CaptionText = docCaption + dr("ID").ToString + " - " + CType(dr("data"), Date).ToShortDateString + " - " + dr("RagioneSoc")
        SetupControlsEnableState(True)
        DataGridOfferteDetail.Focus()
        RetriveOfferte = True

    End Function

    ''' <summary>
    ''' Deletes the current offer and all its lines after confirmation, saving through
    ''' UpdateOfferte. It returns False on an empty list, on No, on row errors or on a failed save.
    ''' </summary>
    Private Function DeleteOfferte() As Boolean

        DeleteOfferte = False
        If OfferteBindingSource.Count <= 0 Then Exit Function

        Dim dr As DataRow
        dr = CType(OfferteBindingSource.Current, DataRowView).Row

        ' richiesta conferma
        Dim msgParts() As String
        ' Part 0 of the split is the message body and part 1 the caption; the offer's type, ID,
        ' date and company name are put in front of the body.
        msgParts = BelvevikMsg.ConfirmDoCDel.Split("|"c)
        msgParts(0) = labDocTipo.Text + ": " + dr("ID").ToString + " - " + CType(dr("Data"), Date).ToShortDateString + " - " + dr("RagioneSoc") + vbCrLf + vbCrLf + msgParts(0)
        msgParts(1) = labDocTipo.Text & " " & msgParts(1)
        If MessageBox.Show(msgParts(0), msgParts(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Function

        ' cancellazione fisica delle righe attach a DocRow
        RemoveHandler DsOfferte1.OfferteDetail.RowDeleted, AddressOf TblDetail_RowDeleted
        ' The RowDeleted handler is detached so it does not fire once for each line.
        For Each d As DataRow In DsOfferte1.OfferteDetail.Rows
            d.Delete()
        Next d
        AddHandler DsOfferte1.OfferteDetail.RowDeleted, AddressOf TblDetail_RowDeleted

        ' delete row from tabella DDT e suoi attach e update tblDDT containing rows with rowstate modified
        Dim dtDtlChgs As DataTable = DsOfferte1.OfferteDetail.GetChanges()
        ' The line snapshot is taken before the header is deleted and handed to UpdateOfferte as
        ' the source of deleted lines; it is disposed after the save.
        dr.Delete()
        ' On row errors nothing is written and the result stays False, although the rows remain
        ' marked deleted in memory.
        If Not TblsError() Then
            DeleteOfferte = UpdateOfferte(dr, dtDtlChgs)
        End If
        If Not dtDtlChgs Is Nothing Then dtDtlChgs.Dispose()

    End Function

    ''' <summary>
    ''' Picks the document text for a new offer. If the current text is non-blank and
    ''' TestoDocRiportaAuto is set, it is kept; otherwise the text is built from the Modelli
    ''' descriptions; if neither gives text, the result is DBNull. Example: a setting "A;;B" queries
    ''' IDs A and B (the empty entry is skipped); if only B exists, the result is B's description
    ''' alone.
    ''' </summary>
    Private Function SetDefaultTestoDocumento(ByVal CurrTestoDoc As Object, ByVal ConfigKey As String) As Object

        Dim rv As Object = DBNull.Value
        Dim TestoDocRiportaAuto As Boolean = Cfg.ReadCfg("TestoDocRiportaAuto")
        Dim TestoDocDefault As String = Cfg.ReadCfg(ConfigKey)
        Dim ListTestoDoc As String = ""

        ' Vedi se riportare auto TestoDoc del documento precedente
        If Not CurrTestoDoc Is DBNull.Value AndAlso CType(CurrTestoDoc, String).Trim() <> "" Then
            If TestoDocRiportaAuto Then rv = CurrTestoDoc
        End If

        ' Cerca TestoDocDefault dalle condizioni di vendita
        If rv Is DBNull.Value AndAlso Not String.IsNullOrEmpty(TestoDocDefault) Then

            Dim SqlStr As String = ""
            Dim rd As SqlClient.SqlDataReader = Nothing
            SqlConn.Open()
            Try
            ' Prepare blocks
            For Each ModCod As String In TestoDocDefault.Split(";"c)
                If ModCod <> "" Then
                    SqlStr = "SELECT Desc" & CliForLingua & " FROM Modelli WHERE ID = @ID"
                    Dim myc As New SqlClient.SqlCommand(SqlStr, SqlConn)
                    myc.Parameters.AddWithValue("@ID", ModCod)
                    ' SingleRow reads at most one row; an ID that is not found adds nothing.
                    rd = myc.ExecuteReader(CommandBehavior.SingleRow)
                    rd.Read()
                    If rd.HasRows Then
                        ' Found descriptions are joined with CRLF, in the order listed in the
                        ' setting.
                        If ListTestoDoc <> "" Then ListTestoDoc &= vbCrLf
                        ListTestoDoc &= CStr(rd.Item("Desc" & CliForLingua))
                    End If
                    rd.Close()
                End If
            Next
            Finally
                ' The Finally closes the last reader again and the connection, even if a query
                ' throws.
                If rd IsNot Nothing Then rd.Close()
                SqlConn.Close()
            End Try

            If ListTestoDoc <> "" Then rv = ListTestoDoc

        End If

        Return rv

    End Function

    Private Sub LinkLabCliente_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabCliente.LinkClicked

        ApriBloccoNote()

    End Sub
    ''' <summary>
    ''' Takes the customer ID from the text box; an empty box gives 0, so the overload opens
    ''' nothing.
    ''' </summary>
    Private Sub ApriBloccoNote()

        Dim cliforid As Integer = 0
        Dim CliName As String = ""

        If txbClienteID.Text <> "" Then
            cliforid = CType(txbClienteID.Text, Integer)
            CliName = LinkLabCliente.Text
        End If

        ApriBloccoNote(cliforid, CliName)

    End Sub
    ''' <summary>
    ''' Opens the notes form without blocking for a customer record; an ID of 0 is ignored.
    ''' </summary>
    Private Sub ApriBloccoNote(ByVal BloccoNoteCliForID As Integer, ByVal BloccoNoteLabCliente As String)

        If BloccoNoteCliForID = 0 Then Exit Sub

        Dim CliForNoteForm As New CliForNote(PKGNAME)

        CliForNoteForm.CliForTyp = "Clienti"
        CliForNoteForm.CliForCaption = ""
        CliForNoteForm.CliForID = BloccoNoteCliForID
        CliForNoteForm.CliForName = BloccoNoteLabCliente
        CliForNoteForm.Show()

    End Sub

    ''' <summary>
    ''' Starts a new unsaved offer for a customer. It clears the tables, loads the customer's
    ''' values, adds a header row filled from the customer row, sets the document text and caption,
    ''' and switches the controls to input mode.
    ''' </summary>
    Private Sub SetupOffertaRowNew(ByVal CliForID As Integer, ByVal PoolCliID As Integer)

        ' Setup UserID in dt
        Dim myUser As String = Environment.UserName
        ' The operator ID keeps at most 10 characters: a 14-character user name keeps its first
        ' 10, and shorter names are unchanged.
        Dim myOpId As String = myUser.Substring(0, Math.Min(10, myUser.Length))

        ClearOfferteTables(True)

        ' Set initial Cli Values
        Dim drC As DataRow
        drC = GetCliRow(CliForID, PoolCliID)
        If drC Is Nothing Then
            MsgBox("drC is nothing!")
            Exit Sub
        End If
        InitCliValues(drC)

        Dim dr As DataRow = DsOfferte1.Offerte.NewRow()
        With dr

            .Item("Data") = Date.Now()
            .Item("Numero") = DBNull.Value
            .Item("CliID") = CliForID
            .Item("MagID") = "MAIN"
            .Item("ConsegnaData") = DBNull.Value
            .Item("ConsegnaNote") = ""
            .Item("OperatoreID") = myOpId
            .Item("Preparato") = False
            .Item("Evaso") = False
            .Item("RagioneSoc") = drC("RagioneSoc")
            .Item("PoolCliID") = PoolCliID

            ' Setup DDO from Cli frm
            Dim myDDOFields() As String = {"PagamentoID", "AgenteID", "VettoreID", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            ' A customer value is copied unless it is DBNull or starts with "pool#". In those
            ' cases the four payment and carrier fields get "-", and the shipping fields keep the
            ' new row's defaults.
            For i As Int16 = 0 To myDDOFields.Length - 1
                If Not drC.Item(myDDOFields(i)) Is DBNull.Value AndAlso Not CStr(drC.Item(myDDOFields(i))).StartsWith("pool#") Then
                    .Item(myDDOFields(i)) = drC.Item(myDDOFields(i))
                ElseIf (myDDOFields(i) = "PagamentoID") Or (myDDOFields(i) = "AgenteID") Or (myDDOFields(i) = "VettoreID") Or (myDDOFields(i) = "Porto") Then
                    .Item(myDDOFields(i)) = "-"
                End If
            Next

            ' LayoutInsegna
            If InsegnaLayoutEnabled Then
                ' With signs enabled the value is "sign;layout", otherwise the layout alone.
                dr("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
            Else
                dr("LayoutInsegna") = CurrLayout
            End If

        End With

        DsOfferte1.Offerte.Rows.Add(dr)

        ' The new row's own TestoDoc is passed as the current text, and the setting
        ' TestoDocDefaultOfferta supplies the Modelli IDs.
        dr("TestoDoc") = SetDefaultTestoDocumento(dr("TestoDoc"), "TestoDocDefaultOfferta")
        ShowTestoDoc(dr)

        SetupDataGridOfferteDetailCaption(": " & drC("RagioneSoc").ToString(), " - " & drC("Localita").ToString, " - " & drC("Telefono").ToString)

        ' Gestisce sia datagrid che labcliente
        SetupControlsEnableState(True)
        SetupMainButState(False)

    End Sub

    ''' <summary>
    ''' Joins the "OFF" caption prefix and the three parts without adding separators; callers put
    ''' separators such as ": " and " - " into the parts.
    ''' </summary>
    Private Sub SetupDataGridOfferteDetailCaption(ByVal RagioneSoc As String, ByVal Localita As String, ByVal Telefono As String)

        Dim docCaption As String = ""
        Dim tcRow As DataRow = DsOfferte1.TabCauParti.FindByID("OFF")
        If Not tcRow Is Nothing Then docCaption += tcRow.Item("Cau" & CliForLingua)
        DataGridOfferteDetail.CaptionText = docCaption & RagioneSoc & Localita & Telefono

    End Sub

#End Region

#Region " Menu/Toolbar related procedures and funtions "

    Private Sub ToolStripMenuEdita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuEdita.Click
        Edita(sender, e)
    End Sub

    Private Sub ToolStripMenuCancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuCancella.Click
        Cancella(sender, e)
    End Sub

    Private Sub ToolStripButSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButSalva.Click
        Salva()
    End Sub
    Private Sub ToolStripButEdita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButEdita.Click
        Edita(sender, e)
    End Sub
    Private Sub ToolStripButCancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButCancella.Click
        Cancella(sender, e)
    End Sub
    Private Sub ToolStripButUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButUndo.Click
    End Sub
    Private Sub ToolStripButEndEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButEndEdit.Click

        Try
            OfferteDetailBindingSource.EndEdit()
        Catch ex As Exception
            OfferteDetailBindingSource.CancelEdit()
        End Try

        ' The prompt appears only when line changes exist; editing ends unless the user answers
        ' No.
        If DsOfferte1.OfferteDetail.GetChanges Is Nothing OrElse MessageBox.Show("Eingaben gehen verloren, fortfahren?!", "Dokumentänderungen", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> DialogResult.No Then
            SetupControlsEndEdit()
        End If

    End Sub

    Private Sub ToolStripButCopia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButCopia.Click
        CopiaRighe()
    End Sub

    Private Sub ToolStripButIncolla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButIncolla.Click
        IncollaRighe()
    End Sub

    Private Sub ToolStripButImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButImporta.Click
        ImportaRigheDaAltriDocumenti()
    End Sub

    Private Sub ToolStripButSpostaSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButSpostaSu.Click

        ' The argument is the direction of the move: -1 moves the line up here, +1 moves it down
        ' below.
        SpostaRiga(-1)

    End Sub

    Private Sub ToolStripButSpostaGiu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButSpostaGiu.Click

        SpostaRiga(+1)

    End Sub

    ''' <summary>
    ''' Opens the customer query dialog and starts a new offer for the chosen customer.
    ''' </summary>
    Private Sub NuovaOffertaMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuovaOffertaMenuItem.Click

        DateTimeA.Value = Date.Now.AddDays(+1)

        Cursor.Current = Cursors.WaitCursor
        Dim SelCliFor As CliForQ1 = New CliForQ1(PKGNAME)
        SelCliFor.ChkLingua = True
        SelCliFor.ChkListino = True
        SelCliFor.ShowQueryPoolCli = IsDistributor
        SelCliFor.CurrInsegna = CurrInsegna

        SelCliFor.ShowDialog()

        Dim cliid As Integer = SelCliFor.CliForID
        Dim PoolCliID As Integer = 0

        ' A CliForID of 0 or less means no customer was chosen, so no offer is created.
        If cliid > 0 Then

            Dim RetCliforID As Integer
            DistributorID = SelCliFor.DistributorID
            SetCurrLayout(SelCliFor.CurrInsegna)

            RetCliforID = cliid
            ' With a distributor, the offer is booked to the distributor and the chosen customer
            ' is kept as PoolCliID. For example, customer 120 under distributor 7 gives CliID 7
            ' and PoolCliID 120. The notes form still opens for customer 120 through RetCliforID.
            If DistributorID <> 0 Then PoolCliID = cliid : cliid = DistributorID
            IsPwdCli = SelCliFor.IsPwd
            SetupOffertaRowNew(cliid, PoolCliID)
            DataGridOfferteDetail.Focus()

            ' Richiesto Blocco Note
            If SelCliFor.ShowBloccoNote Then ApriBloccoNote(RetCliforID, SelCliFor.CliForName)

        End If

    End Sub

    ''' <summary>
    ''' Loads all offers with company names and enters list-edit mode; with no offers, edit mode is
    ''' switched off again.
    ''' </summary>
    Private Sub EditMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditMenuItem.Click

        IsInEditMode = True
        OfferteTableAdapter1.FillWithRagioneSoc(DsOfferte1.Offerte)

        If DsOfferte1.Offerte.Count > 0 Then
            SetupControlsBeginEdit()
            ' The start date is DocEditPeriodo days back; for example, 30 gives today minus 30
            ' days.
            DateTimeDa.Value = Date.Now.AddDays(DocEditPeriodo * -1)
            RadioAll.Checked = True
            FilterChanged()
        Else
            IsInEditMode = False
        End If

    End Sub

    Private Sub StampaMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaMenuItem.Click

        ' The print form opens without blocking and without merged data, unlike the print after a
        ' save.
        Dim OfferteStampa1 As New OfferteStampa
        OfferteStampa1.Show()

    End Sub

    Private Sub ImpostazioniMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostazioniMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        ' Inizializza new form
        Dim ImpostazioniForm1 As New Impostazioni.ImpostazioniForm
        ' The settings dialog opens on its TabOrdini tab.
        ImpostazioniForm1.TabControlName = "TabOrdini"

        ImpostazioniForm1.ShowDialog()

    End Sub

    Private Sub TabVenditeMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabVenditeMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' A fresh TabVenditeForm replaces TabVend each time and is shown as a modal dialog.
        TabVend = New TabVendite.TabVenditeForm()
        TabVend.ShowDialog()
    End Sub

#End Region

End Class
