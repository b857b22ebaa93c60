' Edits the rows of one price list layout. Each row names an article group and can add a measure,
' photo color, resolution, zoom, font, options and a group picture. Load fills the lookup tables
' and the layouts, then loads the rows of the layout chosen in ComboListini. Moving through the
' grid via BmDet refreshes the picture state, the picture and the measure list for the current
' row. Code that writes dependent columns itself detaches Tbl_ColumnChanged first, so the handler
' does not run again. Saving renames stored pictures to match row order, copies newly picked
' pictures into the Pricelist folder, deletes the files of removed rows, writes the rows, raises
' TabUpdated and closes.
Imports ControlsDorribex
Imports Impostazioni
Imports System.Data.SqlClient
Imports ModelliMisure
Imports Config
Imports System.IO

Public Class ListiniDetail

#Region "Dichiarazione Eventi"
    ''' <summary>
    ''' Raised by butSave_Click only after daListiniDetail.Update has written the rows, just before
    ''' the form closes.
    ''' </summary>
    Public Event TabUpdated()
#End Region

#Region "Dichiarazione Costanti"
    ''' <summary>
    ''' Grid column of the measure; its header gets its own tooltip in DataGridLDetail_MouseMove.
    ''' </summary>
    Private Const DGMISCOLUMN As Integer = 2
    ''' <summary>
    ''' Grid column holding a font as text; a left click in one of its cells opens the font dialog.
    ''' </summary>
    Private Const DGFONTCOLUMN As Integer = 6
#End Region

