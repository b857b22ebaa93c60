' Creates colour and group records for import entries that have no match, builds model, article
' and price rows from the import lines the user selected, and saves the import dataset through its
' data adapters. The two create buttons append rows to TabColori and TabArtGruppi and write the
' new IDs back into ImportColori and ImportGruppi while those tables' ColumnChanged handlers are
' detached. butSelectOK picks one of four builders by TipoImport; each builder first gathers the
' selected colours and groups, then hands each chosen line to a per-row creation method and
' collects a capped list of error lines. butSelectOK enables saving only when that run left
' changes in Prezzi, and the save first deletes newly created groups and colours that no selected
' import entry uses.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles each import colour that has neither ColID nor ColIDDesc. Its ImportColore text is
    ''' looked up in ArrColori, and the entry at the same index in ArrColoriLingue supplies five
    ''' pipe-separated descriptions, written in the order DescIta, DescDeu, DescEng, DescEsp,
    ''' DescFra. A colour whose text is not in ArrColori is left unlinked.
    ''' </summary>
    Private Sub butCreaColori_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCreaColori.Click
        If Not ConfirmCreaColoriGruppi() Then Exit Sub

        ' The search starts at -1 so that an empty TabColori yields 0 as the first new ID. The
        ' empty Catch skips any ID that cannot be converted to an integer.
        Dim MaxIDColori As Integer = -1
        For Each MyRow As DataRow In DsImport1.TabColori.Rows
            Try
                If CInt(MyRow.Item("ID")) > MaxIDColori Then MaxIDColori = CInt(MyRow.Item("ID"))
            Catch ex As Exception
            End Try
        Next
        ' Example: existing IDs 3, 7 and 12 give a maximum of 12, so the first new colour gets 13
        ' and the next one 14.
        MaxIDColori += 1

        'Per evitare pasticci su select delle combobox colonne 
        RemoveHandler DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
        For Each MyRow As DataRow In DsImport1.ImportColori.Rows
            If IsDBNull(MyRow.Item("ColID")) AndAlso IsDBNull(MyRow.Item("ColIDDesc")) Then
                Dim itest As Integer = 0
                ' When nothing matches, the For loop ends with itest equal to ArrColori.Count,
                ' which makes the check below fail.
                For itest = 0 To ArrColori.Count - 1
                    If ArrColori.Item(itest).ToString = MyRow.Item("ImportColore").ToString Then Exit For
                Next
                If itest <= ArrColori.Count - 1 Then
                    ' The ArrColoriLingue entry must have at least five parts; with fewer, one of
                    ' the arrColor indexes below throws.
                    Dim arrColor() As String = CType(ArrColoriLingue.Item(itest), String).Split("|"c)

                    Dim NewRow As DataRow
                    NewRow = DsImport1.TabColori.NewRow
                    ' The integer counter is written as text; the table's column type takes care
                    ' of the conversion.
                    NewRow.Item("ID") = CType(MaxIDColori, String)
                    NewRow.Item("DescIta") = arrColor(0)
                    NewRow.Item("DescDeu") = arrColor(1)
                    NewRow.Item("DescEng") = arrColor(2)
                    NewRow.Item("DescEsp") = arrColor(3)
                    NewRow.Item("DescFra") = arrColor(4)
                    DsImport1.TabColori.Rows.Add(NewRow)

                    ' Setting both link columns means this row no longer qualifies on a second
                    ' click, so pressing the button again does not create the colour twice. Selez
                    ' takes the form's StandardSelezColori default.
                    MyRow.Item("ColIDDesc") = NewRow.Item("ID")
                    MyRow.Item("ColID") = NewRow.Item("ID")
                    MyRow.Item("Selez") = Me.StandardSelezColori

                    ' The counter advances only when a row was actually added, so the new IDs stay
                    ' consecutive.
                    MaxIDColori += 1
                End If
            End If
        Next
        AddHandler DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged

    End Sub

    ''' <summary>
    ''' Works like butCreaColori_Click but for groups. It handles import groups without a GruppoID,
    ''' takes the five language texts from ArrGruppiLingue at the index where ArrGruppi matches, and
    ''' writes the same text to both the Grup* and the Prod* columns.
    ''' </summary>
    Private Sub butCreaGruppi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCreaGruppi.Click
        'Create nuovi gruppi nella table (che andranno nella table ArtGruppi)
        If Not ConfirmCreaColoriGruppi() Then Exit Sub

        RemoveHandler DsImport1.ImportGruppi.ColumnChanged, AddressOf TblGruppi_ColumnChanged

        For Each MyRow As DataRow In DsImport1.ImportGruppi.Rows
            If IsDBNull(MyRow.Item("GruppoID")) Then
                Dim itest As Integer = 0
                For itest = 0 To ArrGruppi.Count - 1
                    If ArrGruppi.Item(itest).ToString = MyRow.Item("ImportGruppo").ToString Then Exit For
                Next
                If itest <= ArrGruppi.Count - 1 Then
                    Dim arrgrup() As String = CType(ArrGruppiLingue.Item(itest), String).Split("|"c)

                    Dim NewRow As DataRow
                    NewRow = DsImport1.TabArtGruppi.NewRow
                    ' Unlike colours, a new group's key is the import group text itself; if that
                    ' text is already an ID in TabArtGruppi, the existing group is used.
                    NewRow.Item("ID") = MyRow.Item("ImportGruppo")
                    ' The lookup runs before NewRow is added. If the same ImportGruppo text
                    ' appears twice, the second pass finds the row added by the first pass, so no
                    ' duplicate key is added.
                    Dim rowEsist As DataRow = DsImport1.TabArtGruppi.FindByID(MyRow.Item("ImportGruppo").ToString)
                    NewRow.Item("GrupIta") = arrgrup(0)
                    NewRow.Item("GrupDeu") = arrgrup(1)
                    NewRow.Item("GrupEng") = arrgrup(2)
                    NewRow.Item("GrupEsp") = arrgrup(3)
                    NewRow.Item("GrupFra") = arrgrup(4)
                    NewRow.Item("ProdIta") = arrgrup(0)
                    NewRow.Item("ProdDeu") = arrgrup(1)
                    NewRow.Item("ProdEng") = arrgrup(2)
                    NewRow.Item("ProdEsp") = arrgrup(3)
                    NewRow.Item("ProdFra") = arrgrup(4)
                    NewRow.Item("VisInternet") = True
                    NewRow.Item("VisPerMisure") = False
                    NewRow.Item("VisVendita") = True
                    NewRow.Item("VisListini") = True
                    If rowEsist Is Nothing Then DsImport1.TabArtGruppi.Rows.Add(NewRow)

                    MyRow.Item("GruppoID") = NewRow.Item("ID")
                End If
            End If
        Next

        AddHandler DsImport1.ImportGruppi.ColumnChanged, AddressOf TblGruppi_ColumnChanged
        ' SetbutSelectOK is called only after all group links have been written.
        SetbutSelectOK()
    End Sub

    ''' <summary>
    ''' Shows a Yes/No warning with No as the default button, so pressing Enter cancels. Both create
    ''' buttons depend on this returning True.
    ''' </summary>
    Private Function ConfirmCreaColoriGruppi() As Boolean

        Dim strMess(1) As String
        strMess(1) = "Erstelle fehlende Einträge"
        strMess(0) = "Es wird empfohlen, soweit wie möglich, fehlende Einträge zuzuordnen ansatt neu zu erstellen." & vbCrLf & _
        "Damit kann vermieden werden, daß sich die Anzahl der Ausführungen/Gruppen unnötig aufbläht insbesonders bei geringen Bescheibungsunterschiede (z.B. Color und Coloriert)." & vbCrLf & _
        "Hinweis: In jedem Fall, werden nur die GEWÄHLTEN Einträge neu erstellt. Beim Erstellen neuer Gruppen, müssen Sie im Anschluß die Kategorie zuweisen" & vbCrLf & vbCrLf & "Mit dem Erstellen fortfahren?"
        If MessageBox.Show(strMess(0), strMess(1), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Commits pending grid edits, deletes the groups and colours added in this session that no
    ''' selected import entry points to, and then writes every table in a single connection. Row
    ''' errors are gathered and shown together.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSave.Click

        'Cerca e cancella le righe in table TabArtGruppi inserite coi gruppi ma non collegate ad alcun articolo
        BindingContext(DataViewArtDetail).EndCurrentEdit()
        ' Grid edits must be pushed into their rows before RowState and Selez are read below, or
        ' values still being edited would be ignored.
        BindingContext(DataViewMod).EndCurrentEdit()
        BindingContext(DataViewPrezzi).EndCurrentEdit()

        BindingContext(DataViewImportColori).EndCurrentEdit()
        BindingContext(DataViewImportGruppi).EndCurrentEdit()


        Dim arrIDDelGruppSel As New System.Collections.ArrayList
        ' For each Added group row, the first import row whose GruppoID equals the group's ID
        ' decides the outcome: the group is kept only if that row is selected. Groups that no
        ' import row references are deleted.
        For Each GruppRow As DataRow In DsImport1.TabArtGruppi.Rows
            If GruppRow.RowState = DataRowState.Added Then
                Dim IsSelected As Boolean = False
                For Each imported As DataRowView In DataViewImportGruppi
                    If Not imported.Item("GruppoID") Is System.DBNull.Value Then
                        If CType(GruppRow.Item("ID"), String) = CType(imported.Item("GruppoID"), String) Then
                            If Not CType(imported.Item("Selez"), Boolean) Then
                                Exit For
                            Else
                                IsSelected = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                ' IDs are collected first and deleted afterwards, because calling Delete on an
                ' Added row removes it from Rows, which would break the For Each over that
                ' collection.
                If Not IsSelected Then arrIDDelGruppSel.Add(CType(GruppRow.Item("ID"), String))
            End If
        Next
        For Each IDDel As String In arrIDDelGruppSel
            Dim rowDel As DataRow = DsImport1.TabArtGruppi.FindByID(IDDel)
            If Not rowDel Is Nothing Then rowDel.Delete()
        Next
        ' The list is emptied so it can be reused for the colour pass below.
        arrIDDelGruppSel.Clear()

        'Cerca e cancella le righe in table Colori inserite coi colori ma non collegate ad alcun articolo
        For Each ColoreRow As DataRow In DsImport1.TabColori.Rows
            ' Same rule as for groups, matched through ImportColori's ColID.
            If ColoreRow.RowState = DataRowState.Added Then
                Dim IsSelected As Boolean = False
                For Each imported As DataRowView In DataViewImportColori
                    If Not imported.Item("ColID") Is System.DBNull.Value Then
                        If CType(ColoreRow.Item("ID"), String) = CType(imported.Item("ColID"), String) Then
                            If Not CType(imported.Item("Selez"), Boolean) Then
                                Exit For
                            Else
                                IsSelected = True
                                Exit For
                            End If
                        End If
                    End If
                Next
                If Not IsSelected Then arrIDDelGruppSel.Add(CType(ColoreRow.Item("ID"), String))
            End If
        Next
        For Each IDDel As String In arrIDDelGruppSel
            Dim rowDel As DataRow = DsImport1.TabColori.FindByID(IDDel)
            If Not rowDel Is Nothing Then rowDel.Delete()
        Next

        Me.Cursor = Cursors.WaitCursor

        ' arrTableNames is used only to end pending edits. arrTableNamesMagaz lists the tables
        ' that are emptied after a successful save.
        Dim arrTableNames() As String = {"Modelli", "ArtDetail", "ArtGruppi", "Prezzi", "ArtMagaz", "ArtImage", "ImportColori", "ImportGruppi"}
        Dim arrTableNamesMagaz() As String = {"Modelli", "ArtDetail", "ArtGruppi", "Prezzi", "ArtMagaz", "ArtImage"}
        Dim dsTableName As String
        'Per aggiornare i dati eventualmente modificati durante la creazione delle nuove descrizioni
        For Each dsTableName In arrTableNames
            Me.BindingContext(DsImport1, dsTableName).EndCurrentEdit()
        Next

        SqlConn.Open()
        Try

            ' With ContinueUpdateOnError, a row that fails gets a RowError instead of stopping the
            ' update. Every adapter therefore runs, and the failures are reported together at the
            ' HasErrors check.
            Me.daMisure.ContinueUpdateOnError = True
            Me.daColori.ContinueUpdateOnError = True
            Me.daTabArtGruppi.ContinueUpdateOnError = True
            Me.daModelli.ContinueUpdateOnError = True
            Me.daArtDetail.ContinueUpdateOnError = True
            Me.daPrezzi.ContinueUpdateOnError = True
            Me.daArtMagaz.ContinueUpdateOnError = True
            Me.daArtImage.ContinueUpdateOnError = True
            Me.daArtGruppi.ContinueUpdateOnError = True


            ' The measure, colour and group tables are sent before the model, article, price,
            ' stock and image tables.
            Me.daMisure.Update(Me.DsImport1.TabMisure)
            Me.daColori.Update(Me.DsImport1.TabColori)
            Me.daTabArtGruppi.Update(Me.DsImport1.TabArtGruppi)

            Me.daModelli.Update(Me.DsImport1.Modelli)
            Me.daArtDetail.Update(Me.DsImport1.ArtDetail)
            Me.daArtGruppi.Update(Me.DsImport1.ArtGruppi)
            Me.daPrezzi.Update(Me.DsImport1.Prezzi)
            Me.daArtMagaz.Update(Me.DsImport1.ArtMagaz)
            Me.daArtImage.Update(Me.DsImport1.ArtImage)

            ' Which mapping tables are saved depends on the import type: suppliers only for
            ' ArticoliIxsatra, group mapping only for XML and Excel prices, and colour mapping for
            ' all types except PrezziIxsatra.
            If TipoImport = "ArticoliIxsatra" Then daFornitori.Update(Me.DsImport1.Fornitori)
            If TipoImport = "PrezziXml" Or TipoImport = "PrezziExcel" Then daImportGruppi.Update(Me.DsImport1.ImportGruppi)
            If TipoImport <> "PrezziIxsatra" Then daImportColori.Update(Me.DsImport1.ImportColori)

            ' Collects each row error as "table: message", clears it, and throws. The Catch then
            ' shows the list, and AcceptChanges is skipped, so the failed changes stay pending for
            ' another save.
            If Me.DsImport1.HasErrors Then
                Dim strErr As String = ""
                For Each tblErr As DataTable In Me.DsImport1.Tables
                    For Each rowErr As DataRow In tblErr.GetErrors()
                        strErr &= vbCrLf & tblErr.TableName & ": " & rowErr.RowError
                        rowErr.ClearErrors()
                    Next
                Next
                Throw New Exception("Nicht gespeichert:" & strErr)
            End If

            ' Closing here and again in Finally is harmless, because SqlConnection.Close can be
            ' called on a closed connection.
            SqlConn.Close()

            ' Only the article-related tables are emptied. Colours, groups, suppliers and the
            ' import mapping tables stay loaded for the next selection.
            For Each dsTableName In arrTableNamesMagaz
                DsImport1.Tables(dsTableName).Clear()
            Next

            If TipoImport = "ArticoliIxsatra" Or TipoImport = "PrezziIxsatra" Then
                ' After an Ixsatra save every import group is deselected and the select button
                ' state is refreshed.
                For Each rowImpG As DataRow In DsImport1.ImportGruppi.Rows
                    ' These resets are made before AcceptChanges, so they are not sent as changes
                    ' on the next save.
                    rowImpG("Selez") = False
                Next
                SetbutSelectOK()
            End If

            ' Marks all remaining rows as Unchanged, so the next save does not send them again.
            DsImport1.AcceptChanges()
            butSave.Enabled = False
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SqlConn.Close()
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds rows from the current selection with the builder that matches TipoImport. The three
    ''' grids are unbound while rows are added and rebound afterwards, with captions showing the row
    ''' count of each view.
    ''' </summary>
    Private Sub butSelectOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSelectOK.Click

        ' ToolBarButton9 is left unpushed for IsImportProprio. The buttons are set before
        ' SetDataviewsRowStateFilter is called.
        Me.ToolBarButton8.Pushed = True : Me.ToolBarButton9.Pushed = True
        If Me.IsImportProprio Then Me.ToolBarButton9.Pushed = False

        SetDataviewsRowStateFilter()

        Me.DataGridMod.DataSource = Nothing
        Me.DataGridArt.DataSource = Nothing
        Me.DataGridPrezzi.DataSource = Nothing


        Me.ProgressBarImp.Step = 1
        Me.ProgressBarImp.Value = 0
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim strNotImported As String = ""
        ' The tooltip describes what saving will include; for PrezziIxsatra it is narrowed to the
        ' group mapping, matching which Update calls butSave_Click makes.
        ToolTip1.SetToolTip(Me.butSave, "Tabelle Artikelgruppenzuordung und Tabelle Ausführungszuordnung werden mitgespeichert")
        If TipoImport = "ArticoliIxsatra" Or TipoImport = "PrezziIxsatra" Then
            If TipoImport = "PrezziIxsatra" Then
                ToolTip1.SetToolTip(Me.butSave, "Nur Tabelle Artikelgruppenzuordung (und nicht Ausführungszuordnung) wird mitgespeichert")
            End If
            strNotImported = CreaNewItemsFromIxsatra()
        End If
        If TipoImport = "PrezziExcel" Then strNotImported = CreaNewItemsFromExcel()
        If TipoImport = "PrezziXml" Then strNotImported = CreaNewItemsFromXml()
        If TipoImport = "AltriImport" Then strNotImported = CreaNewItemsAltriImport()
        ' An empty result means every line was imported, so no message is shown.
        If strNotImported <> "" Then
            MessageBox.Show("Nicht importiert:" & strNotImported, "Daten Import", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Me.DataGridMod.DataSource = Me.DataViewMod
        Me.DataGridArt.DataSource = Me.DataViewArtDetail
        Me.DataGridPrezzi.DataSource = Me.DataViewPrezzi
        Me.DataGridMod.CaptionText = Me.DataViewMod.Count.ToString & Me.ImportDesc & " Modelle"
        Me.DataGridArt.CaptionText = Me.DataViewArtDetail.Count.ToString & ImportDesc & " Artikel"
        Me.DataGridPrezzi.CaptionText = Me.DataViewPrezzi.Count.ToString & ImportDesc & "  Preise"

        ' Save is enabled only when the run added or changed price rows. The supplier choice is
        ' then locked and ButRejectIxsatra becomes available.
        If Me.DsImport1.Prezzi.GetChanges IsNot Nothing Then
            Windows.Forms.Cursor.Current = Cursors.Default
            Me.GroupFornitore.Enabled = False
            Me.ButRejectIxsatra.Enabled = True
            ' Unless the preserve option is checked, the substitution texts are cleared. The
            ' substitution group is then hidden.
            If Not Me.CheckPreserveSostCar.Checked Then
                Me.txbSostCar.Text = "" : Me.txbSostMis.Text = ""
            End If
            Me.GroupSostCaratteri.Visible = False

            Me.butSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each selected ListViewImport item is split on spaces, and its first token is used as the
    ''' ModelID to select the matching DsPExchange1.ImportData rows. Items with only one token are
    ''' skipped. A row is passed on only if its ColorID is a selected import colour and, when
    ''' RadioArticoliNuovi is checked, its Group column for the current VarCulture is a selected
    ''' import group. arrHtCodMod is shared by every call in the run.
    ''' </summary>
    Private Function CreaNewItemsFromXml() As String

        Me.ProgressBarImp.Maximum = ListViewImport.SelectedItems.Count
        Dim arrHtCodMod As New System.Collections.Hashtable
        Dim arrImportColoriSelez As New System.Collections.ArrayList
        Dim arrImportArtGruppiSelez As New System.Collections.ArrayList
        For Each ImportColor As DataRowView In DataViewImportColori
            If CBool(ImportColor.Item("Selez")) Then arrImportColoriSelez.Add(CStr(ImportColor.Item("ImportColore")))
        Next
        For Each ImportArtGruppi As DataRowView In DataViewImportGruppi
            If CBool(ImportArtGruppi.Item("Selez")) Then arrImportArtGruppiSelez.Add(CStr(ImportArtGruppi.Item("ImportGruppo")))
        Next

        Dim strMessErr As String = ""
        Dim MessErrCount As Integer = 0

        Dim i As Integer
        For i = 0 To ListViewImport.Items.Count - 1
            If ListViewImport.Items.Item(i).Selected Then
                Dim strNotImported As String = ""
                Dim arrDati() As String = ListViewImport.Items.Item(i).Text.Split(" "c)

                If arrDati.Length > 1 Then
                    Dim arrModImportExchRows() As DataRow
                    ' Single quotes are doubled for the Select expression; for example, O'Neil
                    ' becomes 'O''Neil'.
                    arrModImportExchRows = Me.DsPExchange1.ImportData.Select("ModelID = '" & arrDati(0).Replace("'", "''") & "'")
                    Dim j As Integer
                    For j = 0 To arrModImportExchRows.Length - 1
                        With arrModImportExchRows(j)
                            If Not Me.RadioArticoliNuovi.Checked OrElse arrImportArtGruppiSelez.Contains(CStr(.Item("Group" & Me.VarCulture))) Then
                                If arrImportColoriSelez.Contains(CStr(.Item("ColorID"))) Then
                                    strNotImported = CreaTableEntriesFromSimoart(arrModImportExchRows(j), arrHtCodMod)
                                    ' Error cap: the first MAXERRMSG messages are listed, the next
                                    ' one adds " ... und mehr!", and later ones are dropped
                                    ' because the count has passed the cap. For example, with a
                                    ' cap of 2, errors 1 and 2 are listed, error 3 adds the
                                    ' marker, and error 4 is ignored.
                                    If strNotImported > "" AndAlso (strMessErr = "" Or MessErrCount <= MAXERRMSG) Then
                                        If strMessErr = "" Or MessErrCount < MAXERRMSG Then
                                            strMessErr &= vbCrLf & strNotImported
                                        ElseIf MessErrCount = MAXERRMSG Then
                                            strMessErr &= vbCrLf & " ... und mehr!"
                                        End If
                                        MessErrCount += 1
                                    End If
                                End If
                            End If
                        End With
                    Next
                End If
                ' The progress bar steps once per selected item, matching the Maximum set from
                ' SelectedItems.Count.
                Me.ProgressBarImp.PerformStep()
            End If
        Next

        Return strMessErr
    End Function

    ''' <summary>
    ''' Same filtering as the XML builder, but it reads the ImportData row at each selected list
    ''' index, so ListBoxImport's item order must match ImportData's row order. Answering No to the
    ''' warning for more than 4000 rows returns "", and the caller then shows nothing.
    ''' </summary>
    Private Function CreaNewItemsFromExcel() As String
        Const MaxRows As Integer = 4000
        If ListBoxImport.SelectedItems.Count > MaxRows Then
            Dim strMessMaxRows(4) As String : strMessMaxRows(0) = "Sie haben " : strMessMaxRows(1) = CType(ListBoxImport.SelectedItems.Count, String) : strMessMaxRows(2) = " Zeilen gewählt: " & vbCrLf & "Aus Geschwindigkeitsgründen wird es empfohlen nicht mehr als " : strMessMaxRows(3) = CType(MaxRows, String) : strMessMaxRows(4) = " auf einmal zu wählen" & vbCrLf & "Trotzdem fortfahren ?"
            If MessageBox.Show(strMessMaxRows(0) & strMessMaxRows(1) & strMessMaxRows(2) & strMessMaxRows(3) & strMessMaxRows(4), "Übernahme", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Return ""
        End If

        Me.ProgressBarImp.Maximum = ListBoxImport.SelectedItems.Count

        Dim arrHtCodMod As New System.Collections.Hashtable
        Dim arrImportColoriSelez As New System.Collections.ArrayList
        Dim arrImportArtGruppiSelez As New System.Collections.ArrayList
        For Each ImportColor As DataRowView In DataViewImportColori
            If CBool(ImportColor.Item("Selez")) Then arrImportColoriSelez.Add(CStr(ImportColor.Item("ImportColore")))
        Next
        For Each ImportArtGruppi As DataRowView In DataViewImportGruppi
            If CBool(ImportArtGruppi.Item("Selez")) Then arrImportArtGruppiSelez.Add(CStr(ImportArtGruppi.Item("ImportGruppo")))
        Next

        Dim i As Integer
        Dim strMessErr As String = ""
        Dim MessErrCount As Integer = 0
        For Each i In ListBoxImport.SelectedIndices
            Dim strNotImported As String = ""
            With Me.DsPExchange1.ImportData.Rows(i)
                If Not Me.RadioArticoliNuovi.Checked OrElse arrImportArtGruppiSelez.Contains(CStr(.Item("Group" & VarCulture))) Then
                    If arrImportColoriSelez.Contains(CStr(.Item("ColorID"))) Then
                        strNotImported = CreaTableEntriesFromSimoart(DsPExchange1.ImportData.Rows(i), arrHtCodMod)
                    End If
                End If

                ' Unlike the XML and other builders, this cap test has no exemption for an empty
                ' message. Once the count reaches MAXERRMSG the marker is added, the count passes
                ' the cap, and later errors are skipped.
                If strNotImported <> "" And MessErrCount <= MAXERRMSG Then
                    If MessErrCount < MAXERRMSG Then
                        strMessErr &= vbCrLf & strNotImported
                    Else
                        strMessErr &= vbCrLf & " ... und mehr!"
                    End If
                    MessErrCount += 1
                End If
                Me.ProgressBarImp.PerformStep()
            End With
        Next
        Return strMessErr

    End Function

    ''' <summary>
    ''' Imports tab-separated lines whose columns are described by AImportCampi, for the supplier
    ''' chosen in ComboFornitore. The group ID comes from the first selected import group.
    ''' HashColoreFor can hold two kinds of key: an Integer column index for "PA" fields, or a
    ''' String import colour name for the "P." fallback. CreaTableEntriesFromAltriImport receives
    ''' that table together with ArtGruppiFor, which starts empty and is shared by every line.
    ''' </summary>
    Private Function CreaNewItemsAltriImport() As String
        Dim strMessErr As String = ""
        Dim arrCampi() As Char = {Chr(9)}
        Dim MessErrCount As Integer = 0

        ' A line is processed only if it splits into exactly this count plus one fields. Lines
        ' with any other count are skipped without a message, but the progress bar still steps.
        Dim IForCampiEnd As Integer = Me.DsImport1.AImportCampi.Count - 1
        Dim forIDFor As Integer = CType(Me.ComboFornitore.SelectedValue, Integer)

        Dim HashColoreFor As New Hashtable
        Dim ArtGruppiFor As New Collections.ArrayList
        Dim itGrupp As String = ""

        For Each rowItem As DataRowView In Me.DataViewImportGruppi
            'Prendo da qui l'unica riga selezionata nella DataViewImportGruppi
            If CBool(rowItem.Item("Selez")) Then : itGrupp = rowItem.Item("GruppoID").ToString : Exit For : End If
        Next


        For IForCampi As Integer = 0 To IForCampiEnd
            ' FieldName must have at least two characters. "PA" fields map a column index to a
            ' colour. "P." fields fall back to every selected colour of the supplier, keyed by its import name,
            ' and only while no mapping exists yet.
            Dim IDElem As String = CType(Me.DsImport1.AImportCampi.Rows(IForCampi).Item("FieldName"), String).Substring(0, 2)
            If IDElem = "PA" Then
                ' The colour is looked up by supplier and by the field's ImportName together, and
                ' it is mapped only if it is selected.
                Dim rowColore As DataRow = Me.DsImport1.ImportColori.FindByForIDImportColore(forIDFor, CType(Me.DsImport1.AImportCampi.Rows(IForCampi).Item("ImportName"), String))
                If Not rowColore Is Nothing AndAlso CBool(rowColore.Item("Selez")) Then
                    ' The key is the field's position in AImportCampi, so each position is added
                    ' at most once.
                    HashColoreFor.Add(IForCampi, (CType(rowColore.Item("ColID"), String)))
                End If
            ElseIf IDElem = "P." AndAlso HashColoreFor.Count = 0 Then
                Dim rowImpCol As DataRow
                For Each rowImpCol In Me.DsImport1.ImportColori.Rows
                    ' Only the rows of the chosen supplier are read, so each ImportColore occurs
                    ' once.
                    If CBool(rowImpCol.Item("Selez")) AndAlso CInt(rowImpCol.Item("ForID")) = forIDFor Then HashColoreFor.Add((CType(rowImpCol.Item("ImportColore"), String)), CType(rowImpCol.Item("ColID"), String))
                Next
            End If
        Next

        Me.ProgressBarImp.Value = 0
        Me.ProgressBarImp.Maximum = Me.ListBoxImport.SelectedItems.Count

        For Each stringImport As String In Me.ListBoxImport.SelectedItems
            ' Splits on the tab character held in arrCampi.
            Dim rowImport() As String = stringImport.Split(arrCampi)
            If rowImport.Length = IForCampiEnd + 1 Then
                ' itGrupp stays "" when no import group is selected.
                Dim strNotImported As String = CreaTableEntriesFromAltriImport(rowImport, HashColoreFor, itGrupp, ArtGruppiFor)
                If strNotImported > "" AndAlso (strMessErr = "" Or MessErrCount <= MAXERRMSG) Then
                    If strMessErr = "" Or MessErrCount < MAXERRMSG Then
                        strMessErr &= vbCrLf & strNotImported
                    ElseIf MessErrCount = MAXERRMSG Then
                        strMessErr &= vbCrLf & " ... und mehr!"
                    End If
                    MessErrCount += 1
                End If
            End If
            Me.ProgressBarImp.PerformStep()
        Next

        Return strMessErr

    End Function


End Class
