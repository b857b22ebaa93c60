' Drives the supplier-order form's supplier list, document-text panel, stock-indicator refresh,
' and its menu and toolbar commands. LoadFornitoriConOrdini fills the supplier list from a
' date-filtered query and selects the first supplier, and both the "new" menu and the selection
' button call it. The edit menu fills the order table and sets IsInEditMode, and the toolbar's
' discard and end-edit buttons act on that same flag. The panel's Visible property drives its
' selector controls through the VisibleChanged handler, so code that shows or hides the panel
' needs to change only that property.
Imports System.Data.SqlClient
Imports Ordini.ModuloMisure
Imports System.math
Imports Config
Imports Stat

Partial Public Class OrdFornitoriForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents daOrdiniFor As System.Data.SqlClient.SqlDataAdapter

#End Region

#Region " Variabili "

    ''' <summary>
    ''' The fields hold message texts for the form; none of them are set in this file.
    ''' </summary>
    Public Structure BelvevikMessages
        Dim ErrInOrdini As String
        Dim ErrInOrdiniDetail As String
        Dim ErrInOrdiniDetailCaption As String
        Dim ConfirmRowDel As String
        Dim ConfirmDoCDel As String
    End Structure

#End Region

#Region " Gestione Ordini Clienti "

    ''' <summary>
    ''' Builds the query from the two option controls and the two date pickers, then rebuilds the
    ''' supplier list from the rows it returns.
    ''' </summary>
    Private Sub LoadFornitoriConOrdini()
        Cursor.Current = Cursors.WaitCursor
        Dim strPos As String = ""
        ' Limits the list to open positions, where the fulfilled quantity is still below the
        ' ordered one; the fragment starts with AND so it can follow the date conditions.
        If RadioPosizAperte.Checked Then
            strPos &= " AND (QEvaso < Quantita)"
        End If
        Dim strSQL As String
        ' The OrdiniForID = 0 condition fixes that selected column at 0, so the extra column does
        ' not split one supplier into several DISTINCT rows.
        If CheckOrdForEscludiTrasmessi.Checked Then
            strSQL = "SELECT DISTINCT SelOrdFornitori.ForID, SelOrdFornitori.OrdiniForID, Fornitori.RagioneSoc " & _
                "FROM SelOrdFornitori " & _
                "INNER JOIN Fornitori ON Fornitori.ID = SelOrdFornitori.ForID " & _
                "WHERE (ForID > 0) " & _
                "AND (OrdineData >= @DataDa) AND (OrdineData <= @DataA) AND (OrdiniForID = 0)" & _
                strPos
        Else
            strSQL = "SELECT DISTINCT SelOrdFornitori.ForID, Fornitori.RagioneSoc " & _
                "FROM SelOrdFornitori  " & _
                "INNER JOIN Fornitori ON Fornitori.ID = SelOrdFornitori.ForID " & _
                "WHERE (ForID > 0) " & _
                "AND (OrdineData >= @DataDa) AND (OrdineData <= @DataA)" & _
                strPos
        End If
        ListBoxFornitori.Items.Clear()
        ' Index 0 always holds this fixed entry and suppliers start at index 1, which the
        ' selection step at the end depends on.
        ListBoxFornitori.Items.Add(" andere Lieferanten")
        Dim cmdSelFromView As New SqlCommand(strSQL, SqlConn)
        cmdSelFromView.Parameters.AddWithValue("@DataDa", DateTimeOrdCliDa.Value)
        cmdSelFromView.Parameters.AddWithValue("@DataA", DateTimeOrdCliA.Value)
        Try
            SqlConn.Open()
            Dim drvOrd As SqlDataReader = cmdSelFromView.ExecuteReader

            Do While drvOrd.Read
                ' Each entry is the supplier ID, a space, then the company name, e.g. ID 12 gives
                ' "12 " followed by the name.
                ListBoxFornitori.Items.Add(CStr(drvOrd("ForID")) & " " & CStr(drvOrd("RagioneSoc")))
            Loop
            drvOrd.Close()

        Catch ex As Exception
            ' If the query fails, the list keeps only the fixed entry, because it was cleared
            ' before the query ran.
            MsgBox(ex.Message)
        Finally
            ' Closes the connection on success and on failure alike.
            SqlConn.Close()
        End Try
        ' When at least one supplier came back, the first supplier (index 1) is selected;
        ' otherwise the fixed entry at index 0 is selected.
        If ListBoxFornitori.Items.Count > 1 Then ListBoxFornitori.SelectedIndex = 1 Else ListBoxFornitori.SelectedIndex = 0

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub butNewSelOrdCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewSelOrdCli.Click
        LoadFornitoriConOrdini()
    End Sub

    Private Sub LinkTestoDoc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkTestoDoc.LinkClicked
        'Mostra/Nascondi blocco testi doc
        ShowTestoDoc(Nothing)
    End Sub

    ''' <summary>
    ''' With a row, the panel's visibility follows whether that row has document text; with Nothing,
    ''' the panel toggles. The text box gets focus only outside edit mode.
    ''' </summary>
    Private Sub ShowTestoDoc(ByVal drMain As DataRow)
        If Not drMain Is Nothing Then
            If drMain("TestoDoc") IsNot DBNull.Value AndAlso _
                CStr(drMain("TestoDoc")).Trim > "" Then
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then txbTestoDoc.Focus()
            Else
                PanelTestoDoc.Visible = False
            End If
        Else
            If PanelTestoDoc.Visible Then
                'Hide
                PanelTestoDoc.Visible = False
            Else
                'Show
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then txbTestoDoc.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the stock quantity and the indicator image index for each row visible in the
    ''' detail table's default view.
    ''' </summary>
    Private Sub LinkSemaforoMagaz_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSemaforoMagaz.LinkClicked
        'Forza Ricarica semaforo magazzino per tutte le righe tabella dettaglio
        Dim drv As DataRowView
        Dim drTest As DataRow
        Dim drState As DataRowState
        For Each drv In DsOrdiniFor1.OrdiniForDetail.DefaultView
            drTest = drv.Row
            ' The state is read before the columns are written, so a row that was unchanged can be
            ' put back to Unchanged afterwards and the refresh does not show up in GetChanges.
            drState = drTest.RowState
            Dim MisureKey() As String = New String() {drTest("ModID"), drTest("MisID"), drTest("ColID")}
            Dim codctrl As New CodControl(drTest("CodControl"))
            ' Only rows whose control code enables stock handling are refreshed; other rows keep
            ' their values.
            If codctrl.GestMagazzino Then
                Dim Qta As Single = GetQtaMagazzino(MisureKey)
                drTest("QtaMagaz") = Qta
                drTest("ImaIdx") = GetSemaforoMagaz(drTest("Quantita"), drTest("QtaMagaz"))
                If drState = DataRowState.Unchanged Then drTest.AcceptChanges()
            End If
        Next
    End Sub

    Private Sub PanelTestoDoc_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelTestoDoc.VisibleChanged
        ' The selector controls follow the panel, so anything that shows or hides the panel also
        ' shows or hides them.
        butSelBloccoTesto.Visible = PanelTestoDoc.Visible
        ComboSelBloccoTesto.Visible = PanelTestoDoc.Visible         'Deve essere sempre all'interno di Panel
        labSelBloccoTesto.Visible = PanelTestoDoc.Visible           'Deve essere sempre all'interno di Panel
    End Sub

    Private Sub butSelBloccoTesto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelBloccoTesto.Click
        If ComboSelBloccoTesto.Text <> "" Then
            ' The 4000 limit counts the current text plus the block and its line break, e.g.
            ' 3990 + 15 + 2 = 4007 is refused.
            If txbTestoDoc.Text.Length + ComboSelBloccoTesto.Text.Length + vbCrLf.Length > 4000 Then
                MsgBox("Textblock kann nicht eingefügt werden: max. Länge von 4000 Zeichen würde überschritten.")
                Return
            End If
            txbTestoDoc.Text &= ComboSelBloccoTesto.Text & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' A grid in which Enter moves on the way Tab does.
    ''' </summary>
    Public Class BelvevikDataGrid
        Inherits DataGrid
        'NUOVA classe per fare in modo che con return passi alla riga inferiore della stessa colonna.
        Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
            ' Enter is replaced by a Tab keystroke, and returning True marks it as handled so the
            ' base grid does not also process it.
            If msg.WParam.ToInt32 = Windows.Forms.Keys.Enter Then
                Windows.Forms.SendKeys.Send("{Tab}")
                Return True

            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        End Function
        Public Sub New()
            MyBase.New()

        End Sub

    End Class
