' Builds the price-list export: ExportPrezzi checks group descriptions for duplicates, loads the
' selected prices into SelImportData through one of three query modes, and drops rows whose
' CodControl is not visible for the chosen target. It then calls BuildTblExport to split the rows
' into chunks of at most NumericSplitExport rows. Each chunk becomes a TblExport row that drives
' one SubExportPrezzi call. SqlSelectCommand12 is shared between the modes, and each mode restores
' its text and parameters after filling. GetPictureSize walks the same SelImportData rows and
' queries ArtImage once per model/colour pair.
Imports System.IO
Imports System.Data.SqlClient

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

#Region "Dichiarazioni come delle variabili globali al form usate in piu funzioni e sub in varie procedure"
#End Region

    Private Sub ExportPrezzi()
        Cursor.Current = Cursors.WaitCursor
        ' The button stays disabled unless the export below reports at least one exported row, so
        ' leaving early also leaves it disabled.
        butShowImportData.Enabled = False
        DataGridPrezziExport.Visible = False
        Dim tabListePrezzi As String = GetTabReale(ComboExpListePrezzi.Text)
        If tabListePrezzi = "" Then
            Throw New Exception("Assertion failed(butXml_Click): tabListePrezzi " & ComboExpListePrezzi.Text & " not found!")
        End If
        'wn TabArtGruppi Check
        Dim Lingue() As String = {"Ita", "Deu", "Eng", "Esp", "Fra"}
        ' Caps the duplicate list so the message box stays readable; with 30 duplicates, 24 are
        ' listed and one "... und mehr." line is added.
        Const MaxErrMsg As Integer = 24
        Dim ErrCnt As Integer = 0
        Dim ErrMsg As String = ""
        ' One set of normalised descriptions per language; only the first three entries of Lingue
        ' (Ita, Deu, Eng) are checked.
        Dim GrupLanguage(2) As List(Of String)
        GrupLanguage(0) = New List(Of String)
        GrupLanguage(1) = New List(Of String)
        GrupLanguage(2) = New List(Of String)
        For Each rowG As DataRow In DsPrezzi1.TabArtGruppi.Rows
            For AddLang As Integer = 0 To 2
                ' Lower-casing and trimming make "Tavoli " and "tavoli" count as duplicates; the
                ' message then shows the untrimmed original text.
                Dim Grup As String = CStr(rowG("Grup" & Lingue(AddLang))).ToLower.Trim
                If Not GrupLanguage(AddLang).Contains(Grup) Then
                    GrupLanguage(AddLang).Add(Grup)
                Else
                    If ErrCnt < MaxErrMsg Then
                        If ErrMsg = "" Then
                            ErrMsg &= "Es wurden folgende doppelte Gruppenbeschreibungen gefunden:" & vbCrLf
                        Else
                            ErrMsg &= vbCrLf
                        End If
                        ErrMsg &= CStr(rowG("Grup" & Lingue(AddLang)) + " (" + Lingue(AddLang) + ")")
                    ElseIf ErrCnt = MaxErrMsg Then ' Da evitare un MsgBox troppo grande
                        ErrMsg &= vbCrLf & "... und mehr." & vbCrLf
                    End If
                    ErrCnt += 1
                End If
            Next
        Next
        ' A non-empty message means at least one duplicate; No is the default button, and
        ' answering No cancels the export before any data is read.
        If ErrMsg > "" Then
            ErrMsg &= vbCrLf & vbCrLf & "Ändern Sie die Beschreibungen und versuchen Sie es nochmals. Trotzdem fortfahren?"
            If MessageBox.Show(ErrMsg, "Kontrolle der Gruppenbeschreibungen", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        'wn Select
        Dim Visibilita As String = "listino"
        If RadioSelFornitore.Checked Then
            ' Exporting all suppliers at once is refused because article codes may repeat across
            ' suppliers.
            If ComboExpFornitore.Text = AllFornitori Then
                MessageBox.Show("Wegen Verdoppelungsgefahr der Artikelkodexe sind " & AllFornitori & " nicht elaubt!", _
                                "Preise", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            DsPrezzi1.SelImportData.Clear()
            Dim SqlOriginCommand As String = SqlSelectCommand12.CommandText
            SqlSelectCommand12.CommandText = "SELECT  TOP 100 PERCENT dbo.Prezzi.TabID, dbo.Prezzi.ModID, dbo.Prezzi.MisID, dbo.Prezzi.ColID, dbo.Prezzi.Prezzo, " & _
                      "dbo.Prezzi.PrezzoA1, dbo.Prezzi.PrezzoA2, dbo.ArtDetail.MisCm, dbo.ArtDetail.MisInch, dbo.ArtDetail.CodControl, " & _
                      "dbo.Modelli.DescIta, dbo.Modelli.DescDeu, dbo.Modelli.DescEng, dbo.Modelli.DescEsp, dbo.Modelli.DescFra, dbo.Modelli.ForID, " & _
                      "dbo.Modelli.Proprieta, dbo.TabArtGruppi.GrupIta, dbo.TabArtGruppi.GrupDeu, dbo.TabArtGruppi.GrupEng, dbo.TabArtGruppi.GrupEsp, " & _
                      "dbo.TabArtGruppi.GrupFra, dbo.TabColori.DescIta AS ColIta, dbo.TabColori.DescDeu AS ColDeu, dbo.TabColori.DescEng AS ColEng, " & _
                      "dbo.TabColori.DescEsp AS ColEsp, dbo.TabColori.DescFra AS ColFra, dbo.Modelli.Gruppo, dbo.Modelli.Gruppo AS ModGruppo " & _
                      "FROM  dbo.Prezzi INNER JOIN dbo.ArtDetail ON dbo.Prezzi.ModID = dbo.ArtDetail.ModID AND dbo.Prezzi.MisID = dbo.ArtDetail.MisID AND " & _
                                          "dbo.Prezzi.ColID = dbo.ArtDetail.ColID INNER JOIN dbo.Modelli ON dbo.ArtDetail.ModID = dbo.Modelli.ID INNER JOIN " & _
                                          "dbo.TabColori ON dbo.ArtDetail.ColID = dbo.TabColori.ID INNER JOIN dbo.TabArtGruppi ON dbo.Modelli.Gruppo = dbo.TabArtGruppi.ID " & _
                      "WHERE (TabID= @TabID) AND (ForID = @ForID) ORDER BY dbo.Prezzi.TabID, dbo.Modelli.Gruppo, " & _
                                          "dbo.Prezzi.ModID, dbo.Prezzi.MisID, dbo.Prezzi.ColID"
            ' The first existing parameter receives the resolved table name; only @ForID is added,
            ' and it is removed again afterwards.
            SqlSelectCommand12.Parameters(0).Value = tabListePrezzi
            SqlSelectCommand12.Parameters.AddWithValue("@ForID", ComboExpFornitore.SelectedValue)
            daSelImportData.Fill(DsPrezzi1.SelImportData)
            SqlSelectCommand12.CommandText = SqlOriginCommand
            SqlSelectCommand12.Parameters.RemoveAt("@ForID")
        End If
        If RadioSelVisibilita.Checked Then
            Dim SqlFilter As String = ""
            ' Index 0 filters on group visibility for lists; index 1 requires model and group to
            ' be visible on the internet and switches Visibilita, which later selects
            ' VisibileInternet instead of VisibileListino.
            Select Case ComboExpVisibilita.SelectedIndex
                Case 0 '"Liste Positiv" 
                    SqlFilter = "(TabArtGruppi.VisListini = 1) "
                Case 1 '"Internet Positiv" 
                    SqlFilter = "(Modelli.VisInternet = 1) AND (TabArtGruppi.VisInternet = 1) "
                    Visibilita = "internet"
            End Select
            DsPrezzi1.SelImportData.Clear()
            Dim SqlOriginCommand As String = SqlSelectCommand12.CommandText
            SqlSelectCommand12.CommandText = "SELECT  TOP 100 PERCENT dbo.Prezzi.TabID, dbo.Prezzi.ModID, dbo.Prezzi.MisID, dbo.Prezzi.ColID, dbo.Prezzi.Prezzo, " & _
                      "dbo.Prezzi.PrezzoA1, dbo.Prezzi.PrezzoA2, dbo.ArtDetail.MisCm, dbo.ArtDetail.MisInch, dbo.ArtDetail.CodControl, " & _
                      "dbo.Modelli.Gruppo, dbo.Modelli.DescIta, dbo.Modelli.DescDeu, dbo.Modelli.DescEng, dbo.Modelli.DescEsp, " & _
                      "dbo.Modelli.DescFra, dbo.Modelli.ForID, dbo.Modelli.Proprieta, dbo.Modelli.Gruppo AS ModGruppo, dbo.TabArtGruppi.GrupIta, " & _
                      "dbo.TabArtGruppi.GrupDeu, dbo.TabArtGruppi.GrupEng, dbo.TabArtGruppi.GrupEsp, dbo.TabArtGruppi.GrupFra, " & _
                      "dbo.TabColori.DescIta AS ColIta, dbo.TabColori.DescDeu AS ColDeu, dbo.TabColori.DescEng AS ColEng, dbo.TabColori.DescEsp AS ColEsp, " & _
                      "dbo.TabColori.DescFra AS ColFra " & _
                      "FROM  dbo.Prezzi INNER JOIN " & _
                      "dbo.ArtDetail ON dbo.Prezzi.ModID = dbo.ArtDetail.ModID AND dbo.Prezzi.MisID = dbo.ArtDetail.MisID AND " & _
                      "dbo.Prezzi.ColID = dbo.ArtDetail.ColID INNER JOIN " & _
                      "dbo.Modelli ON dbo.ArtDetail.ModID = dbo.Modelli.ID INNER JOIN " & _
                      "dbo.TabColori ON dbo.ArtDetail.ColID = dbo.TabColori.ID INNER JOIN " & _
                      "dbo.TabArtGruppi ON dbo.Modelli.Gruppo = dbo.TabArtGruppi.ID " & _
                      "WHERE (TabID=  @TabID) AND " & SqlFilter & _
                      "ORDER BY dbo.Modelli.Gruppo, dbo.Prezzi.ModID, dbo.Prezzi.MisID, dbo.Prezzi.ColID "
            SqlSelectCommand12.Parameters(0).Value = tabListePrezzi
            daSelImportData.Fill(DsPrezzi1.SelImportData)
            SqlSelectCommand12.CommandText = SqlOriginCommand
        End If
        If RadioSelListino.Checked Then
            ' Unlike the other modes, this one runs one Fill per ListiniDetail row without
            ' clearing in between, so SelImportData accumulates the results of every list entry.
            DsPrezzi1.SelImportData.Clear()
            Dim sql As String
            SqlSelectCommand12.Parameters(0).Value = tabListePrezzi
            For Each RowListino As DataRow In DsPrezzi1.ListiniDetail.Rows
                ' A MisID of "-" selects the whole group in every size; any other value narrows
                ' the query to that one size.
                If CStr(RowListino("MisID")) <> "-" Then
                    ' The flag is overwritten for each list entry, so after the loop it holds the
                    ' value set for the last ListiniDetail row.
                    TblPInfo.AllModelli = True
                    'wn Select Grupp and Misu + Colori
                    sql = SqlSelectCommand12.CommandText
                    With SqlSelectCommand12
                        .CommandText &= " AND (Gruppo = @Gruppo) " & _
                                                "AND (MisID = @MisID)"
                        .Parameters.AddWithValue("@Gruppo", CStr(RowListino("Gruppo")))
                        .Parameters.AddWithValue("@MisID", CStr(RowListino("MisID")))
                    End With
                    daSelImportData.Fill(DsPrezzi1.SelImportData)
                    SqlSelectCommand12.CommandText = sql
                    ' Both added parameters are removed after the text is restored, so the next
                    ' AddWithValue of the same names does not collide with leftovers.
                    SqlSelectCommand12.Parameters.RemoveAt("@MisID")
                    SqlSelectCommand12.Parameters.RemoveAt("@Gruppo")
                Else
                    TblPInfo.AllModelli = False
                    'wn Select Grupp and Colori
                    sql = SqlSelectCommand12.CommandText
                    With SqlSelectCommand12
                        .CommandText &= " AND (Gruppo = @Gruppo)"
                        .Parameters.AddWithValue("@Gruppo", CStr(RowListino("Gruppo")))
                    End With
                    daSelImportData.Fill(DsPrezzi1.SelImportData)
                    SqlSelectCommand12.CommandText = sql
                    SqlSelectCommand12.Parameters.RemoveAt("@Gruppo")
                End If
            Next
        End If
        Me.Refresh()

        'wg Select CodControl=W and R if internet
        For Each RowSel As DataRow In DsPrezzi1.SelImportData.Rows
            ' CodControl is parsed twice, once for each visibility flag; only the flag that
            ' matches Visibilita decides whether the row is kept.
            Dim VisListini As Boolean = New Config.CodControl(CStr(RowSel("CodControl"))).VisibileListino
            Dim VisInternet As Boolean = New Config.CodControl(CStr(RowSel("CodControl"))).VisibileInternet
            ' And binds tighter than Or, so a row is kept when the target is "listino" and
            ' VisibileListino is set, or when the target is "internet" and VisibileInternet is
            ' set.
            If Visibilita = "listino" And VisListini Or Visibilita = "internet" And VisInternet Then
                ' In list mode, a row whose Gruppo differs from the model's own group is moved to
                ' ModGruppo, and its group descriptions in all five languages are copied from
                ' TabArtGruppi. The row is left as is when that group ID is not found.
                If RadioSelListino.Checked AndAlso RowSel("ModGruppo") IsNot DBNull.Value AndAlso RowSel("Gruppo") <> RowSel("ModGruppo") Then
                    'wa ModGrupp <> Gruppo
                    Dim RowGrupp As DataRow = DsPrezzi1.TabArtGruppi.FindByID(CStr(RowSel("ModGruppo")))
                    If RowGrupp IsNot Nothing Then
                        RowSel("Gruppo") = RowSel("ModGruppo")
                        For i As Integer = 0 To Lingue.Length - 1
                            RowSel("Grup" & Lingue(i)) = RowGrupp("Grup" & Lingue(i))
                        Next
                    End If
                End If
            Else
                RowSel.Delete()
            End If
        Next
        DsPrezzi1.SelImportData.AcceptChanges()

        'wn Split tabelle in 2 tabelle non export
        Dim Max As Integer = Convert.ToInt32(NumericSplitExport.Value)
        Dim DataViewImport As New DataView(DsPrezzi1.SelImportData)
        ' Sorting by group first matches the group-by-group chunking in BuildTblExport and the
        ' Gruppo filters applied in the export loop.
        DataViewImport.Sort = "Gruppo, ModID, MisID, ColID"
        'wn Exportkriterien
        Dim TotalRows As Integer = 0
        TotalRows = BuildTblExport(DataViewImport, Max)
        labTotRighe.Text = "Anzahl der Preise insgesamt  " & TotalRows.ToString("#,##0")
        Cursor.Current = Cursors.Default
        'wn Dialog Bild OrdnerName OK?
        If txbExportPath.Text <> "" Then FolderBrowserDialog1.SelectedPath = txbExportPath.Text
        FolderBrowserDialog1.Description = "Exportdatei speichern unter"
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            Me.Refresh()
            'wn Contrr Pictures
            Dim picFol As String = FolderBrowserDialog1.SelectedPath & "\" & ComboForSigla.Text & "_Pictures"
            Dim dirInfo As New IO.DirectoryInfo(picFol)
            If dirInfo.Exists = False Then
                dirInfo.Create()
            Else
                Dim picFiles() As IO.FileInfo = dirInfo.GetFiles

                ' Existing pictures are questioned only for JPG output. Yes deletes every file in
                ' the folder, No keeps them, and Cancel aborts the whole export after the data has
                ' already been prepared.
                If picFiles.Length > 0 And RadioFormatJpg.Checked Then

                    Dim dec As DialogResult = MessageBox.Show("Der Ordner  " & picFol & " enthält bereits Bilder." & vbCrLf & _
                                                               "Sollen diese beim Fortfahren gelöscht werden?", _
                                                               "Vorhanden Bilder Löschen", MessageBoxButtons.YesNoCancel, _
                                                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                    If dec = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    If dec = Windows.Forms.DialogResult.Yes Then
                        For Each pFile As IO.FileInfo In picFiles
                            IO.File.Delete(pFile.FullName)
                        Next
                    End If
                    Me.Refresh()
                End If
            End If

            'wn verschieden Mode
            If RadioSelListino.Checked And Not RadioNoPictures.Checked Then
                For Each RowListino As DataRow In DsPrezzi1.ListiniDetail.Rows
                    ' Group photos are copied only for list entries restricted to one size; the
                    ' target name is the group description in the export language, made file-safe,
                    ' plus "_" plus MisID plus the source extension.
                    If CStr(RowListino("MisID")) <> "-" Then
                        Dim RowGrup As DataRow = DsPrezzi1.TabArtGruppi.FindByID(CStr(RowListino("Gruppo")))
                        If RowListino("FotoGruppoPath") IsNot DBNull.Value Then
                            Dim FilePath As String = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & RowListino("FotoGruppoPath").ToString
                            Dim ext As String = IO.Path.GetExtension(FilePath)
                            Dim picName As String = picFol & "\" & ValidFileName(CStr(RowGrup("Grup" & SelectedExpLingua)), True) & "_" & CStr(RowListino("MisID")) & ext
                            Try
                                ' Overwrites an existing target; a failing copy shows its message
                                ' and the loop continues with the next entry.
                                System.IO.File.Copy(FilePath, picName, True)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End If
                Next
            End If

            Dim TotalExportRows As Integer = 0
            For Each RowExpPriceList As DataRow In DsPExchange1.TblExport.Rows
                ' Empty bounds export every row. An empty upper bound means the chunk holds a
                ' single group (BuildTblExport blanks AGruppo when both ends are equal). Otherwise
                ' the filter is an inclusive range; quotes are doubled for DataView expression
                ' syntax.
                If RowExpPriceList("DaGruppo") = "" And RowExpPriceList("AGruppo") = "" Then
                    'wn alle Datensezten
                    DataViewImport.RowFilter = ""
                ElseIf RowExpPriceList("AGruppo") = "" Then
                    'wn ab einder Gruppe alles
                    DataViewImport.RowFilter = "Gruppo = '" & CStr(RowExpPriceList("DaGruppo")).Replace("'", "''") & "'"
                Else
                    'wn range Selection
                    DataViewImport.RowFilter = "Gruppo >= '" & CStr(RowExpPriceList("DaGruppo")).Replace("'", "''") & "' AND Gruppo <= '" & CStr(RowExpPriceList("AGruppo")).Replace("'", "''") & "'"
                End If

                ' IsExported is read right after this call, so only chunks flagged by
                ' SubExportPrezzi add their NumRighe to the running total.
                SubExportPrezzi(DataViewImport, CStr(RowExpPriceList("FileName")), picFol, tabListePrezzi, RowExpPriceList, Visibilita)
                If RowExpPriceList("IsExported") Then
                    TotalExportRows += CInt(RowExpPriceList("NumRighe"))
                    If RadioFormatJpg.Checked Then
                        labTotRigheEffettive.Text = "Anzahl der exportierten Bilder  " & TotalExportRows.ToString("#,##0")
                    Else
                        labTotRigheEffettive.Text = "Anzahl der exportierten Preise  " & TotalExportRows.ToString("#,##0")
                    End If
                End If
                Me.Refresh()
            Next

            ' msg(0) is the message body and msg(1) the caption. For JPG output the same folder
            ' message is rewritten for each exported chunk. For file output the header is written
            ' once and then each exported file name is appended on its own line.
            Dim msg() As String = {"", ""}
            If TotalExportRows > 0 Then
                'wr Show Result
                For Each RowExpPriceList As DataRow In DsPExchange1.TblExport.Rows
                    If RowExpPriceList("IsExported") Then
                        If RadioFormatJpg.Checked Then
                            msg(1) = "Export in Jpeg Dateien"
                            msg(0) = "Die Jpeg Dateien wurden im Ordner """ & picFol & """ gespeichert!"
                        Else
                            If RadioFormatXml.Checked Then
                                msg(1) = "Export in Xml Datei"
                            Else
                                msg(1) = "Export in Excel Datei"
                            End If
                            If msg(0) = "" Then
                                msg(0) &= "Folgende Exportdateien wurden im Ordner """ & FolderBrowserDialog1.SelectedPath & """ gespeichert!"
                            End If
                            msg(0) &= vbCrLf & CStr(RowExpPriceList("FileName"))
                        End If
                    End If
                Next
                If msg(0) <> "" Then
                    MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                txbExportPath.Text = FolderBrowserDialog1.SelectedPath
                butShowImportData.Enabled = True
            Else
                msg(0) = "Export gescheitert: es ist ein Fehler aufgetreten oder es wurden keine Datensätze/Bilder gefunden!"
                msg(1) = "Export Check"
                MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Packs whole groups, in TabArtGruppi ID order, into TblExport rows of at most Max price rows
    ''' and returns the total row count. A single group larger than Max gets a row of its own,
    ''' because groups are never split. Example with Max=100 and groups A=40, B=50, C=30, D=150,
    ''' E=20: A..B holds 90, then C holds 30, D holds 150 alone, and E holds 20. That gives four
    ''' files and a total of 290.
    ''' </summary>
    Private Function BuildTblExport(ByVal DataViewSelImportData As DataView, ByVal Max As Integer) As Integer
        'wr Split tabelle in x tabelle non export
        'wr Exportkriterien
        Dim TotalRows As Integer = 0
        Dim FromGruppo As String = ""
        Dim ToGruppo As String = ""
        Dim CntExportRecord As Integer = 0
        Dim Row As DataRow
        Dim DataViewTabArtGruppi As New DataView(DsPrezzi1.TabArtGruppi)
        DataViewTabArtGruppi.Sort = "ID"
        DsPExchange1.TblExport.Clear()
        ' Clears any filter left from an earlier export, so the count compared with Max is the
        ' full row total.
        DataViewSelImportData.RowFilter = ""
        If DataViewSelImportData.Count > Max Then
            For Each RowGruppi As DataRowView In DataViewTabArtGruppi
                Dim CurrentGruppo As String = CStr(RowGruppi("ID"))
                Dim FilterCurrentGruppo As String = CurrentGruppo.Replace("'", "''")
                ' The view is refiltered for each group to read its row count; the filter left
                ' behind is reset by the caller before use.
                DataViewSelImportData.RowFilter = "Gruppo = '" & FilterCurrentGruppo & "'"
                ' Adding this group would overflow the open chunk, so the open chunk is closed
                ' first, if it holds any rows.
                If CntExportRecord + DataViewSelImportData.Count > Max Then
                    'wn add Rcd in tbl per esport
                    If CntExportRecord > 0 Then
                        ' A chunk that covers one group gets an empty upper bound, so the export
                        ' loop uses an equality filter instead of a range.
                        If FromGruppo = ToGruppo Then ToGruppo = ""
                        Row = DsPExchange1.TblExport.NewRow
                        Row("DaGruppo") = FromGruppo
                        Row("AGruppo") = ToGruppo
                        Row("NumRighe") = CntExportRecord
                        DsPExchange1.TblExport.Rows.Add(Row)
                        CntExportRecord = 0
                    End If
                    ' An oversized group is written straight out as its own chunk and leaves
                    ' nothing open; otherwise it opens a new chunk.
                    If DataViewSelImportData.Count > Max Then
                        Row = DsPExchange1.TblExport.NewRow
                        Row("DaGruppo") = CurrentGruppo
                        Row("AGruppo") = ""
                        Row("NumRighe") = DataViewSelImportData.Count
                        DsPExchange1.TblExport.Rows.Add(Row)
                    Else
                        FromGruppo = CurrentGruppo
                        CntExportRecord = DataViewSelImportData.Count
                    End If
                Else
                    ' A group with zero rows also passes this branch; it only moves FromGruppo
                    ' while the chunk is still empty, so it adds nothing.
                    If CntExportRecord = 0 Then FromGruppo = CurrentGruppo
                    CntExportRecord += DataViewSelImportData.Count
                End If
                ' ToGruppo always tracks the last group visited, which becomes the upper bound
                ' when the open chunk is closed.
                ToGruppo = CurrentGruppo
            Next
            ' Flushes the chunk still open after the last group; in the example above this is E
            ' with 20 rows.
            If CntExportRecord > 0 Then
                'wn add last on in tbl per esport
                If FromGruppo = ToGruppo Then ToGruppo = ""
                Row = DsPExchange1.TblExport.NewRow
                Row("DaGruppo") = FromGruppo
                Row("AGruppo") = ToGruppo
                Row("NumRighe") = CntExportRecord
                DsPExchange1.TblExport.Rows.Add(Row)
            End If
            'wn Export Filenames und calc RecordTotal
            For i As Integer = 0 To DsPExchange1.TblExport.Rows.Count - 1
                ' Split files are numbered from 1 in chunk order, for example "<code>_Prices_1";
                ' IsExported starts False so the caller counts only chunks that the export marks.
                DsPExchange1.TblExport.Rows(i)("FileName") = ComboForSigla.Text & "_Prices_" & i + 1
                DsPExchange1.TblExport.Rows(i)("IsExported") = False
                TotalRows += CInt(DsPExchange1.TblExport.Rows(i)("NumRighe"))
            Next
        Else
            'wn alle Datensezten
            Row = DsPExchange1.TblExport.NewRow
            ' Without splitting, one row with empty bounds covers everything, and its file name
            ' has no number suffix.
            Row("DaGruppo") = ""
            Row("AGruppo") = ""
            Row("NumRighe") = DataViewSelImportData.Count
            Row("FileName") = ComboForSigla.Text & "_Prices"
            Row("IsExported") = False
            DsPExchange1.TblExport.Rows.Add(Row)
            TotalRows = DataViewSelImportData.Count
        End If
        Return TotalRows
    End Function

    ''' <summary>
    ''' Returns a byte total accumulated from the image files of the list-visible rows, while
    ''' advancing the progress bar once per SelImportData row.
    ''' </summary>
    Private Function GetPictureSize() As Long
        Dim totSize As Long = 0
        'wn init progress bar 
        ProgressBarExport.Value = 0
        ' The maximum equals the row count, so one PerformStep per row, including skipped rows,
        ' moves the bar across the whole range.
        ProgressBarExport.Maximum = DsPrezzi1.SelImportData.Rows.Count

        Dim ModCol As New ArrayList
        Cursor.Current = Cursors.WaitCursor
        For Each rowSel As DataRow In DsPrezzi1.SelImportData.Rows
            Dim VisListini As Boolean = New Config.CodControl(CStr(rowSel("CodControl"))).VisibileListino
            If VisListini Then
                ' The "ModID%ColID" key makes each model/colour pair query ArtImage only once,
                ' however many sizes it has.
                If Not ModCol.Contains(CStr(rowSel("ModID")) & "%" & CStr(rowSel("ColID"))) Then
                    ModCol.Add(CStr(rowSel("ModID")) & "%" & CStr(rowSel("ColID")))
                    Dim FotoIco As String = ""
                    Dim ImageDetCommand As New SqlCommand
                    ImageDetCommand.Connection = SqlConn
                    ImageDetCommand.CommandText = "SELECT FotoIco, FotoLow, FotoMid, FotoHig FROM ArtImage WHERE (ModID=@ModID AND ColID=@ColID)"
                    ImageDetCommand.Parameters.AddWithValue("@ModID", CStr(rowSel("ModID")))
                    ImageDetCommand.Parameters.AddWithValue("@ColID", CStr(rowSel("ColID")))
                    ' The connection is opened and closed for each new pair; the nested Finally
                    ' blocks close the reader before the connection, even when the query throws.
                    SqlConn.Open()
                    Try
                        ' SingleRow asks for one row only, since a model/colour pair is read for
                        ' its single image record.
                        Dim rdrImageDetail As SqlDataReader = ImageDetCommand.ExecuteReader(CommandBehavior.SingleRow)
                        Try
                            rdrImageDetail.Read()
                            If rdrImageDetail.HasRows AndAlso 0 Then
                                Dim dirIco As New FileInfo(FotoIco)
                                totSize += dirIco.Length
                            End If
                        Finally
                            rdrImageDetail.Close()
                        End Try
                    Finally
                        SqlConn.Close()
                    End Try
                End If
            End If
            ProgressBarExport.PerformStep()
        Next
        Cursor.Current = Cursors.Default
        Return totSize
    End Function

End Class
