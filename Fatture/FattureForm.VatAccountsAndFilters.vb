' Groups invoice detail lines into VAT and account totals, resolves each line's VAT code and
' account from attribute rules, and handles the invoice list filters, the grid tooltip and
' validation of the header number and date. RagruppaIvaConto adds into the form-level dictionaries
' IvaRighe, ImponibiliRighe and Conti, each capped at three distinct keys, and flags rows over the
' cap through RowError. SetRigaIvaIDContoID looks up TabAttribConti through GetContoByModForGruppo
' in model, supplier, group order. The filter handlers set CliFilter and FatDocFilter, and
' FilterChanged joins them with the date range into DataViewFatture.RowFilter. LoadPoolCliInfo and
' the VAT combo handler detach table events while they rewrite rows and reattach them afterwards.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Drawing.Printing
Imports Config.DB
Imports Config

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed to the customer query dialog opened by CheckCliente_CheckedChanged.
    ''' </summary>
    Private Const PKGNAME As String = "Elriren"
    ''' <summary>
    ''' Adds one detail row into the shared VAT, taxable and account dictionaries; ScontoPagImp and
    ''' ScontoPag are running totals the caller carries across rows. Text and text-block lines
    ''' contribute nothing.
    ''' </summary>
    Private Sub RagruppaIvaConto(dr As DataRow, ByRef ScontoPagImp As Decimal, ByRef ScontoPag As Decimal, OssKey As String)
        Dim Imponibile As Decimal = 0
        ' Clearing first means a row that was over the three-key limit on an earlier pass loses
        ' its error once it fits.
        dr.RowError = ""
        If Not New CodControl(CStr(dr.Item("CodControl"))).CodBloccoTesto AndAlso Not New CodControl(CStr(dr.Item("CodControl"))).CodTesto Then
            If Not dr.Item("Importo") Is System.DBNull.Value Then
                Imponibile = dr.Item("Importo")
                ' Payment-condition discount, applied only with a non-zero ScontoCond, a non-zero
                ' amount and a row that is neither CodNoQtyPrezzo nor VAT-excluded. Example:
                ' Importo 200 with ScontoCond 2 gives Sp 4, ScontoPagImp +200, Imponibile 196 and
                ' ScontoPag +4.
                If Not drTPag Is Nothing AndAlso drTPag("ScontoCond") <> 0 AndAlso Not New CodControl(CStr(dr.Item("CodControl"))).CodNoQtyPrezzo AndAlso Not New CodControl(CStr(dr.Item("CodControl"))).ArticoloEsclusoIva AndAlso Imponibile <> 0 Then
                    Dim Sp As Decimal
                    Sp = Imponibile * drTPag("ScontoCond") / 100
                    ScontoPagImp += Imponibile
                    Imponibile -= Sp
                    ScontoPag += Sp
                End If
            End If

            If Not dr.Item("IvaID") Is System.DBNull.Value Then
                Dim drIva As DataRow = DsFatture1.TabIva.FindByID(CStr(dr.Item("IvaID")))
                Dim ImpIVA As Decimal = 0
                ' With VAT-inclusive prices both the taxable amount and the VAT come from
                ' ScorporaRigaImpIva, so the discounted Imponibile worked out above is replaced.
                If IsPrezziIvati Then
                    Dim ValImpIva() As Decimal = ScorporaRigaImpIva(dr, OssKey, 8)
                    Imponibile = ValImpIva(0)
                    ImpIVA = ValImpIva(1)
                Else
                    ' Net prices: VAT is the rate applied to the discounted amount, rounded to 4
                    ' decimals; for example 196 at rate 22 gives 43.12.
                    ImpIVA = Math.Round((Imponibile * CDec(drIva.Item("Aliquota"))) / 100, 4)
                End If
                ' A VAT code already present keeps adding up. A new code is accepted only while
                ' fewer than three exist; otherwise its VAT is dropped and the row gets ErrMaxIva.
                If IvaRighe.ContainsKey(dr.Item("IvaID")) Then
                    IvaRighe.Item(dr.Item("IvaID")) += ImpIVA
                Else
                    If IvaRighe.Count < 3 Then
                        IvaRighe.Add(dr.Item("IvaID"), ImpIVA)
                    Else
                        dr.RowError = BelvevikMsg.ErrMaxIva
                    End If
                End If
                ' The taxable totals follow the same three-key rule. Because keys are added here
                ' in step with IvaRighe, both dictionaries normally hold the same VAT codes.
                If ImponibiliRighe.ContainsKey(dr.Item("IvaID")) Then
                    ImponibiliRighe.Item(dr.Item("IvaID")) += Imponibile
                Else
                    If ImponibiliRighe.Count < 3 Then
                        ImponibiliRighe.Add(dr.Item("IvaID"), Imponibile)
                    Else
                        dr.RowError = BelvevikMsg.ErrMaxIva
                    End If
                End If
            End If
            ' Accounts add up the same final Imponibile, after any discount or VAT split, with
            ' their own limit of three and ErrMaxConti.
            If Not dr.Item("ContoID") Is System.DBNull.Value Then
                If Conti.ContainsKey(dr.Item("ContoID")) Then
                    Conti.Item(dr.Item("ContoID")) += Imponibile
                Else
                    If Conti.Count < 3 Then
                        Conti.Add(dr.Item("ContoID"), Imponibile)
                    Else
                        dr.RowError = BelvevikMsg.ErrMaxConti
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes IvaID and ContoID into drD. The VAT code starts from the header combo.
    ''' TipoAttribIvaConti picks the strategy: "-" clears the values passed in, "A" and "C" keep
    ''' them, and "T" resolves them from TabAttribConti. Text lines skip all of this and get the
    ''' combo VAT with a null account.
    ''' </summary>
    Private Sub SetRigaIvaIDContoID(ByRef drD As DataRow, CodControl As String, IvaID As Object, ContoID As Object, ForID As Object, Gruppo As Object)
        Dim ComboCodiceIvaValue As Object = ComboCodiceIva.SelectedValue
        ' Stays DBNull unless an account is found, so text lines and lines with no resolved
        ' account are written with a null ContoID.
        Dim ContoIDV As Object = DBNull.Value
        If Not New CodControl(CodControl).CodTesto Then
            Select Case TipoAttribIvaConti
                Case "-"
                    IvaID = DBNull.Value
                    ContoID = DBNull.Value
                Case "A", "C"

                Case "T"
                    Dim v() As Object
                    Dim ContoTotal As Object = DBNull.Value
                    Dim tipoattributenum As New Hashtable
                    tipoattributenum.Add("F", "ForID")
                    tipoattributenum.Add("M", "ModID")
                    tipoattributenum.Add("G", "Gruppo")
                    ' The rule with TipoAttrib "-" gives the fallback account; if there are
                    ' several, the last one wins.
                    For Each dr_tc As DataRow In DsFatture1.TabAttribConti.Rows
                        If dr_tc.Item("TipoAttrib") = "-" Then
                            ContoTotal = dr_tc.Item("ContoID")
                        End If
                    Next
                    ' Lookups go from model to supplier (only when ForID is set) to group. Each
                    ' step replaces IvaID along with ContoID, even with DBNull, so the pair always
                    ' comes from the same rule.
                    v = GetContoByModForGruppo(tipoattributenum, "M", drD.Item("ModID"))
                    IvaID = v(0) ' Lo sovrascrive sempre con l'IvaID del Modello
                    ContoID = v(1)
                    If ContoID Is DBNull.Value And ForID IsNot DBNull.Value Then
                        v = GetContoByModForGruppo(tipoattributenum, "F", ForID)
                        IvaID = v(0) ' Lo sovrascrive sempre con l'IvaID del Fornitore 
                        ContoID = v(1)
                    End If
                    If ContoID Is DBNull.Value Then
                        v = GetContoByModForGruppo(tipoattributenum, "G", Gruppo)
                        IvaID = v(0) ' Lo sovrascrive sempre con l'IvaID del Gruppo 
                        ContoID = v(1)
                    End If
                    ' Nothing gave an account, so IvaID keeps the group lookup's value and the
                    ' account falls back to the "-" rule.
                    If ContoID Is DBNull.Value Then
                        'Assegna IvaID e ContoID dal conto e iva da Modello Nullo
                        IvaID = v(0)
                        ContoID = ContoTotal
                    End If
            End Select

            ' The resolved IvaID, or DefNoIvaID for VAT-excluded articles, replaces the combo
            ' value unless the combo code starts with "N" and prices are net. In that case the
            ' header VAT is kept.
            If CStr(ComboCodiceIvaValue).StartsWith("N") = False Or IsPrezziIvati = True Then 'In questo caso viene forzata l'IvaID a con la Riga altrimenti che viene presa dal servizio
                If TipoAttribIvaConti <> "-" AndAlso IvaID IsNot DBNull.Value Then
                    ComboCodiceIvaValue = IvaID
                Else
                    If New CodControl(CodControl).ArticoloEsclusoIva Then
                        ComboCodiceIvaValue = DefNoIvaID
                    End If
                End If
            End If
            If ContoID IsNot DBNull.Value Then
                ContoIDV = ContoID
            End If
        End If
        drD.Item("IvaID") = ComboCodiceIvaValue
        drD.Item("ContoID") = ContoIDV
    End Sub
    ''' <summary>
    ''' Returns {IvaID, ContoID} from the last TabAttribConti row whose TipoAttrib matches and whose
    ''' column, named through hashTipoAttrib for that letter, equals ValueAttrib. It returns
    ''' {DBNull, DBNull} when no row matches.
    ''' </summary>
    Private Function GetContoByModForGruppo(hashTipoAttrib As Hashtable, TipoAttrib As String, ValueAttrib As Object) As Object()
        Dim v(1) As Object
        v(0) = DBNull.Value
        v(1) = DBNull.Value
        For Each drpair_mf As DataRow In DsFatture1.TabAttribConti.Rows
            If drpair_mf.Item("TipoAttrib") = TipoAttrib AndAlso drpair_mf.Item(CStr(hashTipoAttrib.Item(TipoAttrib))) = ValueAttrib Then
                v(0) = drpair_mf.Item("IvaID")
                v(1) = drpair_mf.Item("ContoID")
            End If
        Next
        Return v
    End Function
    ''' <summary>
    ''' Sets the detail grid tooltip on each mouse move. Columns 3 to 6 show either help for
    ''' entering measurements or the text of columns 3, 4 and 5 of the hovered row. The measurement
    ''' flag is read from the binding manager's current row, not from the hovered row.
    ''' </summary>
    Private Sub ToolTip_DataGridFattureDetail(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DataGridFattureDetail.MouseMove
        Dim myDataGrid As DataGrid = sender
        Dim ht As DataGrid.HitTestInfo = myDataGrid.HitTest(e.X, e.Y)

        Dim dgBindingManager As BindingManagerBase = Me.BindingContext(myDataGrid.DataSource, myDataGrid.DataMember)
        Dim CampoMsg As String = ""
        Dim ImmMisure As Boolean
        If ht.Type = DataGrid.HitTestType.Cell Then
            ' Positions at or beyond Count, such as the grid's append row, get no tooltip text.
            If ht.Row < dgBindingManager.Count Then

                ImmMisure = False
                With CType(dgBindingManager.Current, DataRowView)
                    ' The double negative makes ImmMisure true exactly when the row's CodControl
                    ' has CodImmMisure set.
                    If .Item("CodControl") IsNot DBNull.Value AndAlso Not New CodControl(CStr(.Item("CodControl"))).CodImmMisure = False Then ImmMisure = True
                End With

                Select Case ht.Column
                    Case 3, 4, 5, 6
                        If ImmMisure Then
                            CampoMsg = "wenn Sie die Menge(in MQ) von den Massen und der Anzahl der Holzblöcke berechnet haben wollen," _
                            & vbCrLf & "so tippen Sie in der Spalte (HM) links der Menge: 'Länge * Breite * Höhe * Stückzahl' ein!" _
                            & vbCrLf & "Angaben in Zentimeter! Z.B.: '12,5*14,3*33*100'"
                        Else
                            CampoMsg = CStr(myDataGrid(ht.Row, 3) + " " + myDataGrid(ht.Row, 4) + " " + myDataGrid(ht.Row, 5))
                        End If
                End Select
                ' Records the hovered row index in the form-level HitRow.
                HitRow = ht.Row
            End If
        End If

        ' Runs even with empty text, so moving off a cell clears the tooltip.
        SetToolTipChanged(ToolTip1, DataGridFattureDetail, CampoMsg)
    End Sub
    ''' <summary>
    ''' Calls SetToolTip only when the text changes, so repeated moves over the same cell leave the
    ''' tooltip alone.
    ''' </summary>
    Private Sub SetToolTipChanged(MyToolTyp As System.Windows.Forms.ToolTip, g As System.Windows.Forms.Control, Msg As String)
        If String.Compare(MyToolTyp.GetToolTip(g), Msg) <> 0 Then
            MyToolTyp.SetToolTip(g, Msg)
        End If
    End Sub
    Private Sub DateTimeA_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimeA.ValueChanged
        FilterChanged()
    End Sub

    Private Sub DateTimeDa_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimeDa.ValueChanged
        FilterChanged()
    End Sub
    ''' <summary>
    ''' Restricts the list to pro-forma invoices (CauPartiID FATPRO) or removes that restriction.
    ''' </summary>
    Private Sub CheckProformaVis_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckProformaVis.CheckedChanged
        If CheckProformaVis.Checked Then
            FatDocFilter = "CauPartiID = 'FATPRO'"
        Else
            FatDocFilter = ""
        End If
        FilterChanged()
    End Sub

    ''' <summary>
    ''' Checking opens the customer picker. If it returns ID 0 the method exits with the filter
    ''' unchanged and no refresh. A chosen customer filters on PoolCliID when the picker returns a
    ''' distributor, otherwise on CliID. Setting DateTimeDa.Value raises its ValueChanged handler,
    ''' which already refilters; the final call covers the case where the date did not change.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckCliente.CheckedChanged
        Dim CliForID As Integer
        Dim DistID As Integer
        If CheckCliente.Checked Then
            CliForID = 0
            If CheckCliente.Checked Then
                Dim CliForQ As New CliForQuery.CliForQ1(PKGNAME)
                CliForQ.ChkLingua = True
                CliForQ.ChkListino = True
                CliForQ.ShowQueryPoolCli = (QueryPoolCli Or IsDistributor)
                CliForQ.ShowDialog()
                CliForID = CliForQ.CliForID
                If CliForID = 0 Then
                    Exit Sub
                End If
                DistID = CliForQ.DistributorID
            End If
            If CliForID > 0 Then
                If DistID <> 0 Then
                    CliFilter = "PoolCliID =" & CliForID
                Else
                    CliFilter = "CliID =" & CliForID
                End If
                ' Moves the start date back to 1/1/1980 so the customer's whole history is shown.
                ' Unchecking tests for this same value.
                DateTimeDa.Value = CDate("#1/1/1980#")
            End If
        Else
            CliFilter = ""
            If DateTimeDa.Value = CDate("#1/1/1980#") Then
                ' Restores the normal window of DocEditPeriodo days back from today, only if the
                ' start date still holds the 1/1/1980 value set above.
                DateTimeDa.Value = Date.Now.AddDays(DocEditPeriodo * -1)
            End If
        End If
        FilterChanged()
    End Sub
    ''' <summary>
    ''' Builds the RowFilter as document filter, customer filter, then date range, joined with AND;
    ''' each empty part is left out. Example: "CauPartiID = 'FATPRO' AND CliID =12 AND (Data &gt;=
    ''' #start# AND Data &lt; #day after end#)".
    ''' </summary>
    Private Sub FilterChanged()
        Dim StrFilt As String = FatDocFilter
        If StrFilt > "" Then
            If CliFilter > "" Then
                StrFilt &= " AND " & CliFilter
            End If
        Else
            StrFilt = CliFilter
        End If
        If StrFilt > "" Then
            StrFilt &= " AND "
        End If
        ' Dates are written in en-US short form, as DataView expressions expect inside #. The
        ' upper bound is the day after DateTimeA with <, so the whole end day is included.
        StrFilt &= "(Data >= #" & DateTimeDa.Value.ToString("d", ciEnUs) & "# AND Data < #" & DateTimeA.Value.AddDays(1).ToString("d", ciEnUs) & "#)"
        DataViewFatture.RowFilter = StrFilt
        MonoCompat.CurrencyManagerReset.Clamp(bmTblMain)
        ' Selects the last filtered invoice, or empties the detail table when no invoice matches.
        If DataViewFatture.Count > 0 Then
            bmTblMain.Position = bmTblMain.Count - 1
        Else
            DsFatture1.FattureDetail.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills PoolCliDesc ("ID - company name") and PoolCliListino for rows with a non-zero
    ''' PoolCliID. It queries Clienti once per distinct ID and caches "name|list" in AddedCli.
    ''' TblMain_ColumnChanged is detached while writing and reattached in Finally, which also closes
    ''' the connection even after an error shown by MsgBox.
    ''' </summary>
    Private Sub LoadPoolCliInfo(TblDocument As DataTable)
        Cursor.Current = Cursors.WaitCursor
        Dim AddedCli As New Hashtable
        Dim ClientiVals(1) As String
        Dim SqlCliR As SqlDataReader
        Dim SqlCliC As New SqlCommand("SELECT RagioneSoc, Listino FROM Clienti WHERE (ID = @ID)", SqlConn)
        SqlCliC.Parameters.Add("@ID", SqlDbType.Int)

        RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
        Try
            SqlConn.Open()
            For Each dr As DataRow In TblDocument.Rows
                If dr("PoolCliID") IsNot DBNull.Value AndAlso dr("PoolCliID") <> 0 Then
                    Dim CliID As Integer = dr("PoolCliID")
                    ' Only found customers are cached. A missing ID is queried again each time and
                    ' gets a description with an empty name.
                    If AddedCli.Item(CliID) IsNot Nothing Then
                        ClientiVals = CStr(AddedCli.Item(CliID)).Split("|"c)
                    Else
                        SqlCliC.Parameters(0).Value = CliID
                        ClientiVals(0) = ""
                        ClientiVals(1) = ""
                        SqlCliR = SqlCliC.ExecuteReader(CommandBehavior.SingleRow)
                        ' HasRows, not Read's result, decides whether the customer exists.
                        SqlCliR.Read()
                        If SqlCliR.HasRows Then
                            ClientiVals(0) = CStr(SqlCliR("RagioneSoc"))
                            ClientiVals(1) = ""
                            If SqlCliR.Item("Listino") IsNot DBNull.Value Then
                                ClientiVals(1) = CStr(SqlCliR.Item("Listino"))
                            End If
                            AddedCli.Add(CliID, ClientiVals(0) & "|" & ClientiVals(1))
                        End If
                        SqlCliR.Close()
                    End If
                    dr.Item("PoolCliDesc") = CliID & " - " & ClientiVals(0)
                    ' PoolCliListino is written only when the customer has a price list, so any
                    ' existing value is otherwise kept.
                    If ClientiVals(1) <> "" Then
                        dr.Item("PoolCliListino") = ClientiVals(1)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
            SqlConn.Close()
            AddedCli = Nothing
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' When the grid is editable, every non-deleted detail row that still carries the previous
    ''' header VAT (SaveComboCodiceIva) gets the new one, and rows with other codes are left alone.
    ''' Detail events are off during the loop, and totals are recalculated once afterwards.
    ''' </summary>
    Private Sub ComboCodiceIva_SelectedIndexChanged(sender As Object, e As System.EventArgs)
        If ComboCodiceIva.SelectedValue <> "" Then
            If DataGridFattureDetail.Enabled Then
                RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged


                For Each dr As DataRow In DsFatture1.FattureDetail.Rows
                    If dr.RowState <> DataRowState.Deleted Then
                        If dr.Item("IvaID") IsNot System.DBNull.Value AndAlso dr.Item("IvaID") = SaveComboCodiceIva Then
                            dr.Item("IvaID") = ComboCodiceIva.SelectedValue
                        End If
                    End If
                Next

                AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
                AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging

                Totali(True)
            End If
            ' Stored even when the grid is disabled, so the next change compares against the code
            ' now shown.
            SaveComboCodiceIva = CStr(ComboCodiceIva.SelectedValue)
            SetToolTipIva(CStr(ComboCodiceIva.SelectedValue))
        End If
    End Sub
    ''' <summary>
    ''' Writes the new payment to the current invoice, rebuilds its due dates and recalculates
    ''' totals. This is skipped while loading, on a new main row, or with no selection.
    ''' </summary>
    Private Sub ComboPagamID_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboPagamID.SelectedValueChanged
        If Not IsLoading Then
            If DataGridFattureDetail.Enabled AndAlso Not IsNewMainRow AndAlso Not ComboPagamID.SelectedValue Is Nothing Then
                If Not bmTblMain Is Nothing AndAlso bmTblMain.Count > 0 Then
                    Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
                    dr.Item("PagamentoID") = ComboPagamID.SelectedValue
                    SetupScadenze(dr)
                    Totali(True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Text that is not numeric always cancels. With free numbering checks, ChkNumDataLibero result
    ''' 1 rejects the number and restores the stored one, results 2 to 4 put the error on the date
    ''' field and accept the number, and any warning is appended to the number's message.
    ''' </summary>
    Private Sub txbDocNum_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txbDocNum.Validating
        If IsNumeric(txbDocNum.Text) Then
            If ChkDocDataNumLibero Then
                Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
                Dim ChkDocDataNum As New DocDataNumLibero.DocDataNumLibero(SqlConn.ConnectionString, "Fatture")
                ChkDocDataNum.VarCulture = VarCulture
                ChkDocDataNum.DescDocumento = labDocTipo.Text
                Select Case ChkDocDataNum.ChkNumDataLibero(dr.RowState, CInt(txbDocNum.Text), CDate(txbDocData.Text), TipoFatturaID, True, FattProgUnivoco, dr.Item("NumeroPrefix"))
                    Case 0
                        ErrorProvider1.SetError(txbDocNum, "")
                    Case 1
                        e.Cancel = True
                        ErrorProvider1.SetError(txbDocNum, ChkDocDataNum.ErrMessage)
                        txbDocNum.Text = CStr(dr.Item("Numero"))
                    Case 2, 3, 4
                        ErrorProvider1.SetError(txbDocData, ChkDocDataNum.ErrMessage)
                        ErrorProvider1.SetError(txbDocNum, "")
                End Select
                If ChkDocDataNum.WarnMessage > "" Then
                    ErrorProvider1.SetError(txbDocNum, ChkDocDataNum.ErrMessage & " " & ChkDocDataNum.WarnMessage)
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The date must lie within the list's filter range, otherwise it is reverted with a warning.
    ''' The year may not change unless unique progressive numbering is on and the new year is at
    ''' least ProgUnivocoInizioAnno.
    ''' </summary>
    Private Sub txbDocData_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txbDocData.Validating
        If IsDate(txbDocData.Text) Then
            Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
            Dim AppendMessage As String = ""
            Dim CheckYear As Boolean
            ' The lower bound compares only the date part of DateTimeDa, while the upper bound
            ' uses DateTimeA.Value as it stands.
            If CDate(txbDocData.Text) < DateTimeDa.Value.Date Or CDate(txbDocData.Text) > DateTimeA.Value Then
                Dim MessageVis(1) As String
                MessageVis(0) = "Die Eingabe muss zwischen " & DateTimeDa.Value.ToShortDateString & " und " & DateTimeA.Value.ToShortDateString & " liegen!"
                MessageVis(1) = "Datumkontrolle"
                e.Cancel = True
                txbDocData.Text = CDate(dr.Item("Data")).ToString
                MessageBox.Show(MessageVis(0), MessageVis(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                CheckYear = (CDate(txbDocData.Text).Year <> CDate(dr.Item("Data")).Year)
                If CheckYear AndAlso FattProgUnivoco Then
                    ' Example: a year change to a year not below ProgUnivocoInizioAnno is allowed
                    ' when FattProgUnivoco is set; any other year change is rejected.
                    If CDate(txbDocData.Text).Year >= CInt(ProgUnivocoInizioAnno) Then
                        CheckYear = False
                    End If
                End If

                If CheckYear Then
                    e.Cancel = True
                    If FattProgUnivoco Then
                        ErrorProvider1.SetError(txbDocData, "Das Dokumentjahr kann nicht unterhalb " & ProgUnivocoInizioAnno & " gesetzt werden!")
                    Else
                        ErrorProvider1.SetError(txbDocData, "Das Dokumentjahr kann nicht geändert werden!" & vbCrLf & "Benüten Sie die Funktion 'Vorjahr'")
                    End If
                    txbDocData.Text = CDate(dr.Item("Data")).ToString
                    Exit Sub
                End If
            End If
            If ChkDocDataNumLibero Then
                Dim ChkDocDataNum As New DocDataNumLibero.DocDataNumLibero(SqlConn.ConnectionString, "Fatture")
                ChkDocDataNum.VarCulture = VarCulture
                ChkDocDataNum.DescDocumento = labDocTipo.Text
                Select Case ChkDocDataNum.ChkNumDataLibero(dr.RowState, CInt(txbDocNum.Text), CDate(txbDocData.Text), TipoFatturaID, True, FattProgUnivoco, dr.Item("NumeroPrefix"))
                    Case 0
                        ErrorProvider1.SetError(txbDocData, "")
                    Case 1
                        ErrorProvider1.SetError(txbDocNum, ChkDocDataNum.ErrMessage)
                    Case 2, 3, 4
                        ' An invoice already loaded from the database has an Original version, so
                        ' its date is reverted. A new one keeps the date with a notice that saving
                        ' will adjust it.
                        If dr.HasVersion(DataRowVersion.Original) Then
                            e.Cancel = True
                            txbDocData.Text = CDate(dr.Item("Data")).ToString
                        Else
                            AppendMessage = vbCrLf & "Wenn Sie fortfahren, wird das Datum beim Speichern autom.geändert"
                        End If

                        ErrorProvider1.SetError(txbDocData, ChkDocDataNum.ErrMessage & AppendMessage)
                End Select
                ' A warning is shown on the number field only when there is no error message.
                If ChkDocDataNum.ErrMessage = "" Then
                    ErrorProvider1.SetError(txbDocNum, ChkDocDataNum.WarnMessage)
                End If
            End If
        Else
            e.Cancel = True
        End If
    End Sub
End Class