#End Region

#Region " ToolBar "
    Private Sub MenuNewOrdini_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNewOrdini.Click
        LoadFornitoriConOrdini()
        ' Re-enables the selection group after the list is rebuilt.
        GroupSelOrdiniCli.Enabled = True
    End Sub
    Private Sub MenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEdit.Click
        Cursor.Current = Cursors.WaitCursor
        ClearOrdiniTables(True)
        IsInEditMode = True
        ' If the fill returns no orders, edit mode is switched back off and the controls are not
        ' set up for editing.
        daOrdiniFor.Fill(DsOrdiniFor1.OrdiniFor)

        Cursor.Current = Cursors.Default

        If DsOrdiniFor1.OrdiniFor.Count > 0 Then
            SetupControlsBeginEdit()
            ' Sets the filter start to OrdEditPeriodo days before now, e.g. 30 gives thirty days
            ' back; FilterChanged then applies the filter.
            DateTimeDa.Value = DateTime.Now.AddDays(OrdEditPeriodo * (-1))
            FilterChanged()
        Else
            IsInEditMode = False
        End If

    End Sub
    Private Sub MenuStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStampa.Click
        Cursor.Current = Cursors.WaitCursor

        Dim FormStampa As New OrdFornitoriStampa
        ' Opened without a dialog, so this form stays usable while printing.
        FormStampa.Show()
    End Sub
    Private Sub MenuImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImpostazioni.Click
        Cursor.Current = Cursors.WaitCursor

        Dim FormSettings As New Impostazioni.ImpostazioniForm
        ' Opens the settings dialog on the named tab and waits until it closes.
        FormSettings.TabControlName = "TabOrdini"
        FormSettings.ShowDialog()

    End Sub
