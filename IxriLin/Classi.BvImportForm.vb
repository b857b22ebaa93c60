' Drives the selection stage of an import form. It keeps the ImportGruppi and ImportColori tables
' of DsImport1 in step with the chosen supplier, lets the user tick grid rows and items in
' ListBoxImport or ListViewImport, and enables butSelectOK only when the current TipoImport has
' what it needs. Picking a supplier in ComboFornitore clears both tables and refills them from the
' database for each entry of ArrGruppi and ArrColori. LoadTabImportGruppi and LoadTabImportColori
' then add the missing rows and prefill mappings through GruppoSimile and ColoreSimile. Nearly
' every control event ends in SetbutSelectOK, and code that writes table rows detaches the
' ColumnChanged handlers first and reattaches them afterwards.
Option Explicit On 

Imports System.Data.SqlClient
Imports ExcelDataReader
Imports Dorribex.Classi.ControlsDorribex

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the last block of digits and commas from Desc, together with everything after it.
    ''' The loop walks backwards from the last character down to index 1. Characters before that
    ''' block are skipped, and the first other character after it stops the loop with i on that
    ''' character. Example "Box 120,5 cm": m, c and the space are passed, then 5, comma, 0, 2 and 1
    ''' set CutOK. The space at index 3 exits, and Substring(0, 4).Trim gives "Box". A blank Desc
    ''' gives "*", and MisID "-" returns Desc trimmed, with no cut.
    ''' </summary>
    Private Function CutMisInDesc(ByVal Desc As String, ByVal MisID As String) As String

        If Desc.Trim = "" Then CutMisInDesc = "*" Else CutMisInDesc = Desc.Trim
        If Desc.Trim <> "" AndAlso MisID <> "-" Then
            Dim CutOK As Boolean = False
            Dim i As Integer
            For i = Desc.Length - 1 To 1 Step -1
                If Asc(Desc.Substring(i, 1)) = 44 OrElse ((Asc(Desc.Substring(i, 1)) >= 48) And (Asc(Desc.Substring(i, 1)) <= 57)) Then
                    CutOK = True
                ElseIf CutOK AndAlso Asc(Desc.Substring(i, 1)) <> 44 AndAlso (Not ((Asc(Desc.Substring(i, 1)) >= 48) And (Asc(Desc.Substring(i, 1)) <= 57))) Then
                    Exit For
                End If
            Next
            ' When the loop ends without Exit For, i is 0 and Desc is returned as passed, without
            ' Trim. This covers text with no digits and a digit block that reaches index 1. Index
            ' 0 itself is never tested.
            If i = 0 Then CutMisInDesc = Desc Else CutMisInDesc = Desc.Substring(0, i + 1).Trim
        End If

    End Function

    Private Sub RadioSoloPrezzi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioArticoliNuovi.CheckedChanged, RadioSoloPrezzi.CheckedChanged, RadioSoloPrezziCodProprio.CheckedChanged
        ' The checkbox stays usable for PrezziXml, PrezziExcel and AltriImport whatever the radios
        ' say. Other types need one of the two price-only radios. Without one, the checkbox is
        ' unchecked, which, if it was checked, deselects every list item through
        ' CheckSelArtall_CheckedChanged.
        If Not RadioSoloPrezzi.Checked And Not RadioSoloPrezziCodProprio.Checked And TipoImport <> "PrezziXml" And TipoImport <> "PrezziExcel" And TipoImport <> "AltriImport" Then
            CheckSelArtAll.Checked = False
            CheckSelArtAll.Enabled = False
        Else
            CheckSelArtAll.Enabled = True
        End If

    End Sub

    Private Sub CheckSelArtall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSelArtAll.CheckedChanged
        ' PrezziXml lists its entries in ListViewImport and every other type uses ListBoxImport.
        ' Each selection change raises that control's SelectedIndexChanged, so butSelectOK is
        ' recalculated once per item.
        Select Case TipoImport
            Case "PrezziXml"
                For Each rItm As ListViewItem In ListViewImport.Items
                    rItm.Selected = CheckSelArtAll.Checked
                Next
            Case Else
                For i As Integer = 0 To ListBoxImport.Items.Count - 1
                    ListBoxImport.SetSelected(i, CheckSelArtAll.Checked)
                Next
        End Select
    End Sub

    Private Sub ListBoxImport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxImport.SelectedIndexChanged
        SetbutSelectOK()
    End Sub

    Private Sub ListBoxImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxImport.Click
        ' A manual click ends the select-all state. Unchecking CheckSelArtAll runs
        ' CheckSelArtall_CheckedChanged with False, which sets every item to unselected.
        If CheckSelArtAll.Checked Then CheckSelArtAll.Checked = False
    End Sub

    Private Sub ListViewImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewImport.Click
        ' Same rule as ListBoxImport_Click, applied to the ListViewImport items.
        If CheckSelArtAll.Checked Then CheckSelArtAll.Checked = False
    End Sub

    Private Sub ListViewImport_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewImport.SelectedIndexChanged
        SetbutSelectOK()
    End Sub

    Private Sub CurrentCellChanged_ImportColori(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridColori.CurrentCellChanged
        Dim rNum As Integer = DataGridColori.CurrentCell.RowNumber
        ' The Selez checkbox of the current row is locked while that row's Selez or ColID cell is
        ' DBNull, so a row without a ColID cannot be ticked. dataGridColori_MouseUp checks this
        ' ReadOnly flag before toggling.
        If DataGridColori(rNum, DBCOLORISELEZCOL) Is DBNull.Value Or DataGridColori(rNum, DGCOLIDCOL) Is DBNull.Value Then
            Me.DataGridBoolColumn1.ReadOnly = True
        Else
            Me.DataGridBoolColumn1.ReadOnly = False
        End If
    End Sub

    Private Sub DataGridGruppi_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridGruppi.CurrentCellChanged
        ' For Ixsatra and AltriImport only column 2 is editable. For the other types the checkbox
        ' stays locked until column 1 holds a value.
        If TipoImport.IndexOf("Ixsatra") > -1 Or TipoImport = "AltriImport" Then
            If DataGridGruppi.CurrentCell.ColumnNumber = GRUPPISELEZCOLUMN Then
                ' The whole DataGridTableStyle5 is switched here, not only the bool column. Moving
                ' to any other column therefore makes every column of DataGridGruppi read-only.
                DataGridTableStyle5.ReadOnly = False
            Else
                DataGridTableStyle5.ReadOnly = True
            End If
        Else
            Dim rNum As Integer = DataGridGruppi.CurrentCell.RowNumber
            ' GruppoID holds a TabArtGruppi ID, as filled by LoadTabImportGruppi and GruppoSimile.
            ' A null GruppoID blocks ticking the row.
            If DataGridGruppi(rNum, DGGRUPPOIDCOL) Is DBNull.Value Then
                Me.DataGridBoolColumn2.ReadOnly = True
            Else
                Me.DataGridBoolColumn2.ReadOnly = False
            End If
        End If

    End Sub

    Private Sub CurrentCellChanged_DataGridMod(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridMod.CurrentCellChanged
        ' Column 1 of DataGridMod is made read-only by locking the whole table style while it is
        ' current. Moving to any other column unlocks all columns again.
        If DataGridMod.CurrentCell.ColumnNumber = 1 Then
            DataGridTableStyle1.ReadOnly = True
        Else
            DataGridTableStyle1.ReadOnly = False
        End If


    End Sub

    Private Sub TblGruppi_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Attached by LoadTabImportGruppi only after it finishes writing rows, so only later
        ' edits, such as a changed GruppoID or Selez, recompute the button.
        SetbutSelectOK()
    End Sub

    Private Sub TblColori_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Choosing a ColIDDesc value copies it into ColID and resets Selez to StandardSelezColori.
        ' The handler is detached around these two writes because they are column changes on the
        ' same table and would call this method again.
        If e.Column.ColumnName = "ColIDDesc" Then
            RemoveHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
            e.Row("ColID") = e.Row("ColIDDesc")
            e.Row("Selez") = StandardSelezColori
            AddHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
        End If
        ' Runs on every column change, so the duplicate-ColID warning inside SetbutSelectOK reacts
        ' to each new mapping.
        SetbutSelectOK()
    End Sub

    Private Sub dataGridColori_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridColori.MouseUp
        ' Flips Selez on a click in that cell, but only while DataGridBoolColumn1 is editable.
        ' CurrentCellChanged_ImportColori makes it read-only whenever Selez or ColID of the
        ' current row is DBNull.
        Dim hti As DataGrid.HitTestInfo = DataGridColori.HitTest(e.X, e.Y)
        If hti.Type = DataGrid.HitTestType.Cell Then
            If hti.Column = DBCOLORISELEZCOL Then
                If Not DataGridBoolColumn1.ReadOnly Then DataGridColori(hti.Row, DBCOLORISELEZCOL) = Not CBool(DataGridColori(hti.Row, DBCOLORISELEZCOL))
            End If

        End If
    End Sub

    Private Sub DataGridGruppi_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridGruppi.EnabledChanged
        ' Greys the grid text while RadioArticoliNuovi_CheckedChanged keeps DataGridGruppi
        ' disabled.
        If DataGridGruppi.Enabled Then
            DataGridTableStyle5.ForeColor = Color.Black
        Else
            DataGridTableStyle5.ForeColor = Color.Gray
        End If

    End Sub

    Private Sub dataGridGruppi_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridGruppi.MouseUp
        Dim hti As DataGrid.HitTestInfo = DataGridGruppi.HitTest(e.X, e.Y)
        If hti.Type = DataGrid.HitTestType.Cell Then
            If hti.Column = GRUPPISELEZCOLUMN Then
                If TipoImport.IndexOf("Ixsatra") > -1 Or TipoImport = "AltriImport" Then
                    ' For these types the toggle does not check DataGridBoolColumn2.ReadOnly.
                    ' DataGridGruppi_CurrentCellChanged only switches the table style for them.
                    DataGridGruppi(hti.Row, GRUPPISELEZCOLUMN) = Not CBool(DataGridGruppi(hti.Row, GRUPPISELEZCOLUMN))
                    'se true togli tutti checkmarks precedenti
                    If CBool(DataGridGruppi(hti.Row, GRUPPISELEZCOLUMN)) Then
                        ' Ixsatra and AltriImport allow a single choice, so checking a group clears
                        ' every other row. The counter assumes the grid rows and
                        ' DataViewImportGruppi are in the same order. A null Selez is set to False
                        ' as well.
                        Dim ClickedRow As Integer = hti.Row
                        Dim RowIndex As Integer = 0
                        For Each drItm As DataRowView In DataViewImportGruppi
                            If RowIndex <> ClickedRow Then
                                If drItm("Selez") Is DBNull.Value OrElse CBool(drItm("Selez")) Then
                                    drItm("Selez") = False
                                End If
                            End If
                            RowIndex += 1
                        Next
                    End If
                Else
                    ' Other types honour the lock that DataGridGruppi_CurrentCellChanged sets
                    ' while GruppoID is null, so only rows with a GruppoID can be toggled.
                    If Not DataGridBoolColumn2.ReadOnly Then DataGridGruppi(hti.Row, GRUPPISELEZCOLUMN) = Not CBool(DataGridGruppi(hti.Row, GRUPPISELEZCOLUMN))
                End If
                ' Only clicks on GRUPPISELEZCOLUMN reach this recalculation; clicks on other cells
                ' leave butSelectOK as it was.
                SetbutSelectOK()
            End If
        End If
    End Sub

    Private Sub RadioArticoliNuovi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioArticoliNuovi.CheckedChanged
        ' RadioSoloPrezzi_CheckedChanged also runs for this radio's event. The group grid, the
        ' new-article options and the measure range follow this radio.
        If RadioArticoliNuovi.Checked Then
            GroupModeNewArt.Enabled = True
            NumericUpDownDa.Enabled = True
            NumericUpDownA.Enabled = True
            ' NumericUpDownDa.Enabled matters to SetbutSelectOK for the Ixsatra types, because a
            ' disabled range skips the check that both values are above zero.
            DataGridGruppi.Enabled = True
        Else
            GroupModeNewArt.Enabled = False
            DataGridGruppi.Enabled = False
            ' Ixsatra types keep the measure range editable even without new articles, so
            ' SetbutSelectOK still requires both values.
            If TipoImport.IndexOf("Ixsatra") > -1 Then
                NumericUpDownDa.Enabled = True
                NumericUpDownA.Enabled = True
            Else
                NumericUpDownDa.Enabled = False
                NumericUpDownA.Enabled = False
            End If
        End If
        SetbutSelectOK()
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownDa.ValueChanged, NumericUpDownA.ValueChanged
        SetbutSelectOK()
    End Sub

    Private Function SetbutSelectOK() As Boolean
        'check se importcolorio duplicato
        Dim sArr As New ArrayList
        For Each chkRow As DataRow In DsImport1.ImportColori.Rows
            If Not chkRow("ColID") Is DBNull.Value Then
                If Not sArr.Contains(CStr(chkRow("ColID"))) Then
                    sArr.Add(CStr(chkRow("ColID")))
                Else
                    MessageBox.Show("Ausführung Nr. '" & CStr(chkRow("ColID")) & "' schon vorhanden!", "Ausführungen Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit For
                End If
            End If
        Next
        sArr = Nothing
        ' Each flag becomes True on the first qualifying row. SelezColOK and SelezOKGruppi feed
        ' the Ixsatra and AltriImport cases, and SelezOKBtn and SelezOKArt feed PrezziExcel and
        ' PrezziXml.
        Dim SelezColOK, SelezOKBtn, SelezOKArt, SelezOKGruppi As Boolean, tRow As DataRow
        SelezColOK = False : SelezOKBtn = False : SelezOKArt = False : SelezOKGruppi = False

        ' Ixsatra and AltriImport count any selected row, while the other types count only selected
        ' rows that carry an internal mapping.
        If TipoImport.IndexOf("Ixsatra") > -1 Or TipoImport = "AltriImport" Then
            For Each tRow In DsImport1.ImportColori.Rows
                If CBool(tRow("Selez")) Then
                    SelezColOK = True
                    Exit For
                End If
            Next
            For Each tRow In DsImport1.ImportGruppi.Rows
                If CBool(tRow("Selez")) Then
                    SelezOKGruppi = True
                    Exit For
                End If
            Next
        Else
            For Each tRow In DsImport1.ImportColori.Rows
                If Not tRow("ColID") Is DBNull.Value Then
                    If CBool(tRow("Selez")) Then
                        SelezOKBtn = True
                        Exit For
                    End If
                End If
            Next
            For Each tRow In DsImport1.ImportGruppi.Rows
                If Not tRow("GruppoID") Is DBNull.Value Then
                    If CBool(tRow("Selez")) Then
                        SelezOKArt = True
                        Exit For
                    End If
                End If
            Next
        End If

        ' Every case needs supplier text and at least one selected list entry, and a ticked group
        ' only while RadioArticoliNuovi is checked. For a TipoImport not listed, butSelectOK keeps
        ' its state. Example for PrezziExcel: a supplier chosen, one ListBoxImport item selected,
        ' RadioArticoliNuovi unchecked and one ImportColori row with a ColID and Selez True enable
        ' the button.
        Select Case TipoImport
            Case "AltriImport"
                If (ComboFornitore.Text > "" AndAlso ListBoxImport.SelectedItems.Count > 0) AndAlso (SelezOKGruppi Or Not RadioArticoliNuovi.Checked) AndAlso SelezColOK Then
                    butSelectOK.Enabled = True
                Else
                    butSelectOK.Enabled = False
                End If
            Case "ArticoliIxsatra", "PrezziIxsatra"
                ' The measure range passes when both NumericUpDown values exceed zero or when
                ' NumericUpDownDa is disabled. Da 10 and A 0 with Da enabled keeps the button off.
                If (ComboFornitore.Text > "" AndAlso ListBoxImport.SelectedItems.Count > 0) AndAlso (SelezOKGruppi Or Not RadioArticoliNuovi.Checked) AndAlso SelezColOK AndAlso ((CDec(NumericUpDownDa.Value) > 0 And CDec(NumericUpDownA.Value) > 0) Or Not NumericUpDownDa.Enabled) Then
                    butSelectOK.Enabled = True
                Else
                    butSelectOK.Enabled = False
                End If
                ' The yellow highlight ignores whether the range is enabled; any zero value marks
                ' GroupMisure.
                If CDec(NumericUpDownDa.Value) = 0 Or CDec(NumericUpDownA.Value) = 0 Then
                    GroupMisure.BackColor = Color.Yellow
                Else
                    GroupMisure.BackColor = Me.BackColor
                End If
            Case "PrezziExcel"
                If (ComboFornitore.Text > "" AndAlso ListBoxImport.SelectedItems.Count > 0) AndAlso (SelezOKArt Or Not RadioArticoliNuovi.Checked) AndAlso SelezOKBtn Then
                    butSelectOK.Enabled = True
                Else
                    butSelectOK.Enabled = False
                End If
            Case "PrezziXml"
                If (ComboFornitore.Text > "" AndAlso ListViewImport.SelectedItems.Count > 0) AndAlso (SelezOKArt Or Not RadioArticoliNuovi.Checked) AndAlso SelezOKBtn Then
                    butSelectOK.Enabled = True
                Else
                    butSelectOK.Enabled = False
                End If
        End Select
    End Function

    Private Sub ComboFornitore_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboFornitore.SelectedIndexChanged
        ' Nothing happens until a supplier is selected and TipoImport is set. For AltriImport the
        ' ImportColori rows survive a supplier change, while the groups are always rebuilt.
        If ComboFornitore.SelectedIndex > -1 AndAlso TipoImport <> "" Then
            If TipoImport <> "AltriImport" Then
                DsImport1.ImportColori.Clear()
            End If
            DsImport1.ImportGruppi.Clear()
            IsImportProprio = False
            PanelChkNewOldArt.Visible = False
            PanelAltriImpImmagini.Visible = False
            PanelAltriImpImmagini.BringToFront()
            ' A supplier missing from DsImport1.Fornitori skips all loading, but the steps after
            ' this block still run.
            Dim ForRow As DataRow = DsImport1.Fornitori.FindByID(CInt(ComboFornitore.SelectedValue))
            If ForRow IsNot Nothing Then
                labCliForSiglaID.Text = CStr(ForRow("CliForSiglaID"))
                If TipoImport = "PrezziXml" Or TipoImport = "PrezziExcel" Then
                    ' The select command is widened only for this loop. The supplier ID goes to
                    ' the first parameter, and a filter on one import group is appended with its
                    ' parameter. Fill then runs once per ArrGruppi entry, adding the matched rows
                    ' to ImportGruppi. The parameter and text are restored afterwards, so the next
                    ' call starts from the same command.
                    Dim SqlGruppi As String = SqlSelectCommand17.CommandText
                    SqlSelectCommand17.Parameters(0).Value = ForRow("ID")
                    SqlSelectCommand17.CommandText = SqlGruppi & " AND (ImportGruppo = @ImportGruppo)"
                    Dim GrParam As SqlParameter = SqlSelectCommand17.Parameters.Add("@ImportGruppo", SqlDbType.NVarChar)
                    For Each ImpGrID As String In ArrGruppi
                        GrParam.Value = ImpGrID
                        daImportGruppi.Fill(DsImport1.ImportGruppi)
                    Next
                    SqlSelectCommand17.Parameters.Remove(GrParam)
                    SqlSelectCommand17.CommandText = SqlGruppi
                End If
                ' Runs after the database fill, so rows already saved for this supplier are found
                ' by key and only the missing ones are created.
                LoadTabImportGruppi(CInt(ForRow("ID")))
                ' The same per-entry fill is done for ImportColori through SqlSelectCommand15. It
                ' also runs for ArticoliIxsatra, but not for PrezziIxsatra or AltriImport.
                If TipoImport = "PrezziXml" Or TipoImport = "PrezziExcel" Or TipoImport = "ArticoliIxsatra" Then
                    Dim SqlColori As String = SqlSelectCommand15.CommandText
                    SqlSelectCommand15.Parameters(0).Value = ForRow("ID")
                    SqlSelectCommand15.CommandText = SqlColori & " AND (ImportColore = @ImportColore)"
                    Dim ColParam As SqlParameter = SqlSelectCommand15.Parameters.Add("@ImportColore", SqlDbType.NVarChar)
                    For Each ImpColID As String In ArrColori
                        ColParam.Value = ImpColID
                        daImportColori.Fill(DsImport1.ImportColori)
                    Next
                    SqlSelectCommand15.Parameters.Remove(ColParam)
                    SqlSelectCommand15.CommandText = SqlColori
                End If
                ' With an empty ArrColori no ImportColori rows are built, and ChkImportColori is
                ' skipped too.
                If TipoImport <> "AltriImport" AndAlso ArrColori.Count > 0 Then
                    LoadTabImportColori(CInt(ForRow("ID")))
                End If
                If RadioArticoliNuovi.Checked Then
                    ' Supplier ID 0 disables RadioForSigla and RadioForID. When RadioArticoliNuovi
                    ' is unchecked, their state is left untouched.
                    If CInt(ForRow("ID")) = 0 Then
                        RadioForSigla.Enabled = False
                        RadioForID.Enabled = False
                    Else
                        RadioForSigla.Enabled = True
                        RadioForID.Enabled = True
                    End If
                End If
            End If
            ' Computed before the question below. If that question changes RadioArticoliNuovi, its
            ' handlers recompute the button again.
            SetbutSelectOK()
            If CInt(ComboFornitore.SelectedValue) = 0 And TipoImport = "PrezziXml" Then
                Dim ImpDataRow As DataRow = Nothing
                If DsPExchange1.ImportData.Rows.Count > 0 Then ImpDataRow = DsPExchange1.ImportData.Rows(0)
                ' The question is asked only for supplier 0 with PrezziXml and a first ImportData
                ' row whose Version is at least 2. Yes sets IsImportProprio and presets the
                ' options, selecting the exact "BASE" entry in ComboListino. FindStringExact gives
                ' -1 when that entry is absent, which clears the selection.
                If ImpDataRow IsNot Nothing AndAlso CSng(ImpDataRow("Version")) >= 2 Then
                    Dim Msg() As String = "Sollen die Artikel als eigene Artikel importiert werden?|Import aus XML Datei".Split("|"c)
                    If MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        IsImportProprio = True
                        butSostCarEnable.Enabled = True
                        RadioArticoliNuovi.Checked = True
                        CheckPrezzoNoZero.Checked = False
                        CheckOverwriteDesc.Checked = False
                        CheckOverwriteProprieta.Checked = False
                        ComboListino.SelectedIndex = ComboListino.FindStringExact("BASE")
                    End If
                End If
            End If
            ' PanelChkNewOldArt, hidden at the top of this method, is shown again only for a
            ' non-zero supplier on PrezziXml with import data loaded.
            If CInt(ComboFornitore.SelectedValue) <> 0 AndAlso (TipoImport = "PrezziXml" And Not IsImportProprio And DsPExchange1.ImportData.Rows.Count > 0) Then
                PanelChkNewOldArt.Visible = True
            End If
            If TipoImport = "AltriImport" Then
                If CInt(ComboFornitore.SelectedValue) = 0 Then
                    CheckPrezzoNoZero.Checked = False
                End If
                PanelAltriImpImmagini.Visible = True
                CheckAltriImpImmagini.Checked = True
                ' Moves ImportColoriBindingSource to the first row whose ImportColore begins with
                ' "----C", contains "colo" or begins with "lasi", the last two ignoring case. With
                ' no match, the position stays where it was.
                If ImportColoriBindingSource.Count > 0 Then
                    Dim i As Integer = 0
                    For i = 0 To ImportColoriBindingSource.Count - 1
                        Dim rView As DataRowView = CType(ImportColoriBindingSource(i), DataRowView)
                        If CStr(rView("ImportColore")).StartsWith("----C") Or CStr(rView("ImportColore")).ToLower.IndexOf("colo") > -1 Or CStr(rView("ImportColore")).ToLower.StartsWith("lasi") Then
                            ImportColoriBindingSource.Position = i
                            Exit For
                        End If
                    Next
                End If
            End If
            ' The preview runs only for PrezziXml and PrezziExcel, and never while IsLoading is
            ' set.
            If Not IsLoading AndAlso (TipoImport = "PrezziXml" Or TipoImport = "PrezziExcel") Then
                Me.AnteprimaImport()
            End If
        End If
    End Sub

    Private Sub LoadTabImportGruppi(ByVal ForID As Integer)
        ' Detached while rows are added and edited, so SetbutSelectOK does not run once per cell;
        ' it is reattached at the end.
        RemoveHandler Me.DsImport1.ImportGruppi.ColumnChanged, AddressOf TblGruppi_ColumnChanged
        If TipoImport.IndexOf("Ixsatra") > -1 Or TipoImport = "AltriImport" Then
            Dim nRow As DataRow
            ' Ixsatra and AltriImport use the internal groups themselves as import groups, mapped
            ' one to one. They start with nothing selected, including rows that were already
            ' saved.
            For Each tRow As DataRow In DsImport1.TabArtGruppi.Rows
                ' An existing row keyed by supplier and group ID is kept but unticked, so its
                ' GruppoID and Ricarico remain.
                nRow = DsImport1.ImportGruppi.FindByForIDImportGruppo(ForID, tRow("ID").ToString)
                If nRow Is Nothing Then
                    nRow = DsImport1.ImportGruppi.NewRow
                    nRow("ForID") = ForID
                    nRow("ImportGruppo") = tRow("ID")
                    nRow("GruppoID") = tRow("ID")
                    nRow("Selez") = False
                    nRow("Ricarico") = 0
                    DsImport1.ImportGruppi.Rows.Add(nRow)
                Else
                    nRow("Selez") = False
                End If
            Next
            ' DataGridTextBoxColumn25 is hidden and its width, less DataGridBoolCol2W, is added to
            ' the combo column. The other branch restores both widths.
            DataGridTextBoxColumn25.Width = 0
            DataGridComboBoxColumn2.Width = DataGridComboCol2W + DataGridTextCol25W - DataGridBoolCol2W
            DataGridBoolColumn2.Width = DataGridBoolCol2W
        Else
            ' A Nothing ArrGruppi adds no rows here.
            If ArrGruppi IsNot Nothing Then
                For Each ImpGrID As String In ArrGruppi
                    Dim ImpGrRow As DataRow = DsImport1.ImportGruppi.FindByForIDImportGruppo(ForID, ImpGrID)
                    If ImpGrRow Is Nothing Then
                        ImpGrRow = DsImport1.ImportGruppi.NewRow
                        ImpGrRow("ForID") = ForID
                        ImpGrRow("ImportGruppo") = ImpGrID
                        ImpGrRow("Selez") = False
                        ImpGrRow("Ricarico") = 0
                        DsImport1.ImportGruppi.Rows.Add(ImpGrRow)
                        'verificare se gruppo simile (perche sigla boss differita) esiste e usarlo come def
                        Dim GrID As String = GruppoSimile(ImpGrID)
                        ' GruppoSimile returns "" when nothing matches. GruppoID then stays null,
                        ' so the row stays locked until a group is chosen.
                        If GrID <> "" Then ImpGrRow("GruppoID") = GrID
                    Else
                        'se look-up ID cambiato dopo uno switch forn.
                        If CStr(ImpGrRow("ImportGruppo")) <> ImpGrID Then
                            ' Find can match a key that differs only in letter case when the table
                            ' is not case-sensitive, which is the DataTable default. This
                            ' case-sensitive VB comparison then stores the spelling from
                            ' ArrGruppi.
                            ImpGrRow("ImportGruppo") = ImpGrID
                        End If
                    End If
                Next
            End If
            DataGridTextBoxColumn25.Width = DataGridTextCol25W
            DataGridComboBoxColumn2.Width = DataGridComboCol2W
        End If
        AddHandler Me.DsImport1.ImportGruppi.ColumnChanged, AddressOf TblGruppi_ColumnChanged
    End Sub

    Private Function GruppoSimile(ByVal NuovoGruppo As String) As String
        ' Returns the ID of the first TabArtGruppi row whose "Grup" & VarCulture text contains
        ' NuovoGruppo, ignoring case, or "" if none does. Example: "ab" matches a row reading
        ' "Type AB 2". Row order decides between several matches, and an empty NuovoGruppo matches
        ' the first row because IndexOf("") is 0.
        Dim Simile As String = ""
        NuovoGruppo = NuovoGruppo.ToLower
        For Each tRow As DataRow In DsImport1.TabArtGruppi.Rows
            If CStr(tRow("Grup" & VarCulture)).ToLower.IndexOf(NuovoGruppo) > -1 Then
                Simile = CStr(tRow("ID")) : Exit For
            End If
        Next
        Return Simile
    End Function

    Private Sub LoadTabImportColori(ByVal ForID As Integer)
        ' Detached so the rows written here do not run TblColori_ColumnChanged, which is why
        ' ColIDDesc and ColID are both set by hand below.
        RemoveHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
        ' IxsatraID numbers only the newly added rows, as 0, 1, 2 and so on in ArrColori order.
        ' Rows that were already saved do not advance it.
        Dim BID As Integer = 0
        For Each ImpColID As String In ArrColori
            ' A row already saved for this supplier keeps its ColID and Selez. ChkImportColori
            ' still clears that ColID if it is no longer in TabColori.
            Dim ImpColRow As DataRow = DsImport1.ImportColori.FindByForIDImportColore(ForID, ImpColID)
            If ImpColRow Is Nothing Then
                ImpColRow = DsImport1.ImportColori.NewRow
                With ImpColRow
                    .Item("ForID") = ForID
                    .Item("ImportColore") = ImpColID
                    .Item("Selez") = False
                    If TipoImport.IndexOf("Ixsatra") > -1 Then .Item("IxsatraID") = BID
                End With
                DsImport1.ImportColori.Rows.Add(ImpColRow)
                BID += 1
                'verificare se colore simile (perche sigla boss differita) esiste e usarlo come def
                Dim ColID As String = ColoreSimile(ImpColID)
                ' ColoreSimile returns "" on no match, leaving ColID null, so
                ' CurrentCellChanged_ImportColori keeps the row locked.
                If ColID <> "" Then
                    ImpColRow("ColIDDesc") = ColID
                    ImpColRow("ColID") = ColID
                    ImpColRow("Selez") = StandardSelezColori
                End If
            Else
                'se look-up ID cambiato dopo uno switch forn.
                If CStr(ImpColRow("ImportColore")) <> ImpColID Then
                    ' Same case-only key difference as in LoadTabImportGruppi; the ArrColori
                    ' spelling replaces the stored one.
                    ImpColRow("ImportColore") = ImpColID
                End If
            End If
        Next
        AddHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
        ' Runs after the handler is reattached, but ChkImportColori detaches it again for its own
        ' writes.
        ChkImportColori()
    End Sub

    Private Sub ChkImportColori()
        ' Clears ColIDDesc and ColID on rows whose ColID is missing from TabColori, and resets
        ' Selez to StandardSelezColori. The handler is detached so clearing ColIDDesc does not
        ' copy a null into ColID through TblColori_ColumnChanged, or recompute the button per row.
        RemoveHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
        'se reload di import colori 
        For Each tRow As DataRow In DsImport1.ImportColori.Rows
            If Not tRow("ColID") Is DBNull.Value Then
                If DsImport1.TabColori.FindByID(CStr(tRow("ColID"))) Is Nothing Then
                    tRow("ColIDDesc") = DBNull.Value
                    tRow("ColID") = DBNull.Value
                    tRow("Selez") = StandardSelezColori
                End If
            End If
        Next
        AddHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
    End Sub

    Private Function ColoreSimile(ByVal NuovoColore As String) As String
        ' Same first-match, case-insensitive search as GruppoSimile, over the "Desc" & VarCulture
        ' column of TabColori, returning its ID or "". An empty NuovoColore matches the first row.
        Dim Simile As String = ""
        NuovoColore = NuovoColore.ToLower
        For Each tRow As DataRow In DsImport1.TabColori.Rows
            If CStr(tRow("Desc" & VarCulture)).ToLower.IndexOf(NuovoColore) > -1 Then
                Simile = CStr(tRow("ID")) : Exit For
            End If
        Next
        Return Simile
    End Function

End Class
