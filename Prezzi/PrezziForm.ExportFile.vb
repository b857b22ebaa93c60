' Exports the selected price rows of a price list as an XML dataset file, as an Excel workbook
' (with a CSV fallback), or as JPG files holding model photos and rendered price tables.
' SubExportPrezzi walks the selected view row by row and asks a fresh GetPrezzi object for each
' row's price. It then either fills the DsPExchange1 tables (ImportData, ImportImage,
' TabArtGruppi) or writes pictures straight to disk. Price and picture errors are collected
' through BuildErrMsg, which caps the accumulated text using the form-level ErrMsgCount that
' SubExportPrezzi resets at its start. After the loop the user decides whether to write despite
' errors, and the outcome is recorded in the NumRighe and IsExported columns of the drTE row.
Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty string unless writing the XML file throws, in which case the exception text
    ''' is appended. All other problems are reported through message boxes, and the caller learns
    ''' the outcome from drTE("NumRighe") and drTE("IsExported"). The target folder comes from
    ''' FolderBrowserDialog1, and the format radio buttons decide which branches run.
    ''' </summary>
    Private Function SubExportPrezzi(ByVal DataViewSelImportData As DataView, ByVal DestFileName As String, ByVal DestPicPath As String, ByVal TabReale As String, ByVal drTE As DataRow, ByVal CheckVisibilita As String) As String
        ' ritorna errore

        Dim ret As String = ""
        Dim ErrMsg As String = ""
        Dim OkExport As Boolean
        ' Must be reset before the loop, because BuildErrMsg compares this form-level counter with
        ' its cap; a count left over from an earlier export would suppress messages.
        ErrMsgCount = 0 ' incrementato per ogni 70 caratteri del messaggio di errore

        ' Format for the Price column: Decimal.ToString("0.00") always gives two decimals, e.g.
        ' 12.5 becomes "12.50", using the current culture's decimal separator.
        Dim CheckZeroPrice As String = "0.00"

        '-------------------------
        Dim ListinoID As String
        Dim drListino As DataRow = Nothing
        ListinoID = ""
        If Me.ComboListePrezzi.SelectedValue IsNot Nothing Then
            ListinoID = Me.ComboListePrezzi.SelectedValue.ToString
        End If
        drListino = Me.DsPrezzi1.TabListePrezzi.FindByID(ListinoID)
        ' Without a matching price-list row nothing is cleared or exported and the empty result is
        ' returned, so drTE is left untouched.
        If drListino Is Nothing Then
            MsgBox("Assertion failed(ExportPrezzi): """ & ListinoID & """ not found in TabListePrezzi")
            Return ret
        End If
        '-------------------------
        Me.ProgressBarExport.Value = 0
        ' One PerformStep is called per selected row, whether or not the row is exported.
        Me.ProgressBarExport.Maximum = DataViewSelImportData.Count
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim RowSel As DataRowView
        Dim StModelID_ColorID As New System.Collections.ArrayList
        Dim IcountRowJpg As Integer = 0
        Dim NewDrEx As DataRow
        Dim ArrayModel(0 To 2) As Decimal
        ' StModLoaded, StGrupLoaded, StModFotoLoaded and StFontLoaded remember values from the
        ' previous row, so cached work is reused only while consecutive rows share the same model
        ' or group; the view's sort order therefore affects how often photos and price tables are
        ' produced.
        Dim StModLoaded As String = ""
        Dim StGrupLoaded As String = ""
        Dim StModFotoLoaded As String = ""
        Dim StFontLoaded As String = ""
        Dim ListinoFont As Hashtable = Nothing
        ' Model IDs whose price error was already reported, so each model contributes one message
        ' even when many of its sizes and colours fail.
        Dim TabPrezzoNonOk As New System.Collections.ArrayList

        Dim TargetFile As String
        ' A backslash is appended only when the selected path lacks one; the format-specific
        ' extension is added when writing.
        If Me.FolderBrowserDialog1.SelectedPath.EndsWith("\") Then
            TargetFile = Me.FolderBrowserDialog1.SelectedPath & DestFileName
        Else
            TargetFile = Me.FolderBrowserDialog1.SelectedPath & "\" & DestFileName
        End If
        ' The exchange tables are emptied so that the XML file and the duplicate lookups below
        ' hold only rows from this run.
        Me.DsPExchange1.ImportData.Clear()
        Me.DsPExchange1.ImportSpWear.Clear()
        Me.DsPExchange1.ImportImage.Clear()
        Me.DsPExchange1.TabArtGruppi.Clear()
        Refresh()
        For Each RowSel In DataViewSelImportData
            OkExport = True
            ' A new GetPrezzi per row, so no keys, message or amounts carry over from the previous
            ' row; Prezzi runs with the keys set here plus the two special price lists.
            Me.GetP = New GetPrezzi.GetPrezzi

            Me.GetP.ConnStr = Me.SqlConn.ConnectionString
            Me.GetP.PrezziKeys.CodControl = RowSel("CodControl")
            Me.GetP.PrezziKeys.TabID = ListinoID
            Me.GetP.PrezziKeys.ModID = RowSel("ModID").ToString
            Me.GetP.PrezziKeys.MisID = RowSel("MisID").ToString
            Me.GetP.PrezziKeys.ColID = RowSel("ColID").ToString
            Me.GetP.ChkZeroInSammel = True
            Me.GetP.ChkCompoInAllMisure = Me.CompoInAllMisure
            Me.GetP.ChkPrezzoAnno = Me.ExpAnno

            Me.GetP.Prezzi(Me.ListaPrezziSpec, Me.ListaPrezziSpecEccezione)

            ' A non-empty GPMessage blocks the row only when the no-message checkbox is unchecked;
            ' with it checked, the row is exported with whatever amounts were returned.
            If Me.GetP.GPMessage <> "" AndAlso Me.CheckCompoPrezzo0NoMsgExp.Checked = False Then
                If TabPrezzoNonOk.Contains(RowSel("ModID").ToString) = False Then

                    BuildErrMsg(Me.GetP.GPMessage, ErrMsg)

                    TabPrezzoNonOk.Add(RowSel("ModID").ToString)
                End If
                OkExport = False
            End If

            If OkExport = True Then

                If Me.RadioFormatXml.Checked = True Then
                    ' aggiungo riga relativa al gruppo Articolo, ma devo crearla appositamente 
                    ' perchè mi potrebbe mancare la compilazione di alcune descrizioni  
                    If Me.DsPExchange1.TabArtGruppi.FindByID(RowSel("Gruppo")) Is Nothing Then
                        ' carico i codici mancanti
                        Dim CmdText As String = Me.SqlSelectCommand2.CommandText
                        ' The missing group row is loaded on demand by temporarily appending a
                        ' WHERE clause to the adapter's select text, with single quotes doubled
                        ' (O'Neil becomes O''Neil).
                        Dim CodFind As String = CType(RowSel("Gruppo"), String).Replace("'", "''")
                        ' ID = '123'
                        Me.SqlSelectCommand2.CommandText &= " WHERE ID = '" & CodFind & "'"
                        Me.daTabArtGruppi.Fill(Me.DsPExchange1.TabArtGruppi)
                        ' Restoring the text right after Fill means the next missing group starts
                        ' again from the unfiltered query instead of stacking a second WHERE.
                        Me.SqlSelectCommand2.CommandText = CmdText
                    End If
                End If
                Dim Prezzo As Decimal
                ' ExpAnno chooses which computed amount is exported and is also handed to
                ' GetPrezzi as ChkPrezzoAnno.
                Select Case Me.ExpAnno
                    Case "Prezzo"
                        Prezzo = Me.GetP.PrezziImporti.Prezzo
                    Case "PrezzoA1"
                        Prezzo = Me.GetP.PrezziImporti.PrezzoA1
                    Case "PrezzoA2"
                        Prezzo = Me.GetP.PrezziImporti.PrezzoA2
                    Case "PrezzoElab"
                        Prezzo = Me.GetP.PrezziImporti.PrezzoElab
                End Select
                Dim StModelIDComplete As String = RowSel("ModID")
                ' Drops everything up to and including the first hyphen: "AB-1020" gives "1020";
                ' with no hyphen IndexOf returns -1, so Remove(0, 0) leaves the ID unchanged.
                Dim StModelID As String = CStr(RowSel("ModID")).Remove(0, CStr(RowSel("ModID")).IndexOf("-"c) + 1)


                ' cerco foto in tabella Modelli
                Dim NewDrImage As DataRow = Nothing
                If StModFotoLoaded <> CStr(RowSel("ModID")) Then
                    StModFotoLoaded = RowSel("ModID")
                    If Me.RadioPictureXml.Checked = True Or Me.RadioFormatJpg.Checked = True Then
                        ' carico solo tabella immagine
                        NewDrImage = Me.DsPExchange1.ImportImage.FindByModelIDColorID(StModelID, StModelID)
                        If NewDrImage Is Nothing Then
                            Dim drSql As New SqlClient.SqlCommand
                            drSql.Connection = Me.SqlConn
                            drSql.CommandText = "SELECT FotoIco, FotoLow FROM Modelli WHERE (ID=@ID)"
                            drSql.Parameters.AddWithValue("@ID", StModelIDComplete)
                            Me.SqlConn.Open()
                            Dim Rdr As SqlClient.SqlDataReader = drSql.ExecuteReader(CommandBehavior.SingleRow)
                            Rdr.Read()
                            If Rdr.HasRows = True Then
                                If Me.RadioPictureXml.Checked = True Then
                                    ' solo per Xml
                                    NewDrImage = Me.DsPExchange1.ImportImage.NewRow
                                    NewDrImage("ModelID") = StModelID
                                    NewDrImage("ColorID") = StModelID
                                    NewDrImage("FotoIco") = Rdr("FotoIco")
                                    NewDrImage("FotoLow") = Rdr("FotoLow")
                                    Me.DsPExchange1.ImportImage.Rows.Add(NewDrImage)
                                End If
                                If Me.RadioFormatJpg.Checked = True Then
                                    ' solo per Jpg
                                    Try
                                        Dim StFileName As String = ValidFileName(StModelID, True)
                                        ' ExportjpgPhotoResolution holds the reader column to
                                        ' save, so only FotoIco or FotoLow can be read; any other
                                        ' name throws and is reported through the Catch below. A
                                        ' NULL picture writes no file and adds nothing to the
                                        ' count.
                                        If Rdr(Me.ExportjpgPhotoResolution) IsNot DBNull.Value Then
                                            Dim ImgByte() As Byte = Rdr(Me.ExportjpgPhotoResolution)
                                            System.IO.File.WriteAllBytes(DestPicPath & "\" & StFileName & ".jpg", ImgByte)
                                            IcountRowJpg += 1
                                        End If
                                    Catch ex As Exception
                                        BuildErrMsg("saving picture" & ex.Message, ErrMsg)
                                    End Try
                                End If
                            End If
                            ' Reader and connection are closed after each lookup because the same
                            ' SqlConn is opened again by the later queries for this row.
                            Rdr.Close()
                            Me.SqlConn.Close()
                        End If
                    End If
                End If

                ' For picture XML, colour pictures are fetched once per ModID and ColID pair,
                ' tracked as "ModID%ColID" strings in StModelID_ColorID.
                If Me.RadioPictureXml.Checked = True Then
                    ' aggiungo ArtImage
                    If StModelID_ColorID.Contains(CStr(RowSel("ModID")) & "%" & CStr(RowSel("ColID"))) = False Then
                        StModelID_ColorID.Add(CStr(RowSel("ModID")) & "%" & CStr(RowSel("ColID")))
                        ' carico tabella immagine
                        Dim drSql As New SqlClient.SqlCommand
                        drSql.Connection = Me.SqlConn
                        drSql.CommandText = "SELECT FotoIco, FotoLow, FotoMid, FotoHig" _
                                            & " FROM ArtImage WHERE (ModID=@ModID" _
                                            & " AND ColID=@ColID)"
                        drSql.Parameters.AddWithValue("@ModID", RowSel("ModID"))
                        drSql.Parameters.AddWithValue("@ColID", RowSel("ColID"))
                        Me.SqlConn.Open()
                        Dim Rdr As SqlClient.SqlDataReader = drSql.ExecuteReader(CommandBehavior.SingleRow)
                        Rdr.Read()
                        If Rdr.HasRows = True Then
                            ' The row is keyed by the short model ID and the colour name in the
                            ' export language, so two colours with the same name there share one
                            ' key and only the first picture is kept.
                            NewDrImage = Me.DsPExchange1.ImportImage.FindByModelIDColorID(StModelID, RowSel("Col" & Me.SelectedExpLingua))
                            If NewDrImage Is Nothing Then
                                NewDrImage = Me.DsPExchange1.ImportImage.NewRow

                                NewDrImage("ModelID") = StModelID
                                NewDrImage("ColorID") = RowSel("Col" & Me.SelectedExpLingua)

                                NewDrImage("FotoCol") = Rdr("FotoIco")
                                NewDrImage("FotoLow") = Rdr("FotoLow")
                                Me.DsPExchange1.ImportImage.Rows.Add(NewDrImage)
                            End If


                        End If
                        Rdr.Close()
                        Me.SqlConn.Close()
                    End If
                End If

                ' carico proprieta'
                Dim CaricoPro As Object = DBNull.Value
                ' ArtProp holds, for XML, either the German model info from Modelli or the row's
                ' Proprieta, unless properties are switched off; for Excel it holds the model ID;
                ' otherwise it stays DBNull.
                If Me.RadioFormatXml.Checked = True Then
                    If CheckExpNoProprieta.Checked = False Then
                        If Me.CheckExpModInfoDeu.Checked = True Then
                            Dim drSql As New SqlClient.SqlCommand
                            drSql.Connection = Me.SqlConn
                            drSql.CommandText = "SELECT ModInfoDeu FROM Modelli WHERE (ID=@ID)"
                            drSql.Parameters.AddWithValue("@ID", StModelIDComplete)
                            Me.SqlConn.Open()
                            Dim Rdr As SqlClient.SqlDataReader = drSql.ExecuteReader(CommandBehavior.SingleRow)
                            Rdr.Read()
                            If Rdr.HasRows = True Then
                                If Rdr("ModInfoDeu") IsNot DBNull.Value Then
                                    CaricoPro = Rdr("ModInfoDeu")
                                End If
                            End If
                            Rdr.Close()
                            Me.SqlConn.Close()


                        Else
                            CaricoPro = RowSel("Proprieta")
                        End If
                    End If
                ElseIf Me.RadioFormatExcel.Checked = True Then
                    CaricoPro = RowSel("ModID")
                End If


                If Me.RadioFormatJpg.Checked = True Then
                    ' JPG mode writes one price-table image per run of rows with the same model
                    ' instead of ImportData rows, which is why ImportData stays empty in this
                    ' mode.
                    If CStr(RowSel("ModID")) <> StModLoaded Then
                        StModLoaded = RowSel("ModID")
                        If StGrupLoaded <> CStr(RowSel("Gruppo")) Then
                            StGrupLoaded = RowSel("Gruppo")
                            ' Font options are read again only when the group changes, and only if
                            ' exactly one ListiniDetail row matches the group; otherwise
                            ' ListinoFont stays Nothing.
                            ListinoFont = Nothing
                            If Me.RadioSelListino.Checked = True Then
                                If Me.DsPrezzi1.ListiniDetail.Rows.Count > 0 Then
                                    Me.DataViewListiniDetail.RowFilter = "Gruppo = '" & CStr(RowSel("Gruppo")).Replace("'", "''") & "'"
                                    If Me.DataViewListiniDetail.Count = 1 Then
                                        Dim drLD As DataRowView = Me.DataViewListiniDetail(0)
                                        If drLD("Font") IsNot DBNull.Value AndAlso CStr(drLD("Font")) > "" Then
                                            StFontLoaded = drLD("Font")
                                        End If
                                        Dim FontOption As String = ""
                                        If drLD("Opzioni") IsNot DBNull.Value Then FontOption = drLD("Opzioni")
                                        ListinoFont = Me.HashOption(FontOption)
                                    End If
                                End If
                            End If
                        End If
                        ' StFontLoaded is overwritten only by a non-empty font, so a group without
                        ' its own font keeps the previous group's font; SelListinoFont is used
                        ' only while nothing has been loaded yet.
                        If StFontLoaded = "" Then
                            StFontLoaded = Me.SelListinoFont
                        End If


                        ' SelPrezziQuery and TblPInfo are set for this model before
                        ' SubBuildTablePrezzi and BitmapTabPrezzi are called.
                        Me.DsPrezzi1.SelPrezziQuery.Clear()
                        Me.SqlSelectCommand3.Parameters("@TabID").Value = TabReale
                        Me.SqlSelectCommand3.Parameters("@ModID").Value = StModLoaded
                        Me.daSelPrezziQuery.Fill(Me.DsPrezzi1, "SelPrezziQuery")

                        Me.TblPInfo.FotoLow = Nothing
                        Me.TblPInfo.FotoMidPath = ""
                        Me.TblPInfo.FotoHigPath = ""
                        Me.TblPInfo.AllModelli = False
                        Me.TblPInfo.ModID = StModLoaded
                        Me.TblPInfo.ModDesc = RowSel("Desc" & Me.SelectedExpLingua)
                        Me.TblPInfo.ModDescAdd = New String() {RowSel("DescDeu"), RowSel("DescIta"), RowSel("DescEng")}

                        Dim Ritorno As String
                        Ritorno = SubBuildTablePrezzi(Nothing, ListinoID, "", "", Me.SelectedExpLingua)

                        ' A non-empty result from SubBuildTablePrezzi is treated as an error, and
                        ' no image is saved for this model.
                        If Ritorno <> "" Then
                            BuildErrMsg(Ritorno, ErrMsg)
                        Else

                            Dim BmpPrezzo As Bitmap = Me.BitmapTabPrezzi(StFontLoaded, ListinoFont)
                            If BmpPrezzo IsNot Nothing Then

                                Dim StFileName As String = ValidFileName(StModLoaded & "_PriceTab", True)

                                BmpPrezzo.Save(DestPicPath & "\" & StFileName & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                                BmpPrezzo.Dispose()
                                IcountRowJpg += 1
                            End If
                        End If
                        ' Clearing the filter returns DataViewListiniDetail to all rows after the
                        ' group lookup.
                        Me.DataViewListiniDetail.RowFilter = ""
                    End If
                Else
                    ' Rows are merged on supplier, short model ID, size and colour name, so the
                    ' first row with a given key wins and later ones are skipped.
                    NewDrEx = Me.DsPExchange1.ImportData.FindBySupplierIDModelIDSizeIDColorID(Me.ComboForSigla.Text, StModelID, RowSel("MisID"), RowSel("Col" & Me.SelectedExpLingua))
                    If NewDrEx Is Nothing Then
                        NewDrEx = Me.DsPExchange1.ImportData.NewRow

                        With NewDrEx
                            .Item("SupplierID") = Me.ComboForSigla.Text
                            .Item("ModelID") = StModelID
                            .Item("SizeID") = RowSel("MisID")
                            .Item("ColorID") = RowSel("Col" & Me.SelectedExpLingua)
                            .Item("Price") = Prezzo.ToString(CheckZeroPrice)
                            .Item("Valuta") = drListino("Valuta")
                            For Each aLingua As String In {"Ita", "Deu", "Eng", "Esp", "Fra"}
                                .Item("Group" & aLingua) = CStr(RowSel("Grup" & aLingua)).Trim
                                .Item("Desc" & aLingua) = CStr(RowSel("Desc" & aLingua)).Trim
                                .Item("Color" & aLingua) = CStr(RowSel("Col" & aLingua)).Trim
                                ' Excel output overwrites every language's colour name with the
                                ' colour code.
                                If Me.RadioFormatExcel.Checked = True Then
                                    .Item("Color" & aLingua) = CStr(RowSel("ColID"))
                                End If
                            Next
                            .Item("SizeCm") = RowSel("MisCm")
                            .Item("SizeInch") = RowSel("MisInch")
                            .Item("ArtCode") = RowSel("CodControl")
                            .Item("ArtProp") = CaricoPro
                            .Item("Version") = DATAEXPORTVERSION
                            .Item("VisInternet") = New Config.CodControl(RowSel("CodControl")).VisibileInternet
                            ' Names the photo after the short model ID and colour code, e.g.
                            ' "1020_05.jpg".
                            .Item("PhotoFileName") = StModelID + "_" + RowSel("ColID") + ".jpg"

                        End With


                        ' A failing Add, such as a constraint violation, is shown for that row and
                        ' the loop continues.
                        Try
                            Me.DsPExchange1.ImportData.Rows.Add(NewDrEx)
                        Catch ex As Exception
                            MsgBox(CStr(RowSel("ModID")) & ": " & ex.Message)
                        End Try
                    End If
                End If
            End If
            Me.ProgressBarExport.PerformStep()
        Next

        ' NumRighe starts at 0 and stays there unless a write is attempted or JPG files were
        ' produced.
        drTE("NumRighe") = 0
        Dim righeTot As Integer = 0
        righeTot = Me.DsPExchange1.ImportData.Rows.Count
        If righeTot > 0 Then
            If ErrMsg <> "" Then
                ' Answering Yes clears ErrMsg so the write branch runs; No leaves it set, so no
                ' file is written and NumRighe stays 0. The default button is No.
                If MessageBox.Show(ErrMsg & vbCrLf & vbCrLf & "Soll die Exportdatei trotzdem erstellt werden?", "Exportdatei Check", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                    ErrMsg = ""
                End If
                Me.Refresh()
            End If
            If ErrMsg = "" Then
                ' NumRighe is set before writing, so it keeps the row count even if the write then
                ' fails and IsExported stays unset.
                drTE("NumRighe") = righeTot
                If RadioFormatXml.Checked Then
                    Try

                        ' WriteXml writes the whole dataset, including ImportImage and
                        ' TabArtGruppi, not only ImportData.
                        Me.DsPExchange1.WriteXml(TargetFile & ".xml")
                        drTE("IsExported") = True
                    Catch ex As Exception
                        MessageBox.Show("beim Speichern in der Xmldatei '" & TargetFile & "' sind folgende Fehler aufgetreten:" & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Mögliche Ursache: Die Beschreibungen der Artikel b.z.w. Ausführungen enthält ungültige  Zeichen" & vbCrLf & "versuchen Sie den Export auf wenige Artikel zu begrenzen!", "Export in Xmldatei", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ret &= vbCrLf & ex.Message

                    End Try
                End If
                If Me.RadioFormatExcel.Checked = True Then
                    Dim CsvWrite As Boolean = False
                    Try
                        ' ErrMsg is reused for the writer's result; a non-empty text is shown and
                        ' IsExported stays unset, and only an exception leads to the CSV offer.
                        ErrMsg = WriteExcelXls(TargetFile)
                        If (ErrMsg <> "") Then
                            MessageBox.Show(ErrMsg, "Excel", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            drTE("IsExported") = True
                        End If
                    Catch ex As Exception
                        Me.ErrMsgOfficeApplication("Excel", ex.Message, "new")
                        Dim VMsg() As String = {"Excel Preisliste konnte nicht im XLSx-Format exportiert werden. Soll sie stattdessen im CSV-Format exportiert werden?", "Export in Excel Datei"}

                        ' The CSV file is offered only after WriteExcelXls throws, with OK as the
                        ' default answer.
                        If MessageBox.Show(VMsg(0), VMsg(1), MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                            CsvWrite = True
                        End If
                    End Try
                    If CsvWrite = True Then

                        Try
                            ErrMsg = Me.WriteExcelCsv(TargetFile & ".csv")
                            If (ErrMsg <> "") Then
                                MessageBox.Show(ErrMsg, "Excel", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Else
                                drTE("IsExported") = True
                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "Excel", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                End If
            End If
        Else
            ' JPG mode always arrives here because it adds no ImportData rows; NumRighe then
            ' counts written image files, photos and price tables together. For other formats an
            ' empty export leaves NumRighe at 0.
            If Me.RadioFormatJpg.Checked Then
                If ErrMsg <> "" Then
                    MessageBox.Show(ErrMsg, "Exportdatei Check", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Refresh()
                End If
                If IcountRowJpg > 0 Then
                    drTE("NumRighe") = IcountRowJpg
                    drTE("IsExported") = True
                End If
            End If
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Return ret
    End Function

    ''' <summary>
    ''' Uses a cap of 36 units of 70 characters each.
    ''' </summary>
    Private Sub BuildErrMsg(ByVal NewErr As String, ByRef ErrMsg As String)
        Dim ErrMsgMaxCount As Integer = 36
        BuildErrMsg(NewErr, ErrMsg, ErrMsgMaxCount)
    End Sub
    ''' <summary>
    ''' Each message costs Ceiling(length / 70) units; VB's / divides in floating point, so 71
    ''' characters cost 2 units.
    ''' </summary>
    Private Sub BuildErrMsg(ByVal NewErr As String, ByRef ErrMsg As String, ByVal ErrMsgMaxCount As Integer)
        ' incrementa il ErrMsgCount secondo in numero di caratteri del NewErr fratto 70
        Dim lenNewerr As Integer = Math.Ceiling(NewErr.Length / 70)
        ' A message is appended only if it fits wholly below the cap; one already ending in CRLF
        ' is added without an extra line break before it.
        If ErrMsgCount + lenNewerr < ErrMsgMaxCount Then
            If NewErr.EndsWith(vbCrLf) Then
                ErrMsg &= NewErr
            Else
                ErrMsg &= vbCrLf & NewErr
            End If
        Else
            ' The marker is added once, only after the counter has reached the cap. Example: with
            ' the count at 35, a 100-character message (2 units) is dropped without a marker and
            ' the count becomes 37; the next message then appends " .... und mehr!".
            If ErrMsgCount >= ErrMsgMaxCount AndAlso Not ErrMsg.EndsWith("und mehr!") Then
                ErrMsg &= vbCrLf & " .... und mehr!"
            End If
        End If
        ' The counter grows even for dropped messages, which is what later triggers the marker.
        ErrMsgCount += lenNewerr

    End Sub

End Class
