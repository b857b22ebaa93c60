' Loads supplier price data into this import form, either from an Ixsatra XML export or from an
' Excel sheet, and sets which controls can be used for each import type. XmlPrezzi reads the XML
' into DsPExchange1 and cleans group names. It collects unknown sizes, unique models with one
' thumbnail each, and the color and group lists through LoadArrColoriGruppi, then checks the data
' version, matches the supplier and calls AnteprimaImport. ExcelPrezzi and butExcelOK_Click both
' go through ExcelData, which needs a file name and a sheet name and passes the load to
' LoadExcelDataWoodcarvings. SetControlEnableState reads TipoImport, so each load sets TipoImport
' before calling it with False, and the XML load calls it again with True once models were read.
Imports System.IO
Imports System.ComponentModel
Imports Microsoft.Win32
Imports Config
Imports System.Xml
Imports ExcelDataReader
Imports TabArticoli
Imports TabListePrezzi

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

#Region "imports"
    ''' <summary>
    ''' Shared by XmlPrezzi and the BackgroundWorker1 handlers, which both drive and finally fill
    ''' this bar.
    ''' </summary>
    Private WithEvents ProgressBarImp As System.Windows.Forms.ProgressBar
#End Region

    ''' <summary>
    ''' State is True once a file is loaded and False while loading or idle. The common defaults are
    ''' set first and the Select Case then overrides them per import type, so any new default must
    ''' go above the Select Case or it will undo those overrides. butSave, butSelectOK and
    ''' ButRejectIxsatra are always disabled here and must be enabled elsewhere.
    ''' </summary>
    Private Sub SetControlEnableState(ByVal State As Boolean)
        ' These three are switched off whatever State is, so a fresh load never leaves save or
        ' accept actions active from a previous import.
        Me.butSave.Enabled = False

        Me.butSelectOK.Enabled = False
        ButRejectIxsatra.Enabled = False
        Me.butCreaColori.Enabled = State
        Me.butCreaGruppi.Enabled = State
        Me.ComboFornitore.Enabled = True
        Me.RadioArticoliNuovi.Enabled = True
        Me.RadioSoloPrezzi.Enabled = True
        Me.RadioSoloPrezziCodProprio.Enabled = True
        Me.ComboListino.Enabled = True
        Me.ToolBarButton14.Enabled = Not State
        Me.MenuAttribuzioni.Enabled = Not State
        Me.labSostMis.Visible = True
        Me.txbSostMis.Visible = True

        ' The preview menu and button follow State only for the two price imports; every other
        ' type keeps them off.
        If TipoImport = "PrezziXml" Or TipoImport = "PrezziExcel" Then
            MenuAnteprimaImport.Enabled = State
            Me.ToolBarButton15.Enabled = State
        Else
            MenuAnteprimaImport.Enabled = False
            Me.ToolBarButton15.Enabled = False
        End If


        ' ToolBarButton16 follows State only for the XML price import and AltriImport.
        If TipoImport = "PrezziXml" Or TipoImport = "AltriImport" Then
            Me.ToolBarButton16.Enabled = State
        Else
            Me.ToolBarButton16.Enabled = False
        End If

        ' An empty TipoImport means nothing has been chosen yet, so the groups and grids are
        ' locked and the XML options panel is hidden regardless of State.
        Select Case TipoImport
            Case ""
                GroupFornitore.Enabled = False
                GroupMisure.Enabled = False
                DataGridColori.Enabled = False
                DataGridGruppi.Enabled = False
                butCreaGruppi.Enabled = False
                ToolBarButton10.Enabled = False
                PanelXmlOptions.Visible = False
            Case "PrezziXml"
                PanelXmlOptions.Visible = True
                GroupFornitore.Enabled = State
                GroupMisure.Enabled = False
                DataGridColori.Enabled = State
                DataGridGruppi.Enabled = State

                ' While a file is loaded (State True), the toolbar buttons that start the other
                ' import types are disabled; each case leaves its own start button enabled.
                ToolBarButton2.Enabled = Not State
                ToolBarButton3.Enabled = Not State
                ToolBarButton4.Enabled = Not State
                ToolBarButton5.Enabled = Not State
                ToolBarButton12.Enabled = Not State

                CheckOverwriteDesc.Enabled = True
                CheckNoUpdImages.Enabled = True
                CheckOverwriteProprieta.Enabled = True
                ToolBarButton10.Enabled = State
            Case "PrezziExcel"
                PanelXmlOptions.Visible = True
                GroupFornitore.Enabled = State
                GroupMisure.Enabled = False
                DataGridColori.Enabled = State
                DataGridGruppi.Enabled = State

                ToolBarButton1.Enabled = Not State
                ToolBarButton3.Enabled = Not State
                ToolBarButton4.Enabled = Not State
                ToolBarButton5.Enabled = Not State
                ToolBarButton12.Enabled = Not State

                CheckOverwriteDesc.Enabled = True
                CheckNoUpdImages.Enabled = False
                CheckOverwriteProprieta.Enabled = False
                ToolBarButton10.Enabled = False

            ' Only this case and ArticoliIxsatra enable the size group, and only this case ties it
            ' to State in the same way as the supplier group.
            Case "PrezziIxsatra"
                'carica articoli con prezzi da altro fornitore
                PanelXmlOptions.Visible = False

                GroupFornitore.Enabled = State
                GroupMisure.Enabled = State
                DataGridColori.Enabled = State
                DataGridGruppi.Enabled = State
                butCreaGruppi.Enabled = False


                ToolBarButton1.Enabled = Not State
                ToolBarButton2.Enabled = Not State
                ToolBarButton4.Enabled = Not State
                ToolBarButton5.Enabled = Not State
                ToolBarButton12.Enabled = Not State

                CheckOverwriteDesc.Enabled = True
                CheckNoUpdImages.Enabled = False
                CheckOverwriteProprieta.Enabled = False
                ToolBarButton10.Enabled = False


            Case "ArticoliIxsatra"

                PanelXmlOptions.Visible = False

                ' The group stays enabled while its inner supplier, mode and price-list controls
                ' are locked, so other controls inside the group remain usable for an article
                ' import.
                GroupFornitore.Enabled = True
                ComboFornitore.Enabled = False
                RadioArticoliNuovi.Enabled = False
                RadioSoloPrezzi.Enabled = False
                RadioSoloPrezziCodProprio.Enabled = False
                ComboListino.Enabled = False

                GroupMisure.Enabled = State
                DataGridColori.Enabled = State
                DataGridGruppi.Enabled = State
                butCreaGruppi.Enabled = False


                ToolBarButton1.Enabled = Not State
                ToolBarButton2.Enabled = Not State
                ToolBarButton3.Enabled = Not State
                ToolBarButton5.Enabled = Not State
                ToolBarButton12.Enabled = Not State

                CheckOverwriteDesc.Enabled = True
                CheckNoUpdImages.Enabled = False
                CheckOverwriteProprieta.Enabled = False
                ToolBarButton10.Enabled = False

            ' This case also hides the size-substitution label and box, which the common defaults
            ' above made visible.
            Case "AltriImport"

                PanelXmlOptions.Visible = True

                GroupFornitore.Enabled = State
                GroupMisure.Enabled = False
                DataGridColori.Enabled = State
                DataGridGruppi.Enabled = State
                butCreaGruppi.Enabled = False
                butCreaColori.Enabled = False
                ComboFornitore.Enabled = False


                ToolBarButton1.Enabled = Not State
                ToolBarButton2.Enabled = Not State
                ToolBarButton3.Enabled = Not State
                ToolBarButton4.Enabled = Not State
                ToolBarButton5.Enabled = Not State

                CheckOverwriteDesc.Enabled = True
                CheckNoUpdImages.Enabled = False
                CheckOverwriteProprieta.Enabled = False
                ToolBarButton10.Enabled = False
                labSostMis.Visible = False
                txbSostMis.Visible = False

        End Select

    End Sub

    ''' <summary>
    ''' The XML options panel is enabled exactly when the supplier group is. In ArticoliIxsatra the
    ''' group is forced on, so the panel is enabled even though it is hidden.
    ''' </summary>
    Private Sub GroupFornitore_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFornitore.EnabledChanged
        PanelXmlOptions.Enabled = GroupFornitore.Enabled
    End Sub

    ''' <summary>
    ''' Opens one XML file, rebuilds all temporary data and UI lists from it, and ends by calling
    ''' AnteprimaImport only if no exception and no unsupported version stopped it earlier.
    ''' </summary>
    Private Sub XmlPrezzi()
        'importa per i fornitori che hanno fatto l'export xml di Ixsatra
        Dim dr1 As DataRow
        Dim drEx As DataRow
        Dim arr1 As ArrayList
        Dim imgPos As Integer
        Dim Conta As Integer
        Dim stringInvalidChar As String
        Dim hashChange As Hashtable
        Dim Innerchar As Char
        Dim str As String
        Dim lvItem As ListViewItem
        Dim drExImg As DataRow
        Dim ms As MemoryStream
        Dim b() As Byte
        Dim version As Single


        ' TipoImport has to be set before ReadConfigurationByType and SetControlEnableState,
        ' because both depend on it.
        Me.TipoImport = "PrezziXml"
        Me.ReadConfigurationByType(TipoImport)

        'Carica dataset temporanea da File 
        OpenFileSource.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' A path remembered from the last successful load takes priority over the user's Documents
        ' folder.
        If Me.DefImportPath <> "" Then OpenFileSource.InitialDirectory = Me.DefImportPath
        OpenFileSource.Filter = "Xml files (*.xml)|*.xml"
        OpenFileSource.FilterIndex = 1
        OpenFileSource.RestoreDirectory = True
        OpenFileSource.Multiselect = False
        OpenFileSource.Title = "Xml Preise Datei"

        ' Cancelling the dialog returns before anything is cleared, so the previous import stays
        ' on screen.
        If OpenFileSource.ShowDialog() <> DialogResult.OK Then Return

        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor

        Me.ListBoxImport.Visible = False
        ListViewImport.Visible = True
        ' SetControlEnableState(False) switches off the color and group grids for this type, so
        ' they are turned back on right after the call.
        SetControlEnableState(False)
        Me.DataGridColori.Enabled = True
        Me.DataGridGruppi.Enabled = True
        DataGridTextBoxColumn2.Width = 0
        ' FindStringExact returns -1 when the configured price list is not in the combo, which
        ' leaves no price list selected.
        Me.ComboListino.SelectedIndex = Me.ComboListino.FindStringExact(Cfg.ReadCfg("ImpDefListino"))

        DsPExchange1.Clear()
        ListViewImport.Items.Clear()
        ImageSmall.Images.Clear()
        DsImport1.ImportMisure.Clear()

        ' The image list is detached while images are rebuilt and attached again only after a
        ' version check that allows the import to go on.
        ListViewImport.LargeImageList = Nothing
        ListViewImport.SmallImageList = Nothing

        Me.ToolBarButton1.Enabled = False

        Try
            ' Characters removed from group names: double quote, tab, asterisk, percent, plus,
            ' apostrophe, question mark, both slashes, colon and angle brackets.
            stringInvalidChar = """" & vbTab & "*%+'?\/:<>"
            hashChange = New Hashtable

            ' The dataset was cleared above, so ReadXml leaves only rows from this file.
            DsPExchange1.ReadXml(OpenFileSource.FileName)

            ArrColori = New ArrayList
            ArrColoriLingue = New ArrayList
            ArrGruppi = New ArrayList
            ArrGruppiLingue = New ArrayList
            arr1 = New ArrayList
            ' Loading the placeholder once makes a missing placeholder file throw here, into the
            ' Catch below, before any row is processed.
            Image.FromFile(NoBild).Dispose()


            ProgressBarImp.Value = 0
            ' The maximum is 1.2 times the row count, e.g. 100 rows give 120 while the loop steps
            ' only 100 times, and the bar is set to full once loading is done.
            ProgressBarImp.Maximum = DsPExchange1.ImportData.Rows.Count * 1.2
            ProgressBarImp.Step = 1

            imgPos = 0
            Conta = 0
            For Each drEx In DsPExchange1.ImportData.Rows
                ' Columns 6 to 20 are trimmed only when their text ends in a space; Trim then also
                ' removes leading spaces.
                For n As Integer = 6 To 20
                    If CStr(drEx(n)).EndsWith(" ") Then
                        drEx(n) = CStr(drEx(n)).Trim
                    End If
                Next
                ' Supplier code and data version are read from each of the first four rows, so the
                ' values of the fourth row, or of the last row when there are fewer, are the ones
                ' kept.
                If imgPos < 4 Then
                    Me.labRagioneSoc.Text = drEx("SupplierID").ToString
                    DataExportVersion = drEx("Version")
                    labDataExportVersion.Text = "Datenversion der Importdatei = " & DataExportVersion.ToString
                End If

                ' VarCulture picks the language column, e.g. GroupDeu; the cleaned name is written
                ' back into the row so later steps only see cleaned group IDs.
                If drEx("Group" & VarCulture) Is DBNull.Value = False Then
                    str = drEx("Group" & VarCulture).ToString
                    For Each Innerchar In stringInvalidChar
                        If str.IndexOf(Innerchar) > -1 Then
                            str = str.Replace(Innerchar, "")
                        End If
                    Next
                    If str <> CStr(drEx("Group" & VarCulture)) Then
                        ' Each original group name is recorded once, e.g. "Tische/Stühle" becomes
                        ' "TischeStühle", and the pairs are shown to the user after loading.
                        If hashChange(CStr(drEx("Group" & VarCulture))) Is Nothing Then
                            hashChange.Add(CStr(drEx("Group" & VarCulture)), str)
                        End If
                        drEx("Group" & VarCulture) = str
                    End If
                End If

                ' A size is added to ImportMisure only when it is in neither TabMisure nor
                ' ImportMisure already, so each unknown size appears exactly once.
                str = drEx("SizeID")
                'cerca prima tra le misure della dataset Ixsatra
                If Me.DsImport1.TabMisure.FindByID(str) Is Nothing Then
                    'se non trova prova con le misure della dataset temporanea
                    dr1 = Me.DsImport1.ImportMisure.FindByImportMisura(str)
                    'se non trova lo crea
                    If dr1 Is Nothing Then
                        dr1 = DsImport1.ImportMisure.NewRow
                        dr1("ImportMisura") = drEx("SizeID")
                        dr1("ImpCm") = drEx("SizeCm")
                        dr1("ImpInch") = drEx("SizeInch")
                        DsImport1.ImportMisure.Rows.Add(dr1)
                    End If
                End If

                str = drEx("ModelID")
                ' arr1 holds the model IDs seen so far, so each model gets one list entry even if
                ' it spans many color rows.
                If Not arr1.Contains(str) Then
                    arr1.Add(str)
                    ' The image index Conta stays in step with ImageSmall because every branch
                    ' below adds exactly one image per new model before Conta is incremented.
                    lvItem = New ListViewItem(drEx("ModelID").ToString & " " & drEx("Desc" & VarCulture).ToString & "  --> " & drEx("Group" & VarCulture).ToString, Conta)
                    Me.ListViewImport.Items.Add(lvItem)

                    'La campionatura!!
                    drExImg = DsPExchange1.ImportImage.FindByModelIDColorID(drEx("ModelID"), drEx("ModelID"))

                    If drExImg Is Nothing = False Then
                        If drExImg("FotoIco") Is DBNull.Value = False Then
                            b = CType(drExImg("FotoIco"), Byte())
                            ' An empty byte array, a null FotoIco or no matching image row all
                            ' fall back to the NoBild placeholder.
                            If b.Length > 0 Then
                                ms = New MemoryStream(b.Length)
                                ms.Write(b, 0, b.Length)
                                Me.ImageSmall.Images.Add(Image.FromStream(ms))
                                ms.Close()
                            Else
                                Me.ImageSmall.Images.Add(Image.FromFile(NoBild))
                            End If
                        Else
                            Me.ImageSmall.Images.Add(Image.FromFile(NoBild))
                        End If
                    Else
                        Me.ImageSmall.Images.Add(Image.FromFile(NoBild))
                    End If

                    Conta += 1
                End If


                ' Runs for every row, not only new models, so colors and groups of all rows are
                ' collected.
                LoadArrColoriGruppi(drEx)
                imgPos += 1

                ProgressBarImp.PerformStep()
            Next


            Me.labImportDataCount.Text = Conta.ToString & " Modelle"
            Me.Refresh()
            Dim AnteprimaImportMsg() As String = {"", "Check impotierte Datenversion"}

            ' Version checks: below 3 warns about missing model images, 3 up to below 4 warns
            ' about short descriptions, 5 up to below 6 is rejected, and 4 up to below 5 or 6 and
            ' above give no message.
            version = DataExportVersion
            Select Case version
                Case Is < 3
                    AnteprimaImportMsg(0) = "In dieser Datenversion fehlen die Modellbilder." & vbCrLf & _
                              "Fordern Sie eine aktuelle Datenversion vom Lieferanten an."
                Case Is < 4
                    AnteprimaImportMsg(0) = "Diese Datenversion enthält kurze Artikelbeschreibungen." & vbCrLf & _
                                "Fordern Sie eine aktuelle Datenversion vom Lieferanten an."
                Case Is >= 5
                    If version < 6 Then
                        AnteprimaImportMsg(0) = "Diese Datenversion wird von diesem Programm nicht unterstützt." & vbCrLf & _
                            "Installieren Sie die aktuelle Programmversion."
                    End If
            End Select


            ' A message with a version above 4 is fatal: everything loaded is cleared and the
            ' method returns, e.g. version 5.2 is rejected, while 2.5 only shows a warning and
            ' goes on.
            If AnteprimaImportMsg(0) <> "" Then
                If DataExportVersion > 4 Then
                    DsPExchange1.Clear()
                    ListViewImport.Items.Clear()
                    ImageSmall.Images.Clear()
                    Me.ToolBarButton1.Enabled = True
                    ProgressBarImp.Value = 0
                    MessageBox.Show(AnteprimaImportMsg(0), AnteprimaImportMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    MessageBox.Show(AnteprimaImportMsg(0), AnteprimaImportMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            ListViewImport.SmallImageList = Me.ImageSmall

            Me.ToolBarButton1.Enabled = True


            ' Supplier matching and enabling the controls happen only when at least one data row
            ' was read.
            If imgPos > 0 Then
                ' IsLoading is True only while the supplier combo selection is changed here.
                IsLoading = True
                Dim LieferantenGefunden As Boolean = False
                For Each drF As DataRow In DsImport1.Fornitori.Rows
                    ' The supplier code taken from the file is compared with CliForSiglaID; only
                    ' the first match is selected.
                    If CStr(drF("CliForSiglaID")) = labRagioneSoc.Text Then
                        ComboFornitore.SelectedIndex = ComboFornitore.FindString(CStr(drF("RagioneSoc")))
                        LieferantenGefunden = True
                        Exit For
                    End If
                Next
                IsLoading = False

                If LieferantenGefunden = False Then
                    MessageBox.Show("Der Lieferant mit dem Kürzel '" & labRagioneSoc.Text & "' ist in den Lieferantenstammdaten nicht vorhanden!" & vbCrLf & _
                                    "Geben Sie den Lieferanten neu ein, ergänzen Sie ihn mit dem Lieferantenkürzel, oder wählen Sie einen anderen Lieferanten", _
                                    "Lieferant konnte nicht ermitettel werden", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ComboFornitore.Focus()
                End If
                SetControlEnableState(True)
            End If

            ProgressBarImp.Value = ProgressBarImp.Maximum

            ' Keeps the folder of the chosen file, up to its last directory separator, as the
            ' starting folder for the next dialog.
            Me.DefImportPath = OpenFileSource.FileName.Substring(0, OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar))

            ' The user is told about every group name that was changed by the character cleaning
            ' above.
            If hashChange.Count > 0 Then
                Dim MessageInvChar(1) As String
                MessageInvChar(1) = "Änderung von Gruppenbeschreibungen"
                MessageInvChar(0) = "Folgende GruppenID's mussten wegen ungültiger Zeichen geändert werden (Gruppenbeschreibungen können Sie später jederzeit ändern)" & vbCrLf
                For Each h As DictionaryEntry In hashChange
                    MessageInvChar(0) &= vbCrLf & "[" & CStr(h.Key) & "] -> [" & CStr(h.Value) & "]"
                Next
                MessageBox.Show(MessageInvChar(0), MessageInvChar(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            Me.AnteprimaImport()

        Catch ex As Exception
            ' On any exception the load button is enabled again and the message is shown; data
            ' already read is not cleared.
            Me.ToolBarButton1.Enabled = True
            MsgBox(ex.Message)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one image per data row to ImageSmall, looking each row up by model and color instead of
    ''' by model only as XmlPrezzi does.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Loads the placeholder once, so a missing file fails before the loop.
        Image.FromFile(NoBild).Dispose()

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim imgPos As Integer = 0
        Dim drExImg As DataRow
        Dim ms As MemoryStream
        Dim b() As Byte
        Dim ImgCol As String
        Dim drEx As DataRow

        For Each drEx In DsPExchange1.ImportData.Rows
            drExImg = DsPExchange1.ImportImage.FindByModelIDColorID(drEx("ModelID").ToString, drEx("ColorID").ToString)

            If Not drExImg Is Nothing Then
                ImgCol = "FotoCol"
                ' The color photo is preferred and FotoIco is the fallback; the placeholder is
                ' added only when both are null.
                If drExImg(ImgCol) Is DBNull.Value Then ImgCol = "FotoIco"
                If drExImg(ImgCol) Is DBNull.Value = False Then
                    b = CType(drExImg(ImgCol), Byte())
                    ' With an empty byte array, or with no image row at all, no image is added for
                    ' that row.
                    If b.Length > 0 Then
                        ms = New MemoryStream(b.Length)
                        ms.Write(b, 0, b.Length)
                        Me.ImageSmall.Images.Add(Image.FromStream(ms))
                        ms.Close()
                    End If
                Else
                    Me.ImageSmall.Images.Add(Image.FromFile(NoBild))
                End If

            End If


            imgPos += 1
            ' Progress is reported every 10 rows with the row count passed as the percentage
            ' value, e.g. after 30 rows the value is 30.
            If imgPos Mod 10 = 0 Then
                worker.ReportProgress(imgPos)
            End If
            ' Cancellation is checked after each row, so the row in progress is finished first.
            If worker.CancellationPending Then
                Exit Sub
            End If
        Next
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim iProg As Integer = e.ProgressPercentage
        ' Values above the bar's maximum are ignored so that setting Value cannot go out of range.
        If iProg <= ProgressBarImp.Maximum Then ProgressBarImp.Value = iProg
    End Sub

    ''' <summary>
    ''' Runs after completion or cancellation, attaching the image list and filling the bar in
    ''' either case.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.ListViewImport.SmallImageList = Me.ImageSmall
        ProgressBarImp.Value = ProgressBarImp.Maximum
        Me.ToolBarButton1.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps ArrColori and ArrColoriLingue in step, as well as ArrGruppi and ArrGruppiLingue: a new
    ''' ID adds one entry to each list of its pair, at the same index.
    ''' </summary>
    Private Sub LoadArrColoriGruppi(ByVal drEx As DataRow)
        If Not ArrColori.Contains(CStr(drEx("ColorID"))) Then
            ArrColori.Add(CStr(drEx("ColorID")))
            ArrColoriLingue.Add(StringArrColoriGruppi(CStr(drEx("ColorID")), drEx, "Color"))
        End If
        ' Groups are compared on the trimmed name, while the untrimmed name is passed on to build
        ' the language string.
        If Not ArrGruppi.Contains(CStr(drEx("Group" & VarCulture)).Trim) Then
            ArrGruppi.Add(CStr(drEx("Group" & VarCulture)).Trim)
            ArrGruppiLingue.Add(StringArrColoriGruppi(CStr(drEx("Group" & VarCulture)), drEx, "Group"))
        End If
    End Sub
    ''' <summary>
    ''' Builds the five names in the order Ita, Deu, Eng, Esp, Fra joined by "|", using ID for any
    ''' empty or null column, e.g. ID "RED" with only ColorDeu empty gives
    ''' "Rosso|RED|Red|Rojo|Rouge".
    ''' </summary>
    Private Function StringArrColoriGruppi(ByVal ID As String, ByVal drEx As DataRow, ByVal ColGrup As String) As String
        Dim arr() As String = New String() {"Ita", "Deu", "Eng", "Esp", "Fra"}
        Dim d As String = ""

        For n As Integer = 0 To arr.Length - 1

            Dim str As String
            If drEx(ColGrup & arr(n)) Is DBNull.Value OrElse CStr(drEx(ColGrup & arr(n))) = "" Then
                str = ID
            Else
                str = drEx(ColGrup & arr(n))
            End If
            If n > 0 Then d &= "|" & str Else d &= str

        Next

        Return d

    End Function

    ''' <summary>
    ''' Only picks the file; the actual load runs in ExcelData, and the folder is remembered only
    ''' when the chosen name ends in .xls or .xlsx.
    ''' </summary>
    Private Sub ExcelPrezzi()

        ' Cleared first so that a cancelled dialog leaves no earlier file name for
        ' butExcelOK_Click to reload.
        ExcelFileName = ""

        OpenFileSource.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If Me.DefImportPath <> "" Then OpenFileSource.InitialDirectory = Me.DefImportPath
        OpenFileSource.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileSource.FilterIndex = 1
        OpenFileSource.RestoreDirectory = True
        OpenFileSource.Multiselect = False
        OpenFileSource.Title = "Excel Preise Datei"

        If OpenFileSource.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' The extension test is case-sensitive, so a name ending in .XLS is not loaded.
        If OpenFileSource.FileName.EndsWith(".xls") Or OpenFileSource.FileName.EndsWith(".xlsx") Then
            ExcelFileName = OpenFileSource.FileName
            ExcelData(ExcelFileName)
            Me.DefImportPath = OpenFileSource.FileName.Substring(0, OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar))
        End If

    End Sub

    Private Sub butExcelOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExcelOK.Click

        ' Loads the stored file again, e.g. after the sheet name was changed; with an empty name
        ' only the form is reset.
        ExcelData(ExcelFileName)

    End Sub

    ''' <summary>
    ''' Resets the form for an Excel price import and loads data only when both a file name and a
    ''' sheet name are given.
    ''' </summary>
    Private Sub ExcelData(ByVal ExcelFileName As String)
        Dim ErrMsg As String

        Me.TipoImport = "PrezziExcel"
        Me.ReadConfigurationByType(TipoImport)
        Me.ListBoxImport.Visible = True
        ListViewImport.Visible = False

        Me.ListBoxImport.Items.Clear()
        SetControlEnableState(False)
        DataGridColori.Enabled = True
        DataGridGruppi.Enabled = True
        DataGridTextBoxColumn2.Width = 0
        Me.ComboListino.SelectedIndex = Me.ComboListino.FindStringExact(Cfg.ReadCfg("ImpDefListino"))

        If ExcelFileName <> "" And Me.txbSheetName.Text <> "" Then
            ' LoadExcelDataWoodcarvings returns an empty string on success and an error text
            ' otherwise; the preview is built only on success.
            ErrMsg = LoadExcelDataWoodcarvings(ExcelFileName)
            If ErrMsg = "" Then
                AnteprimaImport()
            Else
                MessageBox.Show(ErrMsg, "Excel Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub



End Class