#End Region

#Region " Varie "
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Actions are chosen by the button's position in ToolBar1.Buttons, so reordering the
        ' buttons changes which action each one runs.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0  'Salva su db
                Salva()
            Case 1    'Modifica
                Edita(sender, e)
            Case 2  'Cancella riga ordine
                Cancella(sender, e)
            Case 3  'Scarta Modifiche 
                ' Outside edit mode this clears the loaded detail and selection data and goes back
                ' to selection; in edit mode it rolls back pending changes in both order tables.
                If Not IsInEditMode Then
                    DsOrdiniFor1.OrdiniForDetail.Clear()
                    DsOrdiniFor1.SelOrdFornitori.Clear()
                    GroupSelOrdiniCli.Enabled = True
                    DataGridOrdiniForDetail.Enabled = False
                Else
                    DsOrdiniFor1.OrdiniForDetail.RejectChanges()
                    DsOrdiniFor1.OrdiniFor.RejectChanges()
                End If
                ToolBarButton1.Enabled = False
            Case 4  'End Edit 
                ' Commits the pending edit in the bound control first, so that GetChanges can see
                ' it.
                bmTblMain.EndCurrentEdit()
                ' Leaves edit mode when there are no detail changes or the user answers anything
                ' but No; No is the default button.
                If DsOrdiniFor1.OrdiniForDetail.GetChanges Is Nothing OrElse _
                    (Windows.Forms.MessageBox.Show("Eingaben gehen verloren, fortfahren?!", _
                                                    "Dokumentänderungen", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                                                    MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.No) Then
                    SetupControlsEndEdit()
                End If
        End Select
    End Sub
#End Region
End Class
