' Handles the invoice form's events for the invoice header table, the invoice detail table and the
' detail grid. Picking an article in ListViewArt does one of two things: it appends the article's
' text to the document text block, or it builds a new detail row priced through GetPrezzi. While
' that row is filled, the detail table's column events are detached, and a Finally attaches them
' again. A header position change empties the detail table, shows the invoice status and locks
' editing buttons; header column changes copy values into the IntraStat, PartiCli and shipping
' fields, detaching TblMain_ColumnChanged around their own writes so it does not re-enter itself.
' The grid's current-cell handler moves the cursor past cells that the row's control code or the
' layout rule out, using LastCellColNbr and NextColNbr to keep the direction of travel.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient


Imports System.Math

Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Compatibility

Imports Dorribex.Utility.String.Format
Imports Dorribex.Utility.Db.DbTools
Imports Dorribex.Utility.Portaro

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents SimoNumPad1 As ControlsDorribex.SimoNumPad


    Private Sub ListViewArt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewArt.SelectedIndexChanged
        If ListViewArt.SelectedItems.Count > 0 Then
            ' IsNewArtItem is set as soon as any item is selected, even when a later check leaves
            ' the handler early.
            IsNewArtItem = True
            Dim LVI As ListViewItem = ListViewArt.SelectedItems(0)
            ' The four subitem texts must match the count and order of SelArt's primary key
            ' columns; when Find returns Nothing the handler does nothing more.
            Dim DRfind() As Object = {LVI.SubItems(1).Text, LVI.SubItems(2).Text, LVI.SubItems(3).Text, LVI.SubItems(4).Text}
            Dim DR As DataRow = DsFatture1.SelArt.Rows.Find(DRfind)

            If Not DR Is Nothing Then
                Dim CC As New Config.CodControl(CStr(DR.Item("CodControl")))
                ' Text-block articles never become detail rows: their description in the customer
                ' language is appended to txbTestoDoc instead. For example, 3990 characters
                ' already present plus a 10-character description plus the 2-character line break
                ' gives 4002, which is refused.
                If CC.CodBloccoTesto Then
                    ' The check counts the description length together with the line break
                    ' appended after it.
                    If txbTestoDoc.Text.Length + CStr(DR.Item("Desc" & CliForLingua)).Length + vbCrLf.Length > 4000 Then
                        MsgBox("Textblock kann nicht eingefügt werden: max. Länge von 4000 Zeichen würde überschritten.")
                        Exit Sub
                    End If
                    If Not PanelTestoDoc.Visible Then
                        PanelTestoDoc.Visible = True
                    End If

                    With txbTestoDoc
                        .Text &= CStr(DR.Item("Desc" & CliForLingua)) & vbCrLf
                    End With

                    ' Commits the pending edit on the header binding before leaving, since this
                    ' path adds nothing to FattureDetail.
                    bmTblMain.EndCurrentEdit()
                    Exit Sub
                End If
                Dim str() As String
                ' In the "universal" layout an article is rejected when either MisID or ColID is
                ' anything other than "-".
                If CurrLayout = "universal" AndAlso (CStr(DR.Item("MisID")) <> "-" Or CStr(DR.Item("ColID")) <> "-") Then
                    str = {"Dieser Artikel ist im Dokumentlayout ""universal"" nicht erlaubt!", "Artikel Auswahl"}
                    MessageBox.Show(str(0), str(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' The same CheckPrezziA1 choice decides both which price GetPrezzi checks and
                ' which result field is read back below.
                Dim PrezzoCode As String = "Prezzo"
                If CheckPrezziA1.Checked Then PrezzoCode = "PrezzoA1"

                ' GetP is a form field, so the last lookup stays available after this handler;
                ' PoolCliListino, when not empty, sets the list the prices are taken from.
                GetP = New GetPrezzi.GetPrezzi
                GetP.ConnStr = SqlConn.ConnectionString
                GetP.PrezziKeys.CodControl = DR.Item("CodControl").ToString
                GetP.PrezziKeys.TabID = CliForListino
                If PoolCliListino <> "" Then GetP.GetPrezziDaListino = PoolCliListino
                GetP.PrezziKeys.ModID = DR.Item("ModID").ToString
                GetP.PrezziKeys.MisID = DR.Item("MisID").ToString
                GetP.PrezziKeys.ColID = DR.Item("ColID").ToString
                GetP.ChkZeroInSammel = True
                GetP.ChkPrezzoAnno = PrezzoCode
                GetP.ChkCompoInAllMisure = CompoInAllMisure
                GetP.Prezzi()

                ' A non-empty GPMessage is shown as an error when GPReturn is non-zero and as a
                ' warning otherwise; in both cases the handler goes on with whatever price GetP
                ' returned.
                If GetP.GPMessage <> "" Then
                    If GetP.GPReturn <> 0 Then
                        MessageBox.Show(LVI.Text & ":" & vbCrLf & GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(LVI.Text & ":" & vbCrLf & GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If

                Dim Prezzo As Decimal
                If CheckPrezziA1.Checked Then
                    Prezzo = GetP.PrezziImporti.PrezzoA1
                Else
                    Prezzo = GetP.PrezziImporti.Prezzo
                End If

                ' Detaching both column handlers keeps the form's per-column logic from running on
                ' each assignment below; they are attached again in the Finally even if a
                ' conversion throws.
                RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                Try
                Dim drNew As DataRow = DsFatture1.FattureDetail.NewRow()
                drNew.Item("FatturaID") = SelectedFatturaID
                drNew.Item("ModID") = DR.Item("ModID")
                drNew.Item("MisID") = DR.Item("MisID")
                drNew.Item("ColID") = DR.Item("ColID")
                drNew.Item("DescMod") = DR.Item("Desc" & CliForLingua)
                drNew.Item("DescMis") = DR.Item(CliForMisDesc)
                drNew.Item("DescCol") = DR.Item("Col" & CliForLingua)
                drNew.Item("Quantita") = CSng(BelvevikNumPad1.Result)
                drNew.Item("Prezzo") = Prezzo
                drNew.Item("Sconto") = 0.0F
                drNew.Item("Importo") = 0D
                drNew.Item("Provvigione") = 0D
                drNew.Item("CodControl") = DR.Item("CodControl")
                drNew.Item("CodCompress") = DR.Item("CodCompress")
                drNew.Item("Gruppo") = DR.Item("Gruppo")
                ' IvaID and ContoID start as null and are filled later by SetRigaIvaIDContoID.
                drNew.Item("IvaID") = DBNull.Value
                drNew.Item("ContoID") = DBNull.Value
                drNew.Item("DescUnica") = ""
                If CurrLayout = "universal" Then
                    drNew.Item("DescMis") = ""
                    drNew.Item("DescCol") = ""
                End If
                ' The row is already in the table before quantity, discount and amount are final;
                ' the later writes fire no column handlers because these are detached.
                DsFatture1.FattureDetail.Rows.Add(drNew)
                IsLoading = True

                Dim CodControl As String = CStr(drNew.Item("CodControl"))


                ' txbSconto holds a percentage, stored as a fraction: "10" becomes 0.1.
                ' Non-numeric text makes CSng throw, and the Finally still restores the handlers.
                drNew.Item("Sconto") = CSng(txbSconto.Text) / 100.0F

                ' Text rows get zero quantity and discount, and CodImmMisure rows get zero
                ' quantity. CodNoQtyPrezzo rows take the code's default quantity and no discount;
                ' their looked-up price moves into Importo with Prezzo set to 0, or Importo comes
                ' from ImportoPercentSuSomma when no price was found.
                If New Config.CodControl(CodControl).CodTesto Then
                    drNew.Item("Quantita") = 0.0F
                    drNew.Item("Sconto") = 0.0F
                ElseIf New Config.CodControl(CodControl).CodImmMisure Then
                    drNew.Item("Quantita") = 0.0F
                ElseIf New Config.CodControl(CodControl).CodNoQtyPrezzo Then
                    drNew.Item("Quantita") = CSng(New Config.CodControl(CodControl).QDefault)
                    drNew.Item("Sconto") = 0.0F
                    If Prezzo <> 0 Then
                        drNew.Item("Importo") = Prezzo
                        drNew.Item("Prezzo") = 0D
                    Else
                        drNew.Item("Importo") = ImportoPercentSuSomma(CodControl)
                    End If
                End If

                ' Importo is Prezzo × (1 − Sconto) × Quantita, rounded to 4 decimals away from
                ' zero: 12.50 × 0.9 × 3 = 33.75. Rows whose price was moved into Importo have
                ' Prezzo 0 and keep that amount.
                If drNew.Item("Prezzo") <> 0 Then
                    drNew.Item("Importo") = CDec(Math.Round(drNew.Item("Prezzo") * (1.0F - CDbl(drNew.Item("Sconto"))) * drNew.Item("Quantita"), 4, MidpointRounding.AwayFromZero))
                ElseIf drNew.Item("Importo") Is DBNull.Value Then
                    drNew.Item("Importo") = 0D
                End If

                ' The string comparison is true for any non-empty text; Decimal.Parse throws on
                ' non-numeric input.
                If txbProvvigione.Text > "" Then
                    CalcolaProvvigione(drNew, Decimal.Parse(txbProvvigione.Text))
                End If

                IsLoading = False

                ' Passes the article's own IvaID, ContoID, ForID and Gruppo so the row's two
                ' identifiers can be chosen from them.
                SetRigaIvaIDContoID(drNew, CodControl, DR.Item("IvaID"), DR.Item("ContoID"), DR.Item("ForID"), DR.Item("Gruppo"))

                ' When prices include tax, Importo is replaced by the sum of the two parts
                ' ScorporaRigaImpIva returns, but only if it differs from the current value.
                If IsPrezziIvati Then
                    Dim ScorporoResult() As Decimal = ScorporaRigaImpIva(drNew, Nothing, 8)
                    If CDec(drNew.Item("Importo")) <> ScorporoResult(0) + ScorporoResult(1) Then
                        drNew.Item("Importo") = ScorporoResult(0) + ScorporoResult(1)
                    End If
                End If

                Finally
                IsLoading = False
                AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End Try

                LoadPibFoto(DR, pibFoto)

                ' Moves the detail grid's binding to its last position after the row has been
                ' added.
                Dim dtbv As BindingManagerBase = Me.BindingContext(DataGridFattureDetail.DataSource, DataGridFattureDetail.DataMember)
                dtbv.Position = dtbv.Count - 1
            End If
        End If
    End Sub

    Private Sub DataGridFatture_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridFatture.MouseUp

    End Sub

    ''' <summary>
    ''' Reacts only while IsInEditMode is True; otherwise the position change leaves the detail
    ''' table and buttons as they were.
    ''' </summary>
    Private Sub TblMain_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsInEditMode = True Then
            OnTblMainPostionChanged()
        End If
    End Sub
    ''' <summary>
    ''' Resets ToolBarButton13, empties FattureDetail and disables buttons 2 and 3 first, so with no
    ''' current header row everything stays reset. Otherwise it builds a status text from four flags
    ''' and re-enables the buttons only when none is set.
    ''' </summary>
    Private Sub OnTblMainPostionChanged()
        Dim CurrStatus As String = ""

        ToolBarButton13.Tag = ""
        ToolBarButton13.ToolTipText = "keine Aktion"

        DsFatture1.FattureDetail.Clear()

        ToolBarButton2.Enabled = False
        ToolBarButton3.Enabled = False
        If bmTblMain.Count > 0 Then

            Dim drv As DataRowView = CType(bmTblMain.Current, DataRowView)
            ' The booked flag counts only when isContabilizza is on. The electronic-invoice
            ' outcome counts only when electronic invoicing is on, the invoice was transmitted,
            ' and FE_Esito contains "RC_" or "MC_".
            Dim IsContabilizzato As Boolean = isContabilizza And CBool(drv.Item("Contabilizzato"))
            Dim IsEvaso As Boolean = CBool(drv.Item("Evaso"))
            Dim IsEsitata As Boolean = False
            If isFatturaElettronica And CBool(drv.Item("FE_trasmesso")) Then
                If drv.Item("FE_Esito") IsNot DBNull.Value Then
                    If CStr(drv.Item("FE_Esito")).IndexOf("RC_") > -1 Or CStr(drv.Item("FE_Esito")).IndexOf("MC_") > -1 Then IsEsitata = True
                End If
            End If
            Dim FaTrasmesso As Boolean = False
            ' A null FA_trasmesso is treated as not transmitted.
            If drv.Item("FA_trasmesso") IsNot DBNull.Value Then FaTrasmesso = CBool(drv.Item("FA_trasmesso"))

            If IsContabilizzato Then
                CurrStatus &= " gebucht"
            End If
            If IsEvaso Then
                If CurrStatus <> "" Then
                    CurrStatus &= ","
                End If
                CurrStatus &= " bezahlt"
            End If
            If IsEsitata Then
                If CurrStatus <> "" Then
                    CurrStatus &= ","
                End If
                CurrStatus &= " SDI gesendet und angenommen"
            End If
            If FaTrasmesso Then
                If CurrStatus <> "" Then
                    CurrStatus &= ","
                End If
                CurrStatus &= " PDF übermittelt"
            End If

            ' Each part starts with a space, so booked and paid give "Rechnung-Status = gebucht,
            ' bezahlt". With no flags set, the grid tooltip shows a filtering hint instead.
            If CurrStatus <> "" Then CurrStatus = "Rechnung-Status =" & CurrStatus Else CurrStatus = "Die Liste der Rechnungen kann durch 'Kunde', 'Re.Nr.' und 'Datum' eingeschränkt werden!"
            ToolTip1.SetToolTip(DataGridFatture, CurrStatus)

            ' Any flag locks buttons 2 and 3 and stores the status in ToolBarButton13.Tag; its
            ' tooltip drops the prefix, for example "Ermöglicht die Bearbeitung der Rechnung
            ' gebucht, bezahlt". With no flag, Tag stays "".
            If IsEsitata Or IsEvaso Or IsContabilizzato Or FaTrasmesso Then
                ToolBarButton2.Enabled = False
                ToolBarButton3.Enabled = False
                ToolBarButton13.Tag = CurrStatus
                ToolBarButton13.ToolTipText = "Ermöglicht die Bearbeitung der Rechnung " & CurrStatus.Replace("Rechnung-Status = ", "")
            Else
                ToolBarButton2.Enabled = True
                ToolBarButton3.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any header change made in input mode enables ToolBarButton1. The other branches each react
    ''' to one column name and copy values into related rows.
    ''' </summary>
    Private Sub TblMain_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        If IsInEditInputMode Then
            ToolBarButton1.Enabled = True
        End If

        ' A date change is copied to the first IntraStat row only when that row has a Piva, and to
        ' the first PartiCli row whenever one exists.
        If e.Column.ColumnName = "Data" Then
            If (IsIntraStat And DsFatture1.IntraStat.Rows.Count > 0) Then
                Dim drIntra As DataRow = DsFatture1.IntraStat.Rows(0)
                If Not drIntra Is Nothing Then
                    If drIntra.Item("Piva") IsNot DBNull.Value Then
                        drIntra.Item("DataFattura") = e.Row.Item("Data")
                    End If
                End If
            End If
            If DsFatture1.PartiCli.Rows.Count > 0 Then
                Dim drParti As DataRow = DsFatture1.PartiCli.Rows(0)
                If Not drParti Is Nothing Then
                    drParti.Item("Data") = e.Row.Item("Data")
                Else
                    MsgBox("Assertion failed(Totali(TblMain_ColumnChanged)): parti row is nothing!")
                End If
            End If
        End If

        If e.Column.ColumnName = "Numero" Then
            If DsFatture1.PartiCli.Rows.Count > 0 Then
                Dim drParti As DataRow = DsFatture1.PartiCli.Rows(0)
                If Not drParti Is Nothing Then
                    drParti.Item("DocNumero") = e.Row.Item("Numero")
                Else
                    MsgBox("Assertion failed(Totali(TblMain_ColumnChanged)): parti row is nothing!")
                End If
            End If
        End If

        ' Acts on the current header row, and only when it has a PoolCliID. A combo value of 0
        ' clears the five shipping fields; otherwise they are copied from the matching SelCliPool
        ' row.
        If e.Column.ColumnName = "PoolCliID" Then 'PoolCliID e' figlia della CliForID
            If IsCliWithPool Then
                If bmTblMain.Count > 0 Then
                    Dim drF As DataRow = CType(bmTblMain.Current, DataRowView).Row
                    If drF.Item("PoolCliID") IsNot DBNull.Value Then
                        RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                        Dim drPC As DataRow = DsFatture1.SelCliPool.FindByID(CInt(drF.Item("PoolCliID")))
                        ' BeginEdit/EndEdit group the five shipping writes into one edit, and the
                        ' detached handler is not re-entered by them.
                        drF.BeginEdit()
                        If ComboPoolCli.SelectedValue = 0 Then
                            drF.Item("SpedNome") = DBNull.Value
                            drF.Item("SpedInd") = DBNull.Value
                            drF.Item("SpedLoc") = DBNull.Value
                            drF.Item("SpedCap") = DBNull.Value
                            drF.Item("SpedProv") = DBNull.Value
                        Else
                            drF.Item("SpedNome") = drPC.Item("RagioneSoc")
                            drF.Item("SpedInd") = drPC.Item("Indirizzo")
                            drF.Item("SpedLoc") = drPC.Item("Localita")
                            drF.Item("SpedCap") = drPC.Item("Cap")
                            drF.Item("SpedProv") = drPC.Item("Provincia")
                        End If
                        drF.EndEdit()
                        AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                    End If
                End If
            End If
        End If

        ' The carrier check runs only for electronic invoicing and invoice types other than
        ' "FATRIC"; its return value is not used here.
        If isFatturaElettronica AndAlso TipoFatturaID <> "FATRIC" AndAlso e.Column.ColumnName = "VettoreID" Then
            ChkVettore4FatturaElettronica(e.Row)
        End If

        ' A non-blank OSS forces NumeroPrefix to "O", and a null OSS clears it to null;
        ' whitespace-only OSS leaves it unchanged. Each write happens only when the value would
        ' change, with the handler detached around it.
        If e.Column.ColumnName = "OSS" Then
            Dim drF As DataRow = CType(bmTblMain.Current, DataRowView).Row
            If Not drF.Item("OSS") Is DBNull.Value Then
                If CStr(drF.Item("OSS")).Trim <> "" Then
                    'NumeroPrefix cambiato in "O"
                    If drF.Item("NumeroPrefix") Is DBNull.Value OrElse CStr(drF.Item("NumeroPrefix")) <> "O" Then
                        RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                        drF.Item("NumeroPrefix") = "O"
                        AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                    End If
                End If
            Else
                'NumeroPrefix cambiato in " "
                If drF.Item("OSS") Is DBNull.Value AndAlso Not drF.Item("NumeroPrefix") Is DBNull.Value Then
                    RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                    drF.Item("NumeroPrefix") = DBNull.Value
                    AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns False and warns only when a carrier other than "-" is found in TabVettori and
    ''' isDbNullOrEmpty reports its Nazione or Piva. A carrier missing from the table, or an empty
    ''' table, counts as valid.
    ''' </summary>
    Private Function ChkVettore4FatturaElettronica(ByVal drF As DataRow) As Boolean
        If DsFatture1.TabVettori.Rows.Count > 0 AndAlso drF.Item("VettoreID") <> "-" Then
            Dim drV As DsFatture.TabVettoriRow = DsFatture1.TabVettori.FindByID(CStr(drF.Item("VettoreID")))
            If Not drV Is Nothing Then
                If isDbNullOrEmpty(drV, {"Nazione", "Piva"}) Then
                    Dim MsgBoxStr() As String = {"", "Kontrolle der Frächterstammdaten für die elektronische Rechnung"}
                    MsgBoxStr(0) = "Für die elektronische Rechnung sind Land und MwSt. Nummer des Frächter erfordert." & vbCrLf & "(Sonst wird der Frächter weggelassen)."
                    MessageBox.Show(MsgBoxStr(0), MsgBoxStr(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' IntraStat edits in input mode enable ToolBarButton1, just as header edits do.
    ''' </summary>
    Private Sub TblIntra_ColumnChanged(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If IsInEditInputMode Then
            ToolBarButton1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enabling the grid turns on buttons 8, 10, 11 and 12, and button 9 only when TblCopiaRighe
    ''' exists. Disabling turns off all five and hides the text panel; LinkTestoDoc follows the
    ''' grid's state.
    ''' </summary>
    Private Sub DataGridFattureDetail_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridFattureDetail.EnabledChanged
        If DataGridFattureDetail.Enabled Then
            ToolBarButton8.Enabled = True
            ToolBarButton10.Enabled = True
            If TblCopiaRighe IsNot Nothing Then
                ToolBarButton9.Enabled = True
            End If
            ToolBarButton11.Enabled = True
            ToolBarButton12.Enabled = True
        Else
            ToolBarButton8.Enabled = False
            ToolBarButton9.Enabled = False
            ToolBarButton10.Enabled = False
            ToolBarButton11.Enabled = False
            ToolBarButton12.Enabled = False
            PanelTestoDoc.Visible = False
        End If
        LinkTestoDoc.Enabled = DataGridFattureDetail.Enabled
    End Sub

    ''' <summary>
    ''' Entering the grid always puts the cursor in column 0 of the current row.
    ''' </summary>
    Private Sub DataGridFattureDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridFattureDetail.Enter
        If DataGridFattureDetail.CurrentCell.ColumnNumber <> 0 Then
            DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 0)
        End If
    End Sub

    Private Sub DataGridFattureDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridFattureDetail.CurrentCellChanged
        If DataGridFattureDetail.CurrentRowIndex > -1 Then
            Dim rr As Integer = DataGridFattureDetail.CurrentCell.RowNumber
            Dim cc As Integer = DataGridFattureDetail.CurrentCell.ColumnNumber
            ' Moving left sets the step to −1 and moving right to +1. Staying in the same column
            ' flips the previous step, so a skip that lands back on its column reverses direction.
            Select Case LastCellColNbr
                Case Is > cc
                    NextColNbr = -1
                Case cc
                    If NextColNbr > 0 Then
                        NextColNbr = -1
                    Else
                        NextColNbr = 1
                    End If
                Case Is < cc
                    NextColNbr = 1
            End Select
            ' Columns 1 and 2 holding "-" are skipped in the direction of travel. Assigning
            ' CurrentCell raises this event again, so the skip repeats until an allowed cell is
            ' reached: from column 0, a "-" in column 1 leads on to column 2.
            If cc = 1 Or cc = 2 Then
                If DataGridFattureDetail(rr, cc) IsNot DBNull.Value AndAlso DataGridFattureDetail(rr, cc) = "-" Then
                    DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, DataGridFattureDetail.CurrentCell.ColumnNumber + NextColNbr)
                    Exit Sub
                End If
            End If
            ' Columns beyond 2 are reachable only once columns 0 to 2 all hold values; otherwise
            ' the cursor goes back to column 0.
            If cc > 2 Then
                If DataGridFattureDetail(rr, 0) Is DBNull.Value OrElse DataGridFattureDetail(rr, 1) Is DBNull.Value OrElse DataGridFattureDetail(rr, 2) Is DBNull.Value Then
                    DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 0)
                    Exit Sub
                End If
            End If
            ' With VenditeQdefArt non-zero, a row not yet added to the table that already has a
            ' non-zero price jumps from the price column to the next row.
            If cc = PREZZOCOL AndAlso VenditeQdefArt <> 0 Then
                Dim drv As DataRowView = CType(Me.BindingContext(DataGridFattureDetail.DataSource, DataGridFattureDetail.DataMember).Current, DataRowView)
                If drv.Row.RowState = DataRowState.Detached AndAlso drv.Item("Prezzo") IsNot DBNull.Value AndAlso drv.Item("Prezzo") <> 0 Then
                    DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber + 1, 0)
                    Exit Sub
                End If
            End If

            ' The "universal" layout never stops in columns 4 and 5.
            If CurrLayout = "universal" AndAlso (cc = 4 Or cc = 5) Then
                DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, DataGridFattureDetail.CurrentCell.ColumnNumber + NextColNbr)
                Exit Sub
            End If

            Dim bm As BindingManagerBase = Me.BindingContext(DataGridFattureDetail.DataSource, DataGridFattureDetail.DataMember)
            If bm.Count > 0 Then
                Dim drv As DataRowView = CType(bm.Current, DataRowView)
                If drv.Item("CodControl") IsNot DBNull.Value Then
                    Dim CodControl As String = CStr(drv.Item("CodControl"))
                    ' In columns 4 to 10, text rows jump to the next row's first column. Rows with
                    ' a manual-description code and an empty (non-null) description are sent back
                    ' to column 3.
                    If cc >= 4 And cc <= 11 Then
                        If New Config.CodControl(CodControl).CodTesto Then
                            If cc < 11 Then
                                DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber + 1, 0)
                                Exit Sub
                            End If
                        Else
                            If New Config.CodControl(CodControl).CodManualDesc Then
                                If drv.Item(DescFldName) IsNot DBNull.Value AndAlso CStr(drv.Item(DescFldName)) = "" Then
                                    DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 3)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                    ' At the price column, CodNoQtyPrezzo rows step past it and CodNoPrezzo rows
                    ' go to the next row; when both apply, the second assignment decides.
                    If cc = PREZZOCOL Then 'artic. senza Qty art.
                        If New Config.CodControl(CodControl).CodNoQtyPrezzo Then
                            DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, DataGridFattureDetail.CurrentCell.ColumnNumber + NextColNbr)
                        End If
                        If New Config.CodControl(CodControl).CodNoPrezzo Then
                            DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber + 1, 0)
                        End If
                    End If
                End If
            End If
            ' The column is recorded only when the cell is kept. Early exits leave the previous
            ' column in place, so the re-raised event still compares against the column the user
            ' left.
            LastCellColNbr = cc

        End If
    End Sub


End Class