#Region "Dichiarazione variabili Pagine Printing"
    ''' <summary>
    ''' PibFotoX and PibFotoY keep the picture box size from Load. Every image is scaled against
    ''' these bounds, not against the current size, so repeated loads start from the same box.
    ''' </summary>
    Private PibFotoX As Int32
    Private PibFotoY As Int32
    Private FotoRow As Int32 = -1
    Private FotoCol As Int32 = -1
    Private NOrdine As Integer
    ''' <summary>
    ''' Appended to "Pricelist" to form the folder under PicturePath where the stored group pictures
    ''' live.
    ''' </summary>
    Private DittaKeyNbr As String
    ''' <summary>
    ''' Keeps the group combo limited to groups with VisListini set to True.
    ''' </summary>
    Private TabArtGruppiBaseFilter As String = "VisListini = True"
#End Region

#Region "Metodi Caricamento Pagine Printing"
    ''' <summary>
    ''' The connection string is set before any Fill, and TabRisoluzioni is built before the
    ''' resolution combo binds to it.
    ''' </summary>
    Private Sub LayoutStampa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cReader As New Config.Config
        SqlConn.ConnectionString = cReader.ReadCfg("connection")
        PicturePath = cReader.ReadCfg("PicturePath")

        DittaKeyNbr = cReader.GetDittaKeyNbr()
        ' On the development machine, when run from the development folder, the placeholder comes
        ' from the app data folder; otherwise it comes from the working directory. The name
        ' carries the culture suffix, e.g. "Ita" gives No_ImageIta.jpg.
        If Environment.CurrentDirectory.StartsWith(cReader.DevFolderPath) And Environment.MachineName = cReader.DevMachineName Then
            NoBild = cReader.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = Environment.CurrentDirectory & "\No_Image" & VarCulture & ".jpg"
        End If

        '--------------******* abstimmen mit Combo Res ********-----------------
        TabRisoluzioni = New DataTable    'Tabella usata solo per il datagrid e niente salvato su DB
        ' ResID is the value stored in the row and ResDesc is the localized text the combo shows.
        TabRisoluzioni.Columns.Add("ResID", Type.GetType("System.String"))
        TabRisoluzioni.Columns.Add("ResDesc", Type.GetType("System.String"))

        ' The filter is set before binding, so the group combo only lists visible groups.
        DsPrezzi1.TabArtGruppi.DefaultView.RowFilter = TabArtGruppiBaseFilter

        DataGridComboBox1.ColumnComboBox.DataSource = DsPrezzi1.TabArtGruppi.DefaultView
        ' The display column is picked by culture suffix, e.g. VarCulture "Deu" shows column
        ' "GrupDeu".
        DataGridComboBox1.ColumnComboBox.DisplayMember = "Grup" & VarCulture
        DataGridComboBox1.ColumnComboBox.ValueMember = "ID"
        DataGridComboBox1.ColumnComboBox.DropDownWidth = 280
        DataGridComboBox1.ColumnComboBox.MaxDropDownItems = 48

        DataGridComboBox3.ColumnComboBox.DataSource = DsPrezzi1.TabColori.DefaultView
        DataGridComboBox3.ColumnComboBox.DisplayMember = "Desc" & VarCulture
        DataGridComboBox3.ColumnComboBox.ValueMember = "ID"

        DataGridComboBox4.ColumnComboBox.DataSource = TabRisoluzioni.DefaultView
        DataGridComboBox4.ColumnComboBox.DisplayMember = "ResDesc"
        DataGridComboBox4.ColumnComboBox.ValueMember = "ResID"

        ' Sorts the groups by their localized name.
        DsPrezzi1.TabArtGruppi.DefaultView.Sort = "Grup" & VarCulture
        '-----------**********************************-----------------------------
        Dim AbbResArr() As String = {"-", "FotoLow", "FotoMid", "FotoHig"}
        Dim ResArr(3) As String
        ' Any culture other than "Deu" or "Ita" gets the English labels.
        Select Case VarCulture
            Case "Deu"
                ResArr(0) = "-" : ResArr(1) = "Tief" : ResArr(2) = "Mittel" : ResArr(3) = "Hoch"
            Case "Ita"
                ResArr(0) = "-" : ResArr(1) = "Bassa" : ResArr(2) = "Media" : ResArr(3) = "Alta"
            Case Else
                ResArr(0) = "-" : ResArr(1) = "Low" : ResArr(2) = "Middle" : ResArr(3) = "High"
        End Select
        Dim row As DataRow
        ' Pairs each code with its text, e.g. under "Deu" index 2 gives the row "FotoMid" /
        ' "Mittel".
        For i As Integer = 0 To 3
            row = TabRisoluzioni.NewRow
            row(0) = AbbResArr(i)
            row(1) = ResArr(i)
            TabRisoluzioni.Rows.Add(row)
        Next

        daTabArtGruppi.Fill(DsPrezzi1.TabArtGruppi)
        daTabMisure.Fill(DsPrezzi1.TabMisure)
        daTabColori.Fill(DsPrezzi1.TabColori)
        daListini.Fill(DsPrezzi1.Listini)
        ' Both groups and layouts must exist; if either table is empty, a message is shown and the
        ' form closes without wiring any handlers.
        If DsPrezzi1.TabArtGruppi.Rows.Count = 0 Then
            MsgBox("kein Artikelgruppen Eintrag vorhanden!")
            Me.Close()
        ElseIf DsPrezzi1.Listini.Rows.Count = 0 Then
            MsgBox("kein Preislistenlayout Eintrag vorhanden!")
            Me.Close()
        Else
            ' Captured before any image is loaded, because every later load resizes pibFoto.
            PibFotoX = pibFoto.Width
            PibFotoY = pibFoto.Height
            pibFoto.SizeMode = PictureBoxSizeMode.StretchImage

            SetToolTips()

            ' BmDet is the currency manager over the grid rows; every current-row handler reads
            ' BmDet.Current.
            BmDet = BindingContext(DataGridLDetail.DataSource, DataGridLDetail.DataMember)
            AddHandler BmDet.PositionChanged, AddressOf RowPosChanged

            If DsPrezzi1.Listini.Rows.Count > 0 Then
                ' Loads the rows of the layout that ComboListini selected while the layouts were
                ' being filled.
                RetriveListiniDetail()
            End If
            ' Selects the layout the caller asked for, which reloads its rows through
            ' ComboListini_SelectedIndexChanged. If no item matches exactly, the index becomes -1.
            If _SelectedListino <> "" Then
                ComboListini.SelectedIndex = ComboListini.FindStringExact(_SelectedListino)
            End If
            ' The table handlers are attached last, so the initial fills neither enable saving nor
            ' rerun the measure lookups.
            AddHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
            AddHandler DsPrezzi1.ListiniDetail.RowDeleted, AddressOf Tbl_RowDeleted
        End If
    End Sub
    ''' <summary>
    ''' Releases the picture so its file is no longer held open after the form closes.
    ''' </summary>
    Private Sub LayoutStampa_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        DisposeImages()
    End Sub
    Private Sub SetToolTips()
        Dim myMsg As String = ""
        myMsg = "wenn ein bestimmtes Mass" & vbCrLf
        myMsg = myMsg & "in der Preislisteninhaltabelle angegeben wird," & vbCrLf
        myMsg = myMsg & "wähle hier das dazugehörige Bild"
        ToolTip1.SetToolTip(pibFoto, myMsg)

        myMsg = "wähle eine Zeile (clicke rechts auf den Zeilenkopf)" & vbCrLf
        myMsg = myMsg & "um Sie auf oder ab zu verschieben"
        ToolTip1.SetToolTip(butUp, myMsg)
        ToolTip1.SetToolTip(butDown, myMsg)
    End Sub
    ''' <summary>
    ''' Reloads the detail rows of the selected layout, then shows the picture and measures of the
    ''' current row.
    ''' </summary>
    Private Sub RetriveListiniDetail()
        Dim ListinoID As String = ComboListini.SelectedValue
        If ListinoID <> "" Then
            ' Column 0 of new rows defaults to the selected layout, so rows typed into the grid
            ' belong to it.
            DsPrezzi1.ListiniDetail.Columns(0).DefaultValue = ListinoID

            ' Detached while Clear and Fill move the position, so no picture is refreshed for rows
            ' being replaced; the current row is handled once afterwards.
            RemoveHandler BmDet.PositionChanged, AddressOf RowPosChanged
            DsPrezzi1.ListiniDetail.Clear()
            SqlSelectCommand1.Parameters(0).Value = ListinoID
            daListiniDetail.Fill(DsPrezzi1.ListiniDetail)
            AddHandler BmDet.PositionChanged, AddressOf RowPosChanged
            NewNOrdine()
            If BmDet.Count > 0 Then
                SetFotogruppoState(CType(BmDet.Current, DataRowView).Row)
                GetFotogruppoImage(CType(BmDet.Current, DataRowView).Row)
                GetMisureXgruppo(CType(BmDet.Current, DataRowView).Row)
            End If
        End If
        ' Resets the copy source to the same layout, so copying stays disabled until a different
        ' source is chosen.
        ComboCopiaListini.SelectedIndex = ComboListini.SelectedIndex
        butCopiaComposizione.Enabled = False
    End Sub
    ''' <summary>
    ''' Returns one more than the largest Ordine among rows not deleted; deleted rows are skipped
    ''' because their current values cannot be read. Example: Ordine 1, 4 and 2 give 5, and an empty
    ''' table gives 1.
    ''' </summary>
    Private Function NewNOrdine() As Integer
        Dim NewIt As Integer = 0
        For Each row As DataRow In DsPrezzi1.ListiniDetail.Rows
            If row.RowState <> DataRowState.Deleted Then
                If CInt(row("Ordine")) > NewIt Then
                    NewIt = CInt(row("Ordine"))
                End If
            End If
        Next
        NewIt += 1
        Return NewIt
    End Function
    ''' <summary>
    ''' Disposes the image in pibFoto and clears it. It runs before every replacement and before
    ''' saving, because Image.FromFile keeps its file open, which would block moving or overwriting
    ''' it.
    ''' </summary>
    Private Sub DisposeImages()
        If pibFoto.Image IsNot Nothing Then
            pibFoto.Image.Dispose()
            pibFoto.Image = Nothing
        End If
    End Sub
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        If pibFoto.Image IsNot Nothing Then
            DisposeImages()
            pibFoto.Image = Nothing
        End If
    End Sub
    Private Sub ComboListini_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboListini.SelectedIndexChanged
        ' Filling the layouts in Load already selects the first one, before BmDet is set; Load
        ' loads that layout itself once BmDet is there.
        If BmDet IsNot Nothing Then RetriveListiniDetail()
    End Sub
    ''' <summary>
    ''' Runs in the same order as the initial load: picture state first, which may set the
    ''' placeholder, then the row's own picture, then the measure list.
    ''' </summary>
    Private Sub RowPosChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If BmDet.Count > 0 Then
            Dim currRow As DataRow = CType(BmDet.Current, DataRowView).Row
            If currRow IsNot Nothing Then
                SetFotogruppoState(currRow)
                GetFotogruppoImage(currRow)
                GetMisureXgruppo(currRow)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copying makes sense only from a layout other than the one being edited.
    ''' </summary>
    Private Sub ComboCopiaListini_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboCopiaListini.SelectedIndexChanged
        If ComboCopiaListini.SelectedIndex <> ComboListini.SelectedIndex Then
            butCopiaComposizione.Enabled = True
        Else
            butCopiaComposizione.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' A deleted row is a change to save, so the save button is enabled.
    ''' </summary>
    Private Sub Tbl_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        butSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills ListBoxMisure with "-", meaning no specific measure, followed by each distinct MisID
    ''' of the articles in the row's group as read through daSelArt. Example: articles with measures
    ''' 40, 40 and 60 give "-", "40", "60".
    ''' </summary>
    Private Sub GetMisureXgruppo(ByVal dr As DataRow)
        If Not dr Is Nothing Then
            labMisureXgruppo.Text = ""
            ListBoxMisure.Items.Clear()
            If dr("Gruppo") IsNot System.DBNull.Value Then
                DsPrezzi1.SelArt.Clear()
                SqlSelectCommand6.Parameters(0).Value = dr("Gruppo")
                daSelArt.Fill(DsPrezzi1.SelArt)

                ListBoxMisure.Items.Add("-")
                For Each row As DataRow In DsPrezzi1.SelArt.Rows
                    ' FindStringExact keeps each measure in the list only once.
                    If ListBoxMisure.FindStringExact(CType(row("MisID"), String)) = -1 Then
                        ListBoxMisure.Items.Add(CType(row("MisID"), String))
                    End If
                Next
                If ListBoxMisure.Items.Count > 0 Then
                    ' The caption is shown only when the row already has a measure and its group
                    ' is found in TabArtGruppi.
                    If dr("MisID") IsNot System.DBNull.Value Then
                        Dim ArtGruppirow As DataRow = DsPrezzi1.TabArtGruppi.FindByID(CType(dr("Gruppo"), String))
                        If Not ArtGruppirow Is Nothing Then
                            labMisureXgruppo.Text = "vorhandene Masse für Gruppe '" & CStr(ArtGruppirow("Grup" & VarCulture)) & "'"
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A new group reloads its measures. A new measure updates the picture state, and a real
    ''' measure also resets FotoColID and FotoResolution to "-". Example: MisID "40" sets both to
    ''' "-", while MisID "-" leaves them as they are.
    ''' </summary>
    Private Sub Tbl_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "Gruppo" Then
            GetMisureXgruppo(e.Row)
        End If
        If e.Column.ColumnName = "MisID" Then
            SetFotogruppoState(e.Row)
            If e.Row("MisID") IsNot System.DBNull.Value AndAlso CStr(e.Row("MisID")) <> "-" Then
                ' Detached around the two writes so they do not call this handler again.
                RemoveHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
                e.Row("FotoColID") = "-"
                e.Row("FotoResolution") = "-"
                AddHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enables the picture box only when the row has a real measure. A null MisID leaves the
    ''' picture area as it was.
    ''' </summary>
    Private Sub SetFotogruppoState(ByVal dr As DataRow)
        If dr("MisID") IsNot System.DBNull.Value Then
            Dim versionVal As DataRowVersion
            ' A new grid row not yet added to the table has only a Proposed version, so values are
            ' read from it; any other row is read through its Default version.
            If dr.RowState = DataRowState.Detached Then
                versionVal = DataRowVersion.Proposed
            Else
                versionVal = DataRowVersion.Default
            End If
            ' "-" means no measure, so there is no group picture: the box is disabled and its
            ' caption cleared. For a modified row the stored path is cleared without firing
            ' Tbl_ColumnChanged.
            If CType(dr("MiSID", versionVal), String) = "-" Then
                If dr.RowState = DataRowState.Modified Then
                    RemoveHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
                    dr("FotoGruppoPath") = System.DBNull.Value
                    AddHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
                End If
                DisposeImages()
                pibFoto.Enabled = False
                pibFoto.Cursor = Cursors.Default
                labPibFoto.Text = ""
            Else
                ' A row with a measure but no picture shows the placeholder until
                ' GetFotogruppoImage loads a real one.
                If dr("FotoGruppoPath", versionVal) Is System.DBNull.Value Then
                    DisposeImages()
                    pibFoto.Image = System.Drawing.Image.FromFile(NoBild)
                End If
                pibFoto.Enabled = True
                pibFoto.Cursor = Cursors.Hand
                labPibFoto.Text = "Gruppenbild für " & _
                    dr("Gruppo").ToString & " - " & _
                    dr("MisID").ToString()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the row's group picture. An unchanged stored value is a file name inside the Pricelist
    ''' folder. A new or changed value holding a path separator is the full path the user picked, which
    ''' is not copied yet. If loading fails, a message is shown and the previous image stays.
    ''' </summary>
    Private Sub GetFotogruppoImage(ByVal dr As DataRow)
        If dr("FotoGruppoPath") IsNot System.DBNull.Value Then
            Dim newFotogruppoImage As Drawing.Image = Nothing
            Dim ImgFileName As String = ""
            Try
                ' An unchanged value is a stored file name, so it is looked up in the Pricelist
                ' folder.
                If dr.RowState <> DataRowState.Added AndAlso dr("FotoGruppoPath", DataRowVersion.Current) Is dr("FotoGruppoPath", DataRowVersion.Original) Then
                    ImgFileName = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & CType(dr("FotoGruppoPath"), String)
                Else
                    ' A value with a path separator is a file the user picked and is loaded from
                    ' where it is.
                    If (CType(dr("FotoGruppoPath"), String)).IndexOf(IO.Path.DirectorySeparatorChar) > -1 Then
                        ImgFileName = CType(dr("FotoGruppoPath"), String)
                    Else
                        ImgFileName = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & CType(dr("FotoGruppoPath"), String)
                    End If
                End If

                newFotogruppoImage = System.Drawing.Image.FromFile(ImgFileName)
            Catch ex As Exception
                MessageBox.Show("Bilddatei " & ImgFileName & " nicht mehr vorhanden!", "Lade Bild", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            If Not newFotogruppoImage Is Nothing Then
                ' PrezziForm.SetPibDim returns the new box size for this image within the bounds
                ' captured at load.
                Dim newDim As Drawing.Point = PrezziForm.SetPibDim(newFotogruppoImage, PibFotoX, PibFotoY)
                pibFoto.Height = newDim.Y
                pibFoto.Width = newDim.X
                DisposeImages()
                pibFoto.Image = newFotogruppoImage
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows a tooltip over the header of the measure column and of column 7, which takes options
    ''' written as name=value pairs separated by ';'. Any other spot clears the tooltip.
    ''' </summary>
    Private Sub DataGridLDetail_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridLDetail.MouseMove
        Dim dg As System.Windows.Forms.DataGrid = DataGridLDetail
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo = dg.HitTest(New Point(e.X, e.Y))
        Dim myMsg As String = ""
        If hti.Type = System.Windows.Forms.DataGrid.HitTestType.ColumnHeader Then
            Select Case hti.Column
                Case DGMISCOLUMN
                    myMsg = "wenn ein bestimmtes Mass angegeben wird," & vbCrLf
                    myMsg = myMsg & "werden alle Artikel der gewählten Gruppe und Mass ausgedruckt"
                Case 7
                    myMsg = "Mögliche Optionen:" & vbCrLf
                    myMsg = myMsg & "'ColSizeW=nn' ändert Spaltenbreite Masse um nn Punkte:" & vbCrLf
                    myMsg = myMsg & "'ColPriceW=nn' ändert Spaltenbreite Preise um nn Punkte" & vbCrLf
                    myMsg = myMsg & "'ColModW=nn' ändert Spaltenbreite Modellkodex (nur bei Gruppenausdruck)" & vbCrLf
                    myMsg = myMsg & "'ColDescW=nn' ändert Spaltenbreite Artikelbeschreibung (nur bei Gruppenausdruck)" & vbCrLf
                    myMsg = myMsg & "Mehrere Optionen müssen mit ';' getrennt werden: (Z.B: ColSizeW=+50;ColPriceW=-20)"
            End Select
            SetToolTipChanged(ToolTip1, dg, myMsg)
        Else
            SetToolTipChanged(ToolTip1, dg, "")
        End If
    End Sub
    ''' <summary>
    ''' Sets the tooltip only when its text differs, so each mouse move over the same spot does not
    ''' set it again.
    ''' </summary>
    Private Sub SetToolTipChanged(ByVal MyToolTyp As ToolTip, ByVal g As System.Windows.Forms.Control, ByVal Msg As String)
        If String.Compare(MyToolTyp.GetToolTip(g), Msg) <> 0 Then
            MyToolTyp.SetToolTip(g, Msg)
        End If
    End Sub
    ''' <summary>
    ''' Runs on MouseUp. A left click in a font cell presets the dialog with the font parsed from
    ''' the cell text and writes the chosen font back as text on OK.
    ''' </summary>
    Private Sub DataGridLDetail_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridLDetail.MouseUp
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo
        Dim mypr As New Config.Printing()

        hti = DataGridLDetail.HitTest(e.X, e.Y)
        If e.Button = MouseButtons.Left And hti.Type = System.Windows.Forms.DataGrid.HitTestType.Cell Then
            Select Case hti.Column
                Case DGFONTCOLUMN
                    If DataGridLDetail.Item(hti.Row, hti.Column) IsNot System.DBNull.Value Then
                        Dim myfont As Drawing.Font
                        myfont = mypr.GetFontFromText(DataGridLDetail.Item(hti.Row, hti.Column).ToString)
                        If Not myfont Is Nothing Then
                            FontDialog1.Font = myfont
                        End If
                    End If
                    If FontDialog1.ShowDialog() = DialogResult.OK Then
                        DataGridLDetail.Item(hti.Row, DGFONTCOLUMN) = mypr.SetFontInText(FontDialog1.Font)
                    End If
            End Select
        End If
        ' A right click on any row, whatever the column, offers to clear that row's font; a null
        ' font makes the layout's font apply.
        If e.Button = MouseButtons.Right AndAlso hti.Row > -1 Then
            If MessageBox.Show("Font löschen?" & vbCrLf & "wenn hier kein Font angegeben wird, so gilt die Fonteinstellung im Preislistenlayout", "Einstellung löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                DataGridLDetail.Item(hti.Row, DGFONTCOLUMN) = System.DBNull.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the current row is a new row still being typed, empty grid columns get defaults. Column
    ''' 0 gets NewNOrdine, column 1 stays empty for the user, columns 2 to 4 get "-" and column 5
    ''' gets "100". Example: with a highest Ordine of 3 the new row gets 4, an empty column 1, "-",
    ''' "-", "-", "100".
    ''' </summary>
    Private Sub CurrentCellChangedListiniDeatil(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridLDetail.CurrentCellChanged
        Dim LastRow As Integer = DataGridLDetail.CurrentCell.RowNumber
        Dim _BmDet As BindingManagerBase = BindingContext(DataGridLDetail.DataSource, DataGridLDetail.DataMember)
        If _BmDet.Count > 0 Then
            If (CType(_BmDet.Current, DataRowView).Row).RowState = DataRowState.Detached Then
                For colindx As Int32 = 0 To 5
                    If DataGridLDetail.Item(LastRow, colindx) Is System.DBNull.Value Then
                        Select Case colindx
                            Case 0
                                DataGridLDetail.Item(LastRow, colindx) = NewNOrdine()
                            Case 1
                            Case 5
                                DataGridLDetail.Item(LastRow, colindx) = "100"
                            Case Else
                                DataGridLDetail.Item(LastRow, colindx) = "-"
                        End Select
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writing MisID fires Tbl_ColumnChanged, which updates the picture state and resets the photo
    ''' columns. Clearing the list on a row change leaves no item selected, and nothing is written.
    ''' </summary>
    Private Sub ListBoxMisure_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxMisure.SelectedIndexChanged
        If ListBoxMisure.SelectedItem IsNot Nothing Then CType(BmDet.Current, DataRowView).Row("MisID") = ListBoxMisure.SelectedItem.ToString()
    End Sub
    ''' <summary>
    ''' Runs on MouseDown; only the left button opens the file dialog, starting in My Pictures with
    ''' "All files" preselected.
    ''' </summary>
    Private Sub pibFoto_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibFoto.MouseDown
        If e.Button = MouseButtons.Left Then
            Dim drv As DataRowView = CType(BmDet.Current, DataRowView)
            Dim MyFileName As String = ""
            OpenFileImage.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            OpenFileImage.Filter = "tiff files (*.tif)|*.tif|jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
            OpenFileImage.FilterIndex = 3
            OpenFileImage.Title = "Bild Für Preisgruppe "
            OpenFileImage.RestoreDirectory = True

            Dim newImage As Drawing.Image = Nothing
            If OpenFileImage.ShowDialog() = DialogResult.OK Then
                MyFileName = OpenFileImage.FileName
                Try
                    ' If the file cannot be read as an image, a message is shown and the row is
                    ' left unchanged.
                    newImage = System.Drawing.Image.FromFile(MyFileName)
                Catch ex As Exception
                    MessageBox.Show("nicht unterstütztes Bildformat!", MyFileName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            If Not newImage Is Nothing Then
                Dim newDim As Drawing.Point = PrezziForm.SetPibDim(newImage, PibFotoX, PibFotoY)
                pibFoto.Height = newDim.Y
                pibFoto.Width = newDim.X
                DisposeImages()
                ' The clone is shown and the loaded image disposed, so the picked file is
                ' released. The row keeps the full path, which butSave_Click later copies into the
                ' Pricelist folder.
                pibFoto.Image = CType(newImage.Clone, System.Drawing.Image)
                newImage.Dispose()
                drv("FotoGruppoPath") = MyFileName
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opening the context menu itself asks whether to remove the picture. On yes the placeholder
    ''' is shown and the row's path is cleared.
    ''' </summary>
    Private Sub CntxMenuPib_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntxMenuPib.Popup
        Dim drv As DataRow = CType(BmDet.Current, DataRowView).Row
        If MessageBox.Show("Bild löschen?", "lösche Bild", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            DisposeImages()
            pibFoto.Image = System.Drawing.Image.FromFile(NoBild)
            drv("FotoGruppoPath") = DBNull.Value
        End If
    End Sub
    Private Sub butUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butUp.Click
        MoveUpDownDetailRow(True)
    End Sub
    Private Sub butDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDown.Click
        MoveUpDownDetailRow(False)
    End Sub
    ''' <summary>
    ''' Moves the current row up or down by swapping every column from index 2 on with its
    ''' neighbour. ListinoID and Ordine stay in place, so the two rows trade positions in the order.
    ''' Example: Ordine 1 with group A and Ordine 2 with group B become Ordine 1 with B and Ordine 2
    ''' with A after moving row 2 up.
    ''' </summary>
    Private Sub MoveUpDownDetailRow(ByVal IsUp As Boolean)
        Dim idx As Integer = BmDet.Position
        Dim ToSwap As Boolean = False
        If IsUp Then
            ' Nothing moves past the first or the last row.
            If Not idx <= 0 Then
                ToSwap = True
            End If
        Else
            If Not idx >= BmDet.Count - 1 Then
                ToSwap = True
            End If
        End If

        ' The row must be selected in the grid, as the tooltip on the buttons explains.
        If DataGridLDetail.IsSelected(idx) Then
            If ToSwap Then
                ' Detached so the position change during the swap does not reload the picture or
                ' the measures.
                RemoveHandler BmDet.PositionChanged, AddressOf RowPosChanged

                Dim currRow As DataRow = CType(BmDet.Current, DataRowView).Row

                ' The current values are saved in a row of a cloned table before currRow is
                ' overwritten, so nextRow can still get them.
                Dim tempTable As DataTable = DsPrezzi1.ListiniDetail.Clone
                Dim tempRow As DataRow = tempTable.NewRow
                For i As Int32 = 0 To tempTable.Columns.Count - 1
                    tempRow(i) = currRow(i)
                Next
                tempTable.Rows.Add(tempRow)

                DataGridLDetail.UnSelect(BmDet.Position)
                If IsUp Then
                    BmDet.Position -= 1
                Else
                    BmDet.Position += 1
                End If

                Dim nextRow As DataRow = CType(BmDet.Current, DataRowView).Row
                For i As Int32 = 2 To tempTable.Columns.Count - 1
                    currRow(i) = nextRow(i)
                Next i
                For i As Int32 = 2 To tempTable.Columns.Count - 1
                    nextRow(i) = tempTable.Rows(0)(i)
                Next i

                ' The selection follows the moved row to its new position.
                DataGridLDetail.Select(BmDet.Position)

                tempTable.Dispose()
                AddHandler BmDet.PositionChanged, AddressOf RowPosChanged
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps the picture file names in the shared folder in step with each row's Ordine after rows
    ''' were moved. It only touches stored names, which hold no path separator and end in
    ''' "_&lt;Ordine&gt;", as CopyImageFile writes them. It works in two passes so that swapped rows
    ''' do not collide. Example: L_1.jpg and L_2.jpg swapped. The first pass moves L_2.jpg to
    ''' L#1.jpg and L_1.jpg to L#2.jpg. The second pass moves L#1.jpg to L_1.jpg and L#2.jpg to
    ''' L_2.jpg.
    ''' </summary>
    Private Sub CkeckNOrdineImmagini()
        Dim ChangedImgName As New ArrayList
        Dim OrigImgName As String
        Dim NewImgName As String
        Dim BaseName As String
        Dim Extension As String
        Dim pos As Integer

        For Each row As DataRow In DsPrezzi1.ListiniDetail.Rows
            If row.RowState <> DataRowState.Deleted Then
                If row("FotoGruppoPath") IsNot System.DBNull.Value Then
                    If (CType(row("FotoGruppoPath"), String)).IndexOf(IO.Path.DirectorySeparatorChar) = -1 Then
                        OrigImgName = CType(row("FotoGruppoPath"), String)
                        BaseName = System.IO.Path.GetFileNameWithoutExtension(CType(row("FotoGruppoPath"), String))
                        Extension = System.IO.Path.GetExtension(CType(row("FotoGruppoPath"), String))
                        pos = BaseName.LastIndexOf("_"c)
                        ' Requires at least two characters before the last underscore.
                        If pos > 1 Then
                            ' Only names whose numeric suffix differs from the row's Ordine are
                            ' renamed.
                            If CType(BaseName.Substring(pos + 1), Integer) <> CType(row("Ordine"), Integer) Then
                                Try
                                    NewImgName = BaseName.Substring(0, pos) & "#" & CType(row("Ordine"), String) & Extension
                                    System.IO.File.Move(PicturePath & "\Pricelist" & DittaKeyNbr & "\" & OrigImgName, PicturePath & "\Pricelist" & DittaKeyNbr & "\" & NewImgName)
                                    ChangedImgName.Add(NewImgName)
                                    ' The row gets its final underscore name at once, while the
                                    ' file stays under the "#" name until the second pass.
                                    row("FotoGruppoPath") = NewImgName.Replace("#"c, "_"c)
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                            End If
                        End If
                    End If
                End If
            End If
        Next
        For Each ImgName As String In ChangedImgName
            Dim FirstName As String = ImgName
            Dim SecondName As String = ImgName.Replace("#"c, "_"c)
            Try
                System.IO.File.Move(PicturePath & "\Pricelist" & DittaKeyNbr & "\" & FirstName, PicturePath & "\Pricelist" & DittaKeyNbr & "\" & SecondName)
            Catch ioex As IO.IOException
                System.IO.File.Delete(PicturePath & "\Pricelist" & DittaKeyNbr & "\" & SecondName)
                Try
                    System.IO.File.Move(PicturePath & "\Pricelist" & DittaKeyNbr & "\" & FirstName, PicturePath & "\Pricelist" & DittaKeyNbr & "\" & SecondName)
                Catch ex As Exception
                    ' If the retry fails, rows pointing at the target name are set back to the "#"
                    ' name, where the file still is.
                    For Each row As DataRow In DsPrezzi1.ListiniDetail.Rows
                        If row.RowState <> DataRowState.Deleted AndAlso row("FotoGruppoPath").ToString() = SecondName Then row("FotoGruppoPath") = FirstName
                    Next
                    MsgBox(ex.Message)
                End Try
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Releases the open picture, renames stored pictures to match the current Ordine, then copies,
    ''' deletes and writes. The order matters because CopyImageFile names files by Ordine.
    ''' </summary>
    Private Sub butSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSave.Click
        DisposeImages()
        CkeckNOrdineImmagini()
        Dim row As DataRow
        For Each row In DsPrezzi1.ListiniDetail.Rows
            Select Case row.RowState
                Case DataRowState.Added
                    ' For a new row any non-empty path goes to CopyImageFile, which copies only
                    ' paths that hold a separator.
                    If row("FotoGruppoPath").ToString <> "" Then
                        CopyImageFile(row)
                    End If
                Case DataRowState.Modified
                    If row("FotoGruppoPath", DataRowVersion.Original) IsNot row("FotoGruppoPath", DataRowVersion.Current) Then
                        CopyImageFile(row)
                    End If
                Case DataRowState.Deleted
                    ' A deleted row exposes only its Original version, so the stored file name is
                    ' read from it.
                    If row("FotoGruppoPath", DataRowVersion.Original).ToString() <> "" Then
                        Dim ImgFileName As String = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & row("FotoGruppoPath", DataRowVersion.Original).ToString
                        If ImgFileName <> "" Then System.IO.File.Delete(ImgFileName)
                    End If
            End Select
        Next
        daListiniDetail.Update(DsPrezzi1, "ListiniDetail")
        RaiseEvent TabUpdated()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies a newly chosen picture into the shared folder as
    ''' "&lt;ListinoID&gt;_&lt;Ordine&gt;&lt;ext&gt;" and overwrites any existing file. Example:
    ''' ListinoID "A/B", Ordine 3 and source "C:\img\x.jpg" give "A#B_3.jpg". Only values with a
    ''' path separator are copied, because stored names never hold one.
    ''' </summary>
    Private Sub CopyImageFile(ByVal dr As DataRow)
        If dr("FotoGruppoPath") IsNot System.DBNull.Value Then
            If (CType(dr("FotoGruppoPath"), String)).IndexOf(IO.Path.DirectorySeparatorChar) > -1 Then
                Dim RelHostFileName As String = SetValidPath(SetValidPath((dr("ListinoID").ToString & "_" & dr("Ordine").ToString) & System.IO.Path.GetExtension(dr("FotoGruppoPath", DataRowVersion.Current).ToString)))
                Dim DestFotoGruppoPath As String = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & RelHostFileName
                System.IO.File.Copy(dr("FotoGruppoPath").ToString, DestFotoGruppoPath, True)
                dr("FotoGruppoPath") = RelHostFileName
            End If
        End If
    End Sub
#Region "CreaImmagineNomeFileConCaratteriValidi"
    ''' <summary>
    ''' Same as the two-argument overload with onlyCheck False.
    ''' </summary>
    Public Shared Function SetValidPath(ByVal SaveFileName As String) As String
        Return SetValidPath(SaveFileName, False)
    End Function

    ''' <summary>
    ''' With onlyCheck, returns an empty string as soon as any forbidden character is found.
    ''' Otherwise it replaces every occurrence of each forbidden character with "#", e.g. "A:B?.jpg"
    ''' becomes "A#B#.jpg".
    ''' </summary>
    Public Shared Function SetValidPath(ByVal SaveFileName As String, ByVal onlyCheck As Boolean) As String
        Const InvalidChars As String = "*%?\/:"

        Dim ValidFileName As String = SaveFileName
        For Each Invalid_Char As Char In InvalidChars & New String(Path.GetInvalidFileNameChars())
            If SaveFileName.IndexOf(Invalid_Char) > -1 Then
                If onlyCheck Then Return ""
                ValidFileName = ValidFileName.Replace(SaveFileName.Substring(SaveFileName.IndexOf(Invalid_Char), 1), "#")
            End If
        Next

        Return ValidFileName
    End Function
#End Region

    ''' <summary>
    ''' Appends the rows of the layout chosen in ComboCopiaListini to the edited layout. Each new
    ''' row gets the edited ListinoID and a consecutive Ordine after the current highest. Example: a
    ''' highest Ordine of 4 and three source rows give 5, 6 and 7.
    ''' </summary>
    Private Sub butCopiaComposizione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCopiaComposizione.Click
        ' Both handlers are detached, so copied measures do not reset the copied photo columns and
        ' adding rows does not reload pictures.
        RemoveHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
        RemoveHandler BmDet.PositionChanged, AddressOf RowPosChanged
        Dim drListiniDtl As DataRow
        Dim nextOrdine As Integer = NewNOrdine()
        Dim ListinoID As String = ComboListini.SelectedValue
        Dim st As String = "SELECT ListinoID, Ordine, Gruppo, MisID, FotoColID, FotoResolution, FotoZoom, Font, FotoGruppoPath, Opzioni FROM ListiniDetail WHERE (ListinoID = @ListinoID)"
        Dim cmd As New SqlCommand(st, SqlConn)
        cmd.Parameters.AddWithValue("@ListinoID", ComboCopiaListini.SelectedValue)
        ' The connection is opened only for this reader and closed once all rows are read.
        SqlConn.Open()
        Dim dr As SqlDataReader = cmd.ExecuteReader
        While dr.Read
            drListiniDtl = DsPrezzi1.ListiniDetail.NewRow
            drListiniDtl("ListinoID") = ListinoID
            drListiniDtl("Ordine") = nextOrdine
            ' The copy goes by index from column 2 on. This relies on the SELECT listing its
            ' columns in the same order as the ListiniDetail table. A stored FotoGruppoPath
            ' becomes the full path of the source picture, so the save copies it.
            For i As Int32 = 2 To (DsPrezzi1.ListiniDetail.Columns.Count - 1)  ' Exclude ListinoID, Ordine
                drListiniDtl(i) = dr(i)
            Next i
            If drListiniDtl("FotoGruppoPath") IsNot System.DBNull.Value AndAlso CType(drListiniDtl("FotoGruppoPath"), String).IndexOf("\"c) = -1 Then
                drListiniDtl("FotoGruppoPath") = PicturePath & "\Pricelist" & DittaKeyNbr & "\" & CType(drListiniDtl("FotoGruppoPath"), String)
            End If
            ' The rows are only added to the table; the database changes only when butSave_Click
            ' runs.
            DsPrezzi1.ListiniDetail.Rows.Add(drListiniDtl)
            nextOrdine += 1
        End While
        dr.Close()
        SqlConn.Close()

        AddHandler DsPrezzi1.ListiniDetail.ColumnChanged, AddressOf Tbl_ColumnChanged
        AddHandler BmDet.PositionChanged, AddressOf RowPosChanged
    End Sub
#End Region

    ''' <summary>
    ''' Text of the layout to preselect in ComboListini when the form loads.
    ''' </summary>
    Public Property SelectedListino() As String
    Private LocCulture As String
    ''' <summary>
    ''' Culture suffix appended to localized column and file names, e.g. "Deu".
    ''' </summary>
    Private VarCulture As String
    ''' <summary>
    ''' Full path of the placeholder image shown when a row has a measure but no picture.
    ''' </summary>
    Private NoBild As String
    ''' <summary>
    ''' Root folder; stored pictures live in its Pricelist subfolder for the current DittaKeyNbr.
    ''' </summary>
    Private PicturePath As String
    Private BmDet As BindingManagerBase
    Private TabRisoluzioni As DataTable

    ''' <summary>
    ''' Reads the configured culture, derives the column suffix from it and sets the UI culture of
    ''' the current thread.
    ''' </summary>
    Private Sub CfgCulture()
        Dim cfg As New Config.Config
        LocCulture = cfg.ReadCfg("culture")
        VarCulture = cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)
    End Sub
    Public Sub New()
        ' Runs before InitializeComponent, so the form's localized resources load in the
        ' configured culture.
        CfgCulture()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MonoCompat.FileDialogThumbnails.Attach(OpenFileImage)
    End Sub

End Class
