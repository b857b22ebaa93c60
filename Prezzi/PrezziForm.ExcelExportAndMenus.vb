' Exports the rows of DsPExchange1.ImportData either to an Excel workbook built through COM
' interop or to a semicolon-separated Unicode text file, and handles the export tab's controls and
' the form's menus. Both writers walk the rows in table order, can enrich each row with lookups
' over the shared SqlConn, advance ProgressBarExport once per row, and return an empty string on
' success or an error text. The Excel writer hands the COM objects it created to ReleaseExcel on
' its error paths. The other handlers switch the active export source, pick colours and folders,
' reload an exported XML file into the grid and open the related dialogs.
Imports BelvevikDeclare
Imports BelvevikUtilities
Imports System.Data.SqlClient
Imports System.IO
Imports Config.ConfigForm
Imports System.Xml
Imports System.Environment
Imports ModelliMisure
Imports GetPrezzi
Imports ConstDef
Imports Prezzi.TabListePrezzi
Imports Marshal = System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form
    Public Structure TblPrezziInfo
        Public ModID As String
        Public ModDesc As String
        Public ModDescAdd() As String
        Public MisDesc As String
        Public Gruppo As String
        Public GruppoAdd() As String
        Public FotoLow As Image
        Public FotoMidPath As String
        Public FotoHigPath As String
        Public AllModelli As Boolean
    End Structure
    Public Structure BelvevikMessages
        Public NoHeaderImage As String
        Public NoHeaderPageImage As String
        Public NoMyResImage As String
    End Structure

    Private Function WriteExcelXls(ByVal DestFile As String) As String
        '
        '***************************** EXCEL EXPORTIERUNG ***************************************
        '
        ProgressBarExport.Value = 0
        ' One progress step is taken per data row, so the bar is full exactly when every row has
        ' been written.
        ProgressBarExport.Maximum = DsPExchange1.ImportData.Rows.Count
        '
        'Zugriff auf EXCEL Datei herstellen ----------------------
        '
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        If ExcelApp Is Nothing Then
            WriteExcelXls = "ERROR: EXCEL couldn't be started!"
        Else
            ' find Excel Version
            Dim ExcelFileExt As String = ".xls"
            Try
                ' Only the major part of Excel's version string decides the extension: "12.0"
                ' gives ".xlsx", "11.0" keeps ".xls". If the version cannot be read, a message is
                ' shown and the export goes on with ".xls".
                Dim ExcelVers As New Version(ExcelApp.Version)
                If ExcelVers.Major > 11 Then
                    ExcelFileExt = ".xlsx"
                End If
            Catch ex As Exception
                MsgBox("Error getting Excel version!")
            End Try
            Dim NewBK As Microsoft.Office.Interop.Excel.Workbook = ExcelApp.Workbooks.Add()
            Dim NewWs As Microsoft.Office.Interop.Excel.Sheets = NewBK.Worksheets
            Dim WSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
            ' The column order here fixes both the header row and the order in which each row's
            ' values are written. Every name except ArtInfo and the five ModInfo columns must
            ' exist as a column of ImportData.
            Dim HeaderFields() As String = {"SupplierID", "ModelID", "SizeID", "ColorID", "Price", "Valuta", "DescDeu", "DescIta", "DescEng", "DescEsp", "DescFra", _
                                            "ColorDeu", "ColorIta", "ColorEng", "ColorEsp", "ColorFra", "GroupDeu", "GroupIta", "GroupEng", "GroupEsp", "GroupFra", "SizeCm", _
                                            "SizeInch", "PhotoFileName", "ArtInfo", "ModInfoDeu", "ModInfoIta", "ModInfoEng", "ModInfoEsp", "ModInfoFra"}
            ' Starts True so the first row always gets a sheet with a header row. It is turned off
            ' after the first row when the single-sheet option is selected.
            Dim OneGroupPerSheet As Boolean = True
            Dim SheetCount As Integer = 0
            Dim RowCount As Integer = 0
            ' Remembers the GroupDeu value of the current sheet; a row with a different value
            ' opens the next sheet while one sheet per group is active.
            Dim Headers As String = ""
            Dim DescArt As String = ""
            Dim DescModInfoDeu As String = ""
            Dim DescModInfoIta As String = ""
            Dim DescModInfoEng As String = ""
            Dim DescModInfoEsp As String = ""
            Dim DescModInfoFra As String = ""
            ' Model ID whose ModInfo texts are currently held in the DescModInfo variables. It
            ' starts empty, so a first row whose ArtProp is also empty gets no lookup and empty
            ' ModInfo columns.
            Dim CuModel As String = ""
            Try
                Dim DataReaderCmd As New SqlClient.SqlCommand
                Dim ExpDr As SqlClient.SqlDataReader
                DataReaderCmd.Connection = SqlConn
                ' The connection is opened only when a lookup will run, and it is closed again
                ' both after the loop and in the Finally block.
                If ExportExcelAdvanced Or ExportExcelModellInfo Then
                    SqlConn.Open()
                End If
                '
                For Each eRow As DataRow In DsPExchange1.ImportData.Rows
                    '
                    If eRow.Item("GroupDeu") <> Headers And OneGroupPerSheet Then
                        Headers = eRow.Item("GroupDeu")
                        ' increase sheetcount
                        SheetCount += 1
                        ' check sheet exists
                        Try
                            ' Reuses a sheet the new workbook already has at this index; once the
                            ' index runs past the existing sheets the indexer throws and a new
                            ' sheet is added instead.
                            WSheet = NewWs(SheetCount)
                        Catch ex As Exception
                            WSheet = NewBK.Worksheets.Add()
                        End Try
                        If WSheet Is Nothing Then
                            MsgBox("Excel: cannot create a new Worksheet!")
                            WriteExcelXls = "Excel: cannot create a new Worksheet!"
                            Exit Function
                        End If
                        ' write headers
                        RowCount = 1
                        ' Excel cells are 1-based, so column n receives HeaderFields(n - 1).
                        For MyFileds As Integer = 1 To HeaderFields.Length
                            WSheet.Cells(RowCount, MyFileds) = HeaderFields(MyFileds - 1)
                        Next
                    End If
                    ' Checked after the first row has been placed, so with the single-sheet option
                    ' every row lands on the first sheet under one header row.
                    If Radio1SheetOnly.Checked Then OneGroupPerSheet = False
                    '
                    '-----------------------------------------------------------
                    If ExportExcelAdvanced Then
                        DescArt = ""
                        DataReaderCmd.Parameters.Clear()
                        ' Article detail is looked up per row by model (ArtProp), size (SizeID)
                        ' and the German colour text (ColorDeu). When no row or a NULL Info comes
                        ' back, ArtInfo stays empty because DescArt is reset before the query.
                        DataReaderCmd.CommandText = "SELECT Info FROM ArtDetail WHERE (ModID=@ModID AND MisID=@MisID AND ColID=@ColID)"
                        DataReaderCmd.Parameters.AddWithValue("@ModID", eRow.Item("ArtProp").ToString)
                        DataReaderCmd.Parameters.AddWithValue("@MisID", eRow.Item("SizeID").ToString)
                        DataReaderCmd.Parameters.AddWithValue("@ColID", eRow.Item("ColorDeu").ToString)
                        ' SingleRow means only the first matching record is read. The reader must
                        ' be closed before the command runs again on the same connection.
                        ExpDr = DataReaderCmd.ExecuteReader(CommandBehavior.SingleRow)
                        ExpDr.Read()
                        If ExpDr.HasRows() Then
                            If Not ExpDr.Item("Info") Is DBNull.Value Then DescArt = ExpDr.Item("Info")
                        End If
                        ExpDr.Close()
                    End If
                    '
                    '-----------------------------------------------------------
                    If ExportExcelModellInfo Then
                        ' The model texts are queried only when ArtProp differs from the previous
                        ' row's, so rows grouped by model share one query: ArtProp values A, A, B
                        ' cause two lookups.
                        If CuModel <> CStr(eRow.Item("ArtProp")) Then
                            CuModel = eRow.Item("ArtProp")
                            ' Cleared before the query so a model without a record, or with NULL
                            ' columns, does not inherit the previous model's texts.
                            DescModInfoDeu = ""
                            DescModInfoIta = ""
                            DescModInfoEng = ""
                            DescModInfoEsp = ""
                            DescModInfoFra = ""
                            DataReaderCmd.Parameters.Clear()
                            DataReaderCmd.CommandText = "SELECT ModInfoIta, ModInfoDeu, ModInfoEng, ModInfoEsp, ModInfoFra FROM Modelli WHERE (ID=@ID)"
                            DataReaderCmd.Parameters.AddWithValue("@ID", CuModel)
                            ExpDr = DataReaderCmd.ExecuteReader(CommandBehavior.SingleRow)
                            ExpDr.Read()
                            If ExpDr.HasRows() Then
                                If Not ExpDr.Item("ModInfoDeu") Is DBNull.Value Then DescModInfoDeu = ExpDr.Item("ModInfoDeu")
                                If Not ExpDr.Item("ModInfoIta") Is DBNull.Value Then DescModInfoIta = ExpDr.Item("ModInfoIta")
                                If Not ExpDr.Item("ModInfoEng") Is DBNull.Value Then DescModInfoEng = ExpDr.Item("ModInfoEng")
                                If Not ExpDr.Item("ModInfoEsp") Is DBNull.Value Then DescModInfoEsp = ExpDr.Item("ModInfoEsp")
                                If Not ExpDr.Item("ModInfoFra") Is DBNull.Value Then DescModInfoFra = ExpDr.Item("ModInfoFra")
                            End If
                            ExpDr.Close()
                        End If
                    End If
                    ' write values
                    RowCount += 1
                    For MyFileds As Integer = 1 To HeaderFields.Length
                        ' ModelID and SizeID are stored wrapped in literal double-quote characters
                        ' instead of as the raw row value.
                        If HeaderFields(MyFileds - 1) = "ModelID" Or HeaderFields(MyFileds - 1) = "SizeID" Then
                            WSheet.Cells(RowCount, MyFileds) = """" + eRow.Item(HeaderFields(MyFileds - 1)).ToString + """"
                        ElseIf HeaderFields(MyFileds - 1) = "ArtInfo" Then
                            WSheet.Cells(RowCount, MyFileds) = DescArt
                        ElseIf HeaderFields(MyFileds - 1).StartsWith("ModInfo") Then
                            With HeaderFields(MyFileds - 1)
                                Select Case .ToString
                                    Case "ModInfoDeu" : WSheet.Cells(RowCount, MyFileds) = DescModInfoDeu
                                    Case "ModInfoIta" : WSheet.Cells(RowCount, MyFileds) = DescModInfoIta
                                    Case "ModInfoEng" : WSheet.Cells(RowCount, MyFileds) = DescModInfoEng
                                    Case "ModInfoEsp" : WSheet.Cells(RowCount, MyFileds) = DescModInfoEsp
                                    Case "ModInfoFra" : WSheet.Cells(RowCount, MyFileds) = DescModInfoFra
                                End Select
                            End With
                        ElseIf HeaderFields(MyFileds - 1) = "SizeCm" AndAlso ExportExcelSizeAsString AndAlso CStr(eRow.Item(HeaderFields(MyFileds - 1))).IndexOf("cm", StringComparison.OrdinalIgnoreCase) = -1 Then
                            WSheet.Cells(RowCount, MyFileds) = """" + eRow.Item(HeaderFields(MyFileds - 1)).ToString + """"
                        Else
                            ' All remaining columns take the DataRow value as is, so Excel
                            ' receives its original type rather than a string.
                            WSheet.Cells(RowCount, MyFileds) = eRow.Item(HeaderFields(MyFileds - 1))
                        End If
                    Next
                    '
                    ProgressBarExport.PerformStep()
                Next
                '
                If ExportExcelAdvanced Or ExportExcelModellInfo Then SqlConn.Close()
                '
            Catch ex As Exception
                MsgBox(ex.Message)
                ' Marking the workbook as saved lets Excel quit without asking to save the partial
                ' book.
                NewBK.Saved = True
                ReleaseExcel(ExcelApp, WSheet, NewWs, NewBK)
                ' The SQL connection is still closed by the Finally block before this error text
                ' is returned.
                WriteExcelXls = "ERROR: " + ex.Message
                Exit Function
            Finally
                If ExportExcelAdvanced Or ExportExcelModellInfo Then SqlConn.Close()
            End Try
            '
            Try
                NewBK.Saved = True
                ExcelApp.UserControl = False
                ' A copy of the active workbook, the one created above, is written to DestFile
                ' plus the extension chosen from the Excel version; any existing extension in
                ' DestFile is kept in front of it.
                ExcelApp.ActiveWorkbook.SaveCopyAs(DestFile + ExcelFileExt)
                ExcelApp.Quit()
            Catch ex As System.Runtime.InteropServices.COMException
                ' Only COM errors are caught here; the error text is returned and Excel is shut
                ' down through ReleaseExcel.
                WriteExcelXls = "Error saving Excel file: " + ex.Message
                ReleaseExcel(ExcelApp, WSheet, NewWs, NewBK)
                Exit Function
            End Try
            '
            WriteExcelXls = ""
        End If
    End Function

    ''' <summary>
    ''' Releases each passed COM object that is not Nothing, then quits Excel and releases the
    ''' application object last, after everything that belongs to it.
    ''' </summary>
    Private Sub ReleaseExcel(ByVal ExcelApp As Microsoft.Office.Interop.Excel.Application, ByVal ParamArray ComObjs() As Object)
        For Each ComObj As Object In ComObjs
            If ComObj IsNot Nothing AndAlso Marshal.IsComObject(ComObj) Then Marshal.ReleaseComObject(ComObj)
        Next
        ExcelApp.Quit()
        If Marshal.IsComObject(ExcelApp) Then Marshal.ReleaseComObject(ExcelApp)
    End Sub

    ''' <summary>
    ''' DestFile is used exactly as passed, with no extension added. Returns "" when the file was
    ''' written, otherwise the error message, which the caller shows.
    ''' </summary>
    Private Function WriteExcelCsv(ByVal DestFile As String) As String

        '
        '***************************** EXPORT AS CSV IN EXCEL FORMAT *************************
        '
        ProgressBarExport.Value = 0
        ' Same progress scheme as the Excel export: one step per data row, with no step for the
        ' header line.
        ProgressBarExport.Maximum = DsPExchange1.ImportData.Rows.Count
        WriteExcelCsv = ""
        ' Has no ModInfo columns, so the CSV carries 25 columns against the workbook's 30; the
        ' order matches the Excel header order up to ArtInfo.
        Dim HeaderFields() As String = {"SupplierID", "ModelID", "SizeID", "ColorID", "Price", "Valuta", "DescDeu", "DescIta", "DescEng", "DescEsp", "DescFra", _
                                        "ColorDeu", "ColorIta", "ColorEng", "ColorEsp", "ColorFra", "GroupDeu", "GroupIta", "GroupEng", "GroupEsp", "GroupFra", "SizeCm", _
                                        "SizeInch", "PhotoFileName", "ArtInfo"}
        Dim DescArt As String = ""
        ' True until the header line has been written; it drives the loop below that writes the
        ' header and the first data row in one pass.
        Dim FirstRowHead As Boolean = True
        Dim ExpDr As SqlClient.SqlDataReader
        Dim Sep As String = ";"
        Dim Del As String = """"
        Try
            Dim ExpCmd As New SqlClient.SqlCommand
            ExpCmd.Connection = SqlConn
            If ExportExcelAdvanced Then
                SqlConn.Open()
            End If
            ' The file is overwritten, not appended, and written as UTF-16 text.
            Using sw As New System.IO.StreamWriter(DestFile, False, System.Text.Encoding.Unicode)
                For Each eRow As DataRow In DsPExchange1.ImportData.Rows
                    If ExportExcelAdvanced Then
                        DescArt = ""
                        ExpCmd.Parameters.Clear()
                        ' Same ArtDetail lookup as in the Excel export, done for every row before
                        ' its line is built.
                        ExpCmd.CommandText = "SELECT Info FROM ArtDetail WHERE (ModID=@ModID AND MisID=@MisID AND ColID=@ColID)"
                        ExpCmd.Parameters.AddWithValue("@ModID", eRow.Item("ArtProp").ToString)
                        ExpCmd.Parameters.AddWithValue("@MisID", eRow.Item("SizeID").ToString)
                        ExpCmd.Parameters.AddWithValue("@ColID", eRow.Item("ColorDeu").ToString)
                        ExpDr = ExpCmd.ExecuteReader(CommandBehavior.SingleRow)
                        ExpDr.Read()
                        If ExpDr.HasRows() Then
                            If Not ExpDr.Item("Info") Is DBNull.Value Then DescArt = ExpDr.Item("Info")
                        End If
                        ExpDr.Close()
                    End If
                    ' On the first data row the loop runs twice: the first pass writes the header
                    ' line, the second writes that row's values. On every later row it runs once.
                    Do
                        Dim Line As New System.Text.StringBuilder()
                        For myfield As Integer = 1 To HeaderFields.Length
                            Dim FieldValue As String = ""
                            If FirstRowHead Then
                                FieldValue = HeaderFields(myfield - 1)
                            Else
                                If HeaderFields(myfield - 1) = "ArtInfo" Then
                                    FieldValue = DescArt
                                Else
                                    FieldValue = eRow.Item(HeaderFields(myfield - 1)).ToString()
                                End If
                            End If
                            ' Semicolons are removed from every value, so "a;b" is written as "ab"
                            ' and can never split a field.
                            FieldValue = FieldValue.Replace(Sep, "")
                            If HeaderFields(myfield - 1) = "ModelID" Or HeaderFields(myfield - 1) = "SizeID" Then
                                If Line.Length > 0 Then
                                    Line.Append(Sep)
                                End If
                                Line.Append(Del + FieldValue + Del)
                            Else
                                If Line.Length > 0 Then
                                    Line.Append(Sep)
                                End If
                                ' The SizeCm test reads the data row even while the header is
                                ' being built, so the header cell is quoted under the same
                                ' condition as the first row's size.
                                If HeaderFields(myfield - 1) = "SizeCm" AndAlso ExportExcelSizeAsString AndAlso CStr(eRow.Item(HeaderFields(myfield - 1))).IndexOf("cm", StringComparison.OrdinalIgnoreCase) = -1 Then
                                    Line.Append(Del + FieldValue + Del)
                                Else
                                    Line.Append(FieldValue)
                                End If
                            End If
                        Next
                        '
                        Dim HeadWritten As Boolean = FirstRowHead
                        FirstRowHead = False
                        Dim MyLine As String = Line.ToString()
                        sw.WriteLine(MyLine)
                        If Not HeadWritten Then Exit Do
                    Loop
                    ProgressBarExport.PerformStep()
                Next
            End Using
            '
            If ExportExcelAdvanced Then
                SqlConn.Close()
            End If
        Catch ex As Exception
            ' No prefix is added here, unlike the "ERROR: " prefix of the Excel export.
            WriteExcelCsv = ex.Message
        Finally
            If ExportExcelAdvanced Then SqlConn.Close()
        End Try

    End Function

    Private Function ValidFileName(ByVal SaveFileName As String, ByVal ReturnFileName As Boolean) As String
        Dim myFileName As String = SaveFileName
        ' The explicit characters are joined with the platform's invalid file-name characters; a
        ' character appearing in both lists is just checked twice.
        Dim bad As String = "*%?\/:" + New String(Path.GetInvalidFileNameChars())

        For i = 0 To bad.Length - 1
            ' Each bad character found in the name replaces all its occurrences with "#": "A/B:C"
            ' becomes "A#B#C".
            If SaveFileName.IndexOf(bad(i)) > -1 Then
                myFileName = myFileName.Replace(SaveFileName.Substring(SaveFileName.IndexOf(bad(i)), 1), "#")
            End If
        Next
        ValidFileName = myFileName
    End Function

    Private Sub RadioSelListino_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSelListino.CheckedChanged
        ' CheckedChanged also fires on the radio button being unchecked; testing Checked makes
        ' SetTipoExportInfo run once per switch, for the newly selected button.
        If RadioSelListino.Checked Then
            SetTipoExportInfo()
        End If
    End Sub

    Private Sub RadioSelFornitore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSelFornitore.CheckedChanged
        If RadioSelFornitore.Checked Then
            SetTipoExportInfo()
        End If
    End Sub

    Private Sub RadioSelVisibilita_CheckedChanged(sender As Object, e As EventArgs) Handles RadioSelVisibilita.CheckedChanged
        If RadioSelVisibilita.Checked Then
            SetTipoExportInfo()
        End If
    End Sub

    ''' <summary>
    ''' Enables only the combo box that belongs to the selected export source and shows the matching
    ''' German explanation. If no button is checked, nothing changes.
    ''' </summary>
    Private Sub SetTipoExportInfo()
        If RadioSelListino.Checked Then
            labInfo2Export.Text = "Die Preise werden von der Preislistenzusammensetzung des gewählten Preislistenlayout bezogen."
            ComboExpListino.Enabled = True
            ComboExpFornitore.Enabled = False
            ComboExpVisibilita.Enabled = False
        ElseIf RadioSelFornitore.Checked Then
            labInfo2Export.Text = "Alle Artikelpreise des gewählten Lieferanten werden exportiert."
            ComboExpListino.Enabled = False
            ComboExpFornitore.Enabled = True
            ComboExpVisibilita.Enabled = False
        ElseIf RadioSelVisibilita.Checked Then
            labInfo2Export.Text = "Es werden die Preise aller vorhandenen Artikel durchsucht und nach Sichtbarkeit gefiltert." + vbNewLine +
                                  "Sichtbarkeit: nach Gruppe, nach Modell und zum Schluss nach Artikel."
            ComboExpListino.Enabled = False
            ComboExpFornitore.Enabled = False
            ComboExpVisibilita.Enabled = True
        End If
    End Sub

    Private Sub ExecuteProcessStart(ByVal Cmd As String, ByVal Arg As String)
        ' The wait cursor is shown while the process starts; if the start fails, only a warning
        ' box is shown and nothing is rethrown.
        Cursor.Current = Cursors.WaitCursor
        Try
            Process.Start(Cmd, Arg)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Start another program", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub butExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExport.Click
        Call ExportPrezzi()
    End Sub

    Private Sub butListini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butListini.Click

        Listino = New Listini
        ' Passes the price list selected in ComboListino to the dialog when there is one;
        ' otherwise the dialog opens with its own default.
        If ComboListino.SelectedValue IsNot Nothing Then
            SelectedListino = ComboListino.SelectedValue.ToString
            Listino.SelectedListino = SelectedListino
        End If
        Listino.ShowDialog()

    End Sub

    Private Sub butListiniDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butListiniDetail.Click

        ' The detail dialog opens only when a price list is selected, because it needs that list.
        If ComboListino.SelectedValue IsNot Nothing Then
            ListinoDetail = New ListiniDetail
            ListinoDetail.SelectedListino = ComboListino.SelectedValue.ToString
            ListinoDetail.ShowDialog()
        End If

    End Sub

    Private Sub txbColorGruppiHeader_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbColorGruppiHeader.DoubleClick

        ' The dialog starts on the box's current colour; the colour changes only when OK is
        ' clicked.
        ColorDialog1.Color = txbColorGruppiHeader.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            txbColorGruppiHeader.BackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub txbColorTabPrezziHeader_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbColorTabPrezziHeader.DoubleClick

        ColorDialog1.Color = txbColorTabPrezziHeader.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            txbColorTabPrezziHeader.BackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub txbColorTabPrezziDesc_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbColorTabPrezziDesc.DoubleClick

        ColorDialog1.Color = txbColorTabPrezziDesc.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            txbColorTabPrezziDesc.BackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub butStandardColori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStandardColori.Click

        Dim ItemNames() As String = {"PLGruppiHeader", "PLTabPrezziHeader", "PLTabPrezziDesc"}
        ' Colours are stored as the string form of their ARGB integer: white becomes "-1".
        Dim ItemValues() As String = {txbColorGruppiHeader.BackColor.ToArgb,
                                      txbColorTabPrezziHeader.BackColor.ToArgb,
                                      txbColorTabPrezziDesc.BackColor.ToArgb}

        ' The confirmation is shown only when saving reports success; the string is split on "|"
        ' into message text and title.
        If SaveClientServerConfig(ItemNames, ItemValues) Then
            Dim message() As String = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen als Standard speichern".Split("|")
            MessageBox.Show(message(0), message(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub MenuListePrezzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListePrezzi.Click
        Cursor.Current = Cursors.WaitCursor

        ' Opened modally, so this form waits until the price-list table dialog closes.
        Dim ListePrezziFrm As New TabListePrezzi.TabListeForm
        ListePrezziFrm.ShowDialog()


    End Sub

    Private Sub LinkBelvevikCloud_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkBelvevikCloud.LinkClicked
        ' Opens a fixed web address with whatever the system uses for web links.
        Process.Start("https://www.cloud.example/")
    End Sub

    Private Sub butExportCloud_Click(sender As Object, e As EventArgs) Handles butExportCloud.Click
        Cursor.Current = Cursors.WaitCursor

        ' Shown modeless, so the upload form can stay open next to this one.
        Dim CloudUploadFrm As New CloudUpload.CloudUploadForm
        CloudUploadFrm.Show()
    End Sub

    Private Sub MenuListini_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuListini.Click
        ' Unlike the button on the export tab, the menu entry passes no preselected price list.
        Listino = New Listini
        Listino.ShowDialog()
    End Sub

    Private Sub MenuListiniDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListiniDetail.Click

        ListinoDetail = New ListiniDetail
        ListinoDetail.ShowDialog()

    End Sub

    Private Sub MenuPrezziElab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuPrezziElab.Click
        Cursor.Current = Cursors.WaitCursor

        ' Opened modeless; each click creates another instance.
        Dim PrezziElabFrm As New PrezziElab.PrezziElabForm
        PrezziElabFrm.Show()
    End Sub

    Private Sub MenuStampaListini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStampaListini.Click
        Cursor.Current = Cursors.WaitCursor

        Dim StampaListFrm As New StampaListini
        StampaListFrm.Show()
    End Sub

    Private Sub MenuImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImpostazioni.Click
        Cursor.Current = Cursors.WaitCursor

        Impost = New Impostazioni.ImpostazioniForm
        ' Selects the tab the settings dialog should show before it opens modally.
        Impost.TabControlName = "TabAnagrafe"
        Impost.ShowDialog()

    End Sub

    Private Sub DataGridExport_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridExport.MouseUp

        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo

        ' Only a click on the caption bar of DataGridExport hides the export grid; clicks
        ' elsewhere are ignored.
        hti = DataGridExport.HitTest(e.X, e.Y)

        If hti.Type = DataGrid.HitTestType.Caption Then DataGridPrezziExport.Visible = False

    End Sub

    Private Sub butShowImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butShowImportData.Click

        ' The caption is reset each time, replacing any file name left by a previous XML load.
        DataGridPrezziExport.CaptionText = "Liste der exportierten Preise"
        If DataGridPrezziExport.Visible Then
            DataGridPrezziExport.Visible = False
        Else
            DataGridPrezziExport.Visible = True
        End If

    End Sub

    Private Sub butOpenImportData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOpenImportData.Click

        ' Starts in the export folder when one is set, otherwise in the user's personal documents
        ' folder.
        If txbExportPath.Text <> "" Then OpenFileDialog1.InitialDirectory = txbExportPath.Text Else _
               OpenFileDialog1.InitialDirectory = GetFolderPath(Environment.SpecialFolder.Personal)

        OpenFileDialog1.Filter = "Xml files (*.xml)|*.xml|Excel files (*.xlsx)|*.xlsx|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Title = "Xml Preise Datei"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The table is emptied and the grid unbound before reading, so only the chosen file's
            ' rows are shown. The grid is bound again even if reading fails.
            DsPExchange1.ImportData.Clear()
            Call Refresh()
            DataGridPrezziExport.DataSource = Nothing
            DataGridPrezziExport.DataMember = ""
            Cursor.Current = Cursors.WaitCursor
            Try
                DsPExchange1.ImportData.ReadXml(OpenFileDialog1.FileName)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            DataGridPrezziExport.DataSource = DsPExchange1
            DataGridPrezziExport.DataMember = "ImportData"
            Cursor.Current = Cursors.Default
            ' The caption shows only the part of the path after the last backslash.
            DataGridPrezziExport.CaptionText = "Liste der exportierten Preise in Datei: " + OpenFileDialog1.FileName.Substring(OpenFileDialog1.FileName.LastIndexOf("\") + 1)
            DataGridPrezziExport.Visible = True
        End If

    End Sub

    Private Sub butExportPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportPath.Click

        ' Preselects the folder already entered so the browser opens there; the text changes only
        ' on OK.
        If txbExportPath.Text <> "" Then FolderBrowserDialog1.SelectedPath = txbExportPath.Text

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txbExportPath.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

End Class
