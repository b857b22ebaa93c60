' Loads supplier import data into the import form from four sources: an Excel worksheet read
' through OLE DB, a hand-off to the AltriImport dialog, an Ixsatra price file paired with its
' PRETAB.TXT, and an Ixsatra article export. Every path fills form-wide state: the list box of
' import lines, the colour and group lists (ArrColori, ArrColoriLingue, ArrGruppi,
' ArrGruppiLingue), ArrImportListe and tables in DsImport1 or DsPExchange1. Each path then selects
' a supplier in ComboFornitore and calls SetControlEnableState(True), so later steps only become
' available once a read has finished. The text readers ask for a code page through CodePageForm
' and offer a retry when the encoding is not supported. The Excel reader collects row errors
' through BuildErrMsg and returns them to its caller.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports System.IO
Imports ExcelDataReader

Imports Simosoft.Controls

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the sheet named in txbSheetName row by row into DsPExchange1.ImportData. It then lists
    ''' each accepted row, registers unknown sizes in ImportMisure and selects the supplier. The
    ''' returned string holds the row messages, one per line, capped by BuildErrMsg. Open and read
    ''' failures are shown in a message box.
    ''' </summary>
    Private Function LoadExcelDataWoodcarvings(ByVal ExcelFileName As String) As String

        Dim ErrMsg As String = ""
        Dim ImportDataRow As DataRow

        '----- Bereinigungen
        DsPExchange1.Clear()
        ' ImportMisure only holds sizes registered by this run, so the lookup further down adds
        ' each unknown size once.
        DsImport1.ImportMisure.Clear()

        ' variables
        Dim ErrMsgColCount As Integer = 0
        Dim LocRowCount As Integer = 1
        Dim ExcLinNum As Integer = 2
        ' Column names in sheet order; the column index i alone picks the target field, so the
        ' sheet must keep this layout. Indices 5-9 are descriptions, 10-14 colours and 15-19
        ' groups, each in Deu, Ita, Eng, Esp, Fra order.
        Dim ExcTitel As String() = {"SupplierID", "ModelID", "SizeID", "Price", "Valuta", "DescDeu", "DescIta", "DescEng", "DescEsp", "DescFra",
                    "ColorDeu", "ColorIta", "ColorEng", "ColorEsp", "ColorFra",
                    "GroupDeu", "GroupIta", "GroupEng", "GroupEsp", "GroupFra",
                    "SizeCm", "SizeInch"}
        Dim ArrLingue As String() = {"Deu", "Ita", "Eng", "Esp", "Fra"}
        Dim IndLang As Integer = 0
        ' Turns the position of VarCulture among the five languages into its description column
        ' index. Example: "Ita" is position 1, so IndLang = 6, and its colour and group columns
        ' are 11 and 16.
        For i As Integer = 0 To ArrLingue.Length - 1
            If ArrLingue(i).IndexOf(VarCulture) > -1 Then
                IndLang = i + 5
                Exit For
            End If
        Next

        ' The extension after the last dot picks the provider: .xlsx uses ACE 12.0 and every other
        ' extension uses Jet 4.0. A name without a dot makes Substring throw here, before the Try.
        Dim ExcFilnKind As String = ExcelFileName.Substring(ExcelFileName.LastIndexOf("."c)).ToLower
        Dim StrProvider As String = "provider=Microsoft.Jet.OLEDB.4.0;data source="
        If ExcFilnKind = ".xlsx" Then StrProvider = "provider=Microsoft.ACE.OLEDB.12.0;data source="
        ' The first nine characters of the ComboExcelProp selection become the Extended Properties
        ' value of the connection string.
        Dim StrExcelConn As String = StrProvider + ExcelFileName + ";Extended properties=" & ComboExcelProp.Text.Substring(0, 9) & ";"
        ' Appending "$" to the sheet name addresses the whole worksheet in Jet/ACE SQL.
        Dim ExcelCmd As String = "select * from [" + txbSheetName.Text + "$]"
        Dim ExcelConn As OleDbConnection = New OleDbConnection(StrExcelConn)
        Dim ExcOleDbCmd As OleDbCommand = New OleDbCommand(ExcelCmd, ExcelConn)
        Dim ExcReader As OleDbDataReader


        Try
            ExcelConn.Open()
            ExcReader = ExcOleDbCmd.ExecuteReader

            While ExcReader.Read

                ' FieldCount is the same for every row, so in effect the check below validates the
                ' sheet layout on the first row.
                Dim NumCols As Integer = ExcReader.FieldCount()

                ' With 20 columns the sheet ends at GroupFra; with 22 it also carries SizeCm and
                ' SizeInch. The throw jumps to the Catch below, rows already accepted stay in
                ' ImportData, and this assignment replaces any row messages gathered until now.
                If NumCols < 20 Or NumCols > 22 Then
                    ErrMsg = "ungültige Exceltabelle: Feldanzahl =" &
                        NumCols.ToString + " anstatt 20 bis 22!"
                    Throw New Exception(ErrMsg)
                End If
                Dim ExcRowOk As Boolean = True
                Dim SelColArr(NumCols - 1) As Object
                ' The new row is added only if no checked column fails; a failing column leaves
                ' the loop early and the row is dropped.
                ImportDataRow = DsPExchange1.ImportData.NewRow
                ' Column 0 of ImportData receives the running number of accepted rows.
                ImportDataRow(0) = LocRowCount

                For i As Integer = 0 To NumCols - 1
                    Select Case i
                        Case 0
                            ' Each non-null supplier code overwrites labRagioneSoc, so after the
                            ' loop it shows the code of the last row that had one. That value is
                            ' then used to find the supplier.
                            If ExcReader(i) IsNot DBNull.Value Then
                                Me.labRagioneSoc.Text = CStr(ExcReader(i))
                                ImportDataRow(ExcTitel(i)) = CStr(ExcReader(i))
                            Else
                                ExcRowOk = False
                                BuildErrMsg("ungültiger Lieferantenkürzel in der Zeile " + ExcLinNum.ToString,
                                                ErrMsg, ErrMsgColCount)
                                Exit For
                            End If
                        Case 1, 2
                            If ExcReader(i) IsNot DBNull.Value Then
                                Dim TmpField As String = CStr(ExcReader(i))
                                ' Double quotes in model or size codes become spaces and the
                                ' result is trimmed. Example: 12" becomes 12. Codes without quotes
                                ' are stored as read.
                                If TmpField.IndexOf(""""c) > -1 Then
                                    Dim tmpStr As String = TmpField.Replace(""""c, " "c)
                                    ImportDataRow(ExcTitel(i)) = tmpStr.Trim
                                Else
                                    ImportDataRow(ExcTitel(i)) = CStr(ExcReader(i))
                                End If
                            Else
                                ExcRowOk = False
                                BuildErrMsg("ungültiger Modellkodex oder Masskodex in der Zeile " + ExcLinNum.ToString,
                                                ErrMsg, ErrMsgColCount)
                                Exit For
                            End If
                        Case 3
                            ' A missing price is stored as 0 instead of rejecting the row.
                            If ExcReader(i) IsNot DBNull.Value Then
                                ImportDataRow(ExcTitel(i)) = ExcReader(i)
                            Else
                                ImportDataRow(ExcTitel(i)) = 0
                            End If

                        ' Only the description, colour and group columns of the VarCulture
                        ' language are mandatory; the other languages fall to Case Else and may be
                        ' null. Select Case runs the first matching branch, so Cases 0 to 3 take
                        ' precedence over any equal value here.
                        Case IndLang, IndLang + 5, IndLang + 10
                            If ExcReader(i) IsNot DBNull.Value AndAlso
                                CStr(ExcReader(i)) <> "" Then
                                ImportDataRow(ExcTitel(i)) = ExcReader(i)
                                ' The colour text in the user language is also written to ColorID.
                                If i = IndLang + 5 Then
                                    ImportDataRow("ColorID") = ExcReader(i)
                                End If
                            Else
                                ExcRowOk = False
                                BuildErrMsg("ungültige Beschreibung, Ausführung oder Gruppe in der Zeile " + ExcLinNum.ToString,
                                            ErrMsg, ErrMsgColCount)
                                Exit For
                            End If
                        Case Else
                            ' Valuta, the other language columns, SizeCm and SizeInch are copied
                            ' as read, including DBNull.
                            ImportDataRow(ExcTitel(i)) = ExcReader(i)
                    End Select
                Next

                ' Every accepted row starts with Version 0.
                If ExcRowOk Then
                    ImportDataRow("Version") = 0
                    DsPExchange1.ImportData.Rows.Add(ImportDataRow)
                    LocRowCount += 1
                End If

                ' Rejected rows are counted too, so messages keep pointing at the right sheet row.
                ExcLinNum += 1

            End While

            ExcReader.Close()


        Catch ex As Exception
            ' Open, provider, sheet-name and column-count failures all end here. Of these, only
            ' the column-count text also reaches the returned ErrMsg.
            MsgBox(ex.Message & vbCrLf & "Versuche es mit einer anderen Excel Datei.")
        Finally
            ' Closing in Finally releases the connection on both success and failure.
            ExcelConn.Close()
        End Try

        ' jetzt DsImporExchange sind da Daten verfüggbar
        If DsPExchange1.ImportData.Rows.Count > 0 Then

            ' Fresh lists drop entries from any earlier import; LoadArrColoriGruppi refills them
            ' row by row below.
            ArrColori = New ArrayList()
            ArrColoriLingue = New ArrayList()
            ArrGruppi = New ArrayList()
            ArrGruppiLingue = New ArrayList()

            For Each cDr As DataRow In DsPExchange1.ImportData.Rows
                ' Each list box line shows model, description, size and colour in the VarCulture
                ' language, followed by "-->" and the group.
                Me.ListBoxImport.Items.Add(CStr(cDr("ModelID")) + " " +
                                            CStr(cDr("Desc" + VarCulture)) + " " + CStr(cDr("SizeID")) + " " +
                                            CStr(cDr("Color" + VarCulture)) + " --> " +
                                            cDr("Group" + VarCulture).ToString)

                Dim TmResvMisuraID As String = CStr(cDr("SizeID"))
                Dim ResTmResvMisuraRow As DataRow
                Dim ResImpMisuraRow As DataRow

                ' versucht ID vom TaValMisure(TabMisure) für MisureID zu finden
                ResTmResvMisuraRow = DsImport1.TabMisure.FindByID(TmResvMisuraID)
                ' Three-way size lookup: a size found in TabMisure needs nothing, a size already
                ' in ImportMisure needs nothing, and any other size gets a new ImportMisure row.
                ' Example: two rows with the same unknown SizeID create one entry, on the first of
                ' them.
                If ResTmResvMisuraRow Is Nothing Then
                    ' ResTmResvMisuraRow ist nichts
                    ' -> nicht im TabMisure, jetzt schauen ob im ImportMisure vorhanden ist
                    ResImpMisuraRow = DsImport1.ImportMisure.FindByImportMisura(TmResvMisuraID)
                    If ResImpMisuraRow Is Nothing Then
                        ' ResImpMisuraRow ist nichts 
                        ' -> nicht weder im TabMisure noch im ImportMisure vorhanden: den import anlegen.
                        ' Anlegen der temporären Referenzmisure
                        ResImpMisuraRow = DsImport1.ImportMisure.NewRow
                        ResImpMisuraRow("ImportMisura") = cDr("SizeID")
                        ' SizeCm and SizeInch come from sheet columns 20 and 21; a 20-column sheet
                        ' never set them on the row.
                        ResImpMisuraRow("ImpCm") = cDr("SizeCm")
                        ResImpMisuraRow("ImpInch") = cDr("SizeInch")
                        DsImport1.ImportMisure.Rows.Add(ResImpMisuraRow)
                    End If
                End If

                ' Adds this row's colour and group to the shared lists.
                LoadArrColoriGruppi(cDr)

            Next

            ' Lieferant suchen und auswählen
            IsLoading = True
            ' Resetting to -1 first makes the next assignment a real change even when the same
            ' supplier was selected before. FindString matches by prefix; with no match the index
            ' stays -1 and no supplier is selected.
            ComboFornitore.SelectedIndex = -1
            ComboFornitore.SelectedIndex = ComboFornitore.FindString(Me.labRagioneSoc.Text)
            IsLoading = False

            ' wenn nichts gefunden
            If Me.ComboFornitore.Text = "" Then
                MessageBox.Show("Der Lieferant '" + Me.labRagioneSoc.Text +
                                "' ist in den Lieferantenstammdaten nicht vorhanden " +
                                "oder es fehlt der Lieferantenkürzel!" & vbCrLf +
                                "Geben Sie den Lieferanten neu ein, ergänzen Sie ihn mit dem Lieferantenkürzel, " +
                                "oder wählen Sie einen anderen Lieferanten", "Lieferant konnte nicht ermitettel werden",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Focus moves to the supplier combo so the user can pick one by hand.
                Me.ComboFornitore.Focus()
            End If


            ' Controls are enabled only when at least one row was accepted; otherwise they keep
            ' their previous state.
            SetControlEnableState(True)

        End If

        ' The messages are returned whether or not any row was imported.
        Return ErrMsg

    End Function

    ''' <summary>
    ''' Appends NewErr to ErrMsg on a new line and counts the call in ErrMsgCount, which the caller
    ''' must keep between calls. Calls 1-30 (counts 0-29) add their text, the 31st adds " .... und
    ''' mehr!" once, and later calls only raise the count.
    ''' </summary>
    Private Sub BuildErrMsg(ByVal NewErr As String, ByRef ErrMsg As String, ByRef ErrMsgCount As Integer)
        Dim maxErrMsg As Integer = 30
        If ErrMsgCount < maxErrMsg Then
            ErrMsg += vbCrLf + NewErr
        ElseIf ErrMsgCount = maxErrMsg Then
            ErrMsg += vbCrLf + " .... und mehr!"
        End If
        ErrMsgCount += 1

    End Sub

    ''' <summary>
    ''' Hands a copy of DsImport1 and the default path to the AltriImport dialog. When that dialog
    ''' reports Step3_OK, this method merges its tables back, selects supplier RagioneSocFor, lists
    ''' ImportLines and preselects the default group.
    ''' </summary>
    Private Sub AltriImport()
        TipoImport = "AltriImport"
        ReadConfigurationByType(TipoImport)

        Dim AltroImpForm As AltriImport = New AltriImport
        ' Because these three tables are cleared before the Merge, the dialog's dataset receives
        ' them without rows.
        DsImport1.AImportCampi.Clear()        ' neu laden
        DsImport1.ImportColori.Clear()        ' neu laden
        DsImport1.ImportMisure.Clear()        ' neu laden
        AltroImpForm.DsImport.Merge(DsImport1)                  ' übernimmt beide import Tabellen ins neue Formular
        AltroImpForm.DefImportPath = DefImportPath              ' übernimmt Default-Pfad
        AltroImpForm.ShowDialog()                               ' die Datei bestimmen
        ' The path is read back even when the dialog was not completed.
        DefImportPath = AltroImpForm.DefImportPath              ' zurückholen Default-Pfad

        If AltroImpForm.Step3_OK Then                             ' requestet Einstellungen vom user sind vorhanden, import-datei kann eingescannt werden
            DefImportPath = AltroImpForm.DefImportPath          ' zurückholen Default-Pfad

            ' A width of 0 hides this grid column for this import type.
            Me.DataGridTextBoxColumn2.Width = 0
            Me.ListBoxImport.Visible = True
            Me.ListViewImport.Visible = False

            Me.DataGridColori.Enabled = True
            Me.GroupFornitore.Enabled = True

            ' The handler is detached during the Merge so that TblColori_ColumnChanged does not
            ' run for merged values; it is reattached right after.
            RemoveHandler DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged
            DsImport1.Merge(AltroImpForm.DsImport)
            AddHandler DsImport1.ImportColori.ColumnChanged, AddressOf TblColori_ColumnChanged

            Me.ComboFornitore.SelectedIndex = -1
            Me.ComboFornitore.SelectedIndex = ComboFornitore.FindString(AltroImpForm.RagioneSocFor)
            Me.labRagioneSoc.Text = AltroImpForm.RagioneSocFor


            'Einlesen der Import Datei - table-strucktur is fix!
            ProgressBarImp.Value = 0
            ' The bar maximum is the line count, and PerformStep advances it by the bar's Step
            ' value per line.
            ProgressBarImp.Maximum = AltroImpForm.ImportLines.Count
            Dim ImportLine As String
            For LineNum As Integer = 0 To AltroImpForm.ImportLines.Count - 1
                ImportLine = AltroImpForm.ImportLines(LineNum)
                Me.ListBoxImport.Items.Add(ImportLine)
                Me.ProgressBarImp.PerformStep()
            Next

            'Einlesegruppe vorpositionieren
            If DefImportGruppo <> "" Then
                ' Only the first group row whose GruppoID equals DefImportGruppo is marked Selez,
                ' and it becomes current through the binding context.
                For i As Integer = 0 To DataViewImportGruppi.Count - 1
                    Dim GruRowV As DataRowView = DataViewImportGruppi(i)
                    If CStr(GruRowV("GruppoID")) = DefImportGruppo Then
                        GruRowV("Selez") = True
                        Me.BindingContext(DataViewImportGruppi).Position = i
                        Exit For
                    End If
                Next
            End If

            ' The label shows how many lines the dialog delivered.
            labImportDataCount.Text = AltroImpForm.ImportLines.Count.ToString & " Einträge"
            SetControlEnableState(True)

        End If

    End Sub

    Private Function PreiseTabelle(TabPath As String, SelectedCodePage As Integer) As Boolean
        Dim Erfolg As Boolean = False

        Dim FStreamImport As StreamReader = Nothing


        Try
            Dim ResidueStr As String = ""

            ' ImportRLines serves as the zero-based line index for the Select Case.
            ImportRLines = 0
            FStreamImport = New StreamReader(TabPath, Encoding.GetEncoding(SelectedCodePage))
            If FStreamImport IsNot Nothing Then
                Dim ImportLine As String
                While FStreamImport.Peek() <> -1

                    ImportLine = FStreamImport.ReadLine()

                    Select Case ImportRLines
                        Case 0           ' mittente
                            Me.labRagioneSoc.Text = ImportLine
                        Case 7
                            ImportLine = ImportLine.Replace(""""c, " "c)
                            ResidueStr = ImportLine
                            ResidueStr = ResidueStr.Substring(0, ResidueStr.Length - 1)
                        Case 8

                        Case 9
                            ArrImportListe = New ArrayList()
                            ArrImportListe.Add(ImportLine)
                        Case 6
                            ' Codice Nazione
                    End Select

                    ImportRLines += 1

                End While

                ' hole die verfüggbare Farben aus die Preiseliste
                ArrColori = New ArrayList()
                ' This path fills only the colour lists; both group lists stay empty.
                ArrColoriLingue = New ArrayList()
                ArrGruppi = New ArrayList()
                ArrGruppiLingue = New ArrayList()

                Dim strArr As String() = ResidueStr.Split(";"c)
                For i As Integer = 0 To strArr.Length - 1
                    ArrColori.Add(strArr(i).Trim)
                    ' Each trimmed colour is repeated five times, joined by '|'. Example: " Rosso
                    ' " gives "Rosso" and "Rosso|Rosso|Rosso|Rosso|Rosso".
                    ArrColoriLingue.Add(strArr(i).Trim + "|" + strArr(i).Trim + "|" + strArr(i).Trim + "|" +
                                        strArr(i).Trim + "|" + strArr(i).Trim)
                Next


                ' Lieferant suchen und auswählen
                Dim IxsatraLiefKz As String = Me.labRagioneSoc.Text.Split(" "c)(0)
                Me.ComboFornitore.SelectedIndex = -1
                Me.ComboFornitore.SelectedIndex = ComboFornitore.FindString(IxsatraLiefKz)
                If Me.ComboFornitore.Text = "" Then
                    MessageBox.Show("Der Lieferant '" + Me.labRagioneSoc.Text +
                                    "' ist in den Lieferantenstammdaten nicht vorhanden " +
                                    "oder es fehlt der Lieferantenkürzel!" & vbCrLf +
                                    "Geben Sie den Lieferanten neu ein, ergänzen Sie ihn mit dem Lieferantenkürzel, " +
                                    "oder wählen Sie einen anderen Lieferanten", "Lieferant konnte nicht ermitettel werden",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.ComboFornitore.Focus()
                End If

                ' Success is reported even when no supplier matched, so the caller still lists the
                ' prices and the user picks the supplier.
                Erfolg = True
            End If

        Catch ex As Exception
            MsgBox("PreiseTabelle(): " + ex.Message)
        Finally
            ' The reader is closed on every path.
            If FStreamImport IsNot Nothing Then FStreamImport.Close()
        End Try

        Return Erfolg

    End Function

    ''' <summary>
    ''' Imports an Ixsatra price file. The user picks a file whose name ends in PREISE.TXT, and
    ''' PRETAB.TXT must sit in the same folder. An optional language prefix in the file name sets
    ''' IxsatraPrezziLingua. A loop over code pages then reads PRETAB through PreiseTabelle and
    ''' lists the PREISE lines.
    ''' </summary>
    Private Sub IxsatraPrezzi()

        TipoImport = "PrezziIxsatra"
        ReadConfigurationByType(TipoImport)

        ' The dialog starts in the user's documents folder unless an earlier import stored
        ' DefImportPath.
        OpenFileSource.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If DefImportPath <> "" Then OpenFileSource.InitialDirectory = DefImportPath
        OpenFileSource.Filter = "txt files (*.txt)|*.txt"
        OpenFileSource.FilterIndex = 1
        OpenFileSource.RestoreDirectory = True
        OpenFileSource.Multiselect = False
        OpenFileSource.Title = "Ixsatra Preise Datei"
        OpenFileSource.FileName = "PREISE.TXT"

        ' Only OK with a name ending in PREISE.TXT, in any case, continues; any other choice ends
        ' the method silently.
        Dim DlgResult As DialogResult = OpenFileSource.ShowDialog()

        ' prüft ob die richtige Datei ausgesucht wurde, muss Preise sein
        If DlgResult = DialogResult.OK AndAlso OpenFileSource.FileName.ToUpper.EndsWith("PREISE.TXT") Then

            ' prüft ob es die Datei 'pretab.txt' im selben Ordner gibt
            Dim PreTabPath As String = OpenFileSource.FileName.Substring(0, OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
            PreTabPath += "PRETAB.TXT"
            ' A missing PRETAB.TXT stops the import before any form state is changed.
            If Not System.IO.File.Exists(PreTabPath) Then
                MsgBox("Kann die Datei '" + PreTabPath + "' nicht finden!")
                Return
            End If


            Dim SelectedCodePage As Integer


            ' The name ends with PREISE.TXT, so it has at least ten characters and these six
            ' always exist. Example: ITAPREISE.TXT gives ITAPRE, which maps to Ita. A plain
            ' PREISE.TXT matches no language and leaves IxsatraPrezziLingua unchanged.
            Dim locIxsatraPrezziLingua As String = OpenFileSource.FileName.Substring(OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1, 6)
            If locIxsatraPrezziLingua.ToUpper.StartsWith("DEU") Or
                locIxsatraPrezziLingua.ToUpper.StartsWith("ITA") Or
                locIxsatraPrezziLingua.ToUpper.StartsWith("ENG") Or
                locIxsatraPrezziLingua.ToUpper.StartsWith("ESP") Or
                locIxsatraPrezziLingua.ToUpper.StartsWith("FRA") Then
                Select Case locIxsatraPrezziLingua.Substring(0, 3).ToUpper
                    Case "DEU"
                        IxsatraPrezziLingua = "Deu"
                    Case "ITA"
                        IxsatraPrezziLingua = "Ita"
                    Case "ENG"
                        IxsatraPrezziLingua = "Eng"
                    Case "ESP"
                        IxsatraPrezziLingua = "Esp"
                    Case "FRA"
                        IxsatraPrezziLingua = "Fra"
                End Select
                ' This notice only appears when one of the five prefixes matched.
                MessageBox.Show("Die Artikelbeschreibungen werden in der Sprache '" + IxsatraPrezziLingua + "' übernommen!",
                                "eigene Sprachdefinition", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            ' Counters, list and colour table are reset before reading. The colour and group grids
            ' and their checkbox columns become editable, while the other controls stay disabled
            ' until a read completes.
            ImportRLines = 0
            ImportErr = False
            Me.ListBoxImport.Visible = True
            Me.ListViewImport.Visible = False
            Me.ListBoxImport.Items.Clear()
            DsImport1.ImportColori.Clear()
            SetControlEnableState(False)
            DataGridColori.Enabled = True
            DataGridGruppi.Enabled = True
            DataGridBoolColumn1.ReadOnly = False
            DataGridBoolColumn2.ReadOnly = False

            Dim CodePageForm As CodePageForm = New CodePageForm
            Dim ErrorStr As String = ""
            ' Each pass shows CodePageForm again. An ErrorStr from the previous pass first asks
            ' Retry or Cancel, and Cancel leaves the loop. Only an unsupported code page while
            ' opening PREISE repeats the loop; every other outcome leaves it.
            While True
                If ErrorStr <> "" Then
                    If MessageBox.Show(ErrorStr, "Ixsatra Preise einlesen",
                                       MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation,
                                        MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                        Exit While
                    Else
                        ErrorStr = ""
                    End If
                End If

                CodePageForm.ShowDialog()
                SelectedCodePage = CodePageForm.ImportCodePage
                Try
                    ' PreiseTabelle handles its own errors and returns False, which ends the loop
                    ' here.
                    If Not PreiseTabelle(PreTabPath, SelectedCodePage) Then Exit While
                Catch ex As NotSupportedException
                    ErrorStr = "Code page " + CStr(SelectedCodePage) + ": " + ex.Message + vbCrLf +
                               "mit einem anderen Zeichensatz versuchen?"
                    Continue While
                Catch ex As Exception
                    Exit While
                End Try

                Me.Refresh()
                ' Preselects the price list named by the ImpDefListino setting, by exact match.
                Me.ComboListino.SelectedIndex = ComboListino.FindStringExact(Cfg.ReadCfg("ImpDefListino"))

                Dim FileImportName As String = OpenFileSource.FileName
                Dim ImportLine As String

                Dim FStreamImport As StreamReader = Nothing
                Try

                    'riapro e leggo tutto il file dalla locazione iniziale
                    Try
                        ' PREISE is opened with the same code page. A NotSupportedException sets
                        ' ErrorStr, and Continue While restarts the loop after the Finally has
                        ' run.
                        FStreamImport = New StreamReader(FileImportName, Encoding.GetEncoding(SelectedCodePage))
                    Catch ex As NotSupportedException
                        ErrorStr = "Code page " + CStr(SelectedCodePage) + ": " + ex.Message + vbCrLf +
                                    "mit einem anderen Zeichensatz versuchen?"
                        Continue While
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Ixsatra Preise einlesen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit While
                    End Try

                    If FStreamImport IsNot Nothing Then
                        While FStreamImport.Peek <> -1
                            ImportLine = FStreamImport.ReadLine
                            ' Only lines longer than ten characters are listed and counted;
                            ' shorter lines are dropped.
                            If ImportLine.Length > 10 Then
                                Me.ListBoxImport.Items.Add(ImportLine)
                                ImportRLines += 1
                            End If
                        End While
                        SetControlEnableState(True)
                    End If

                    ' The folder is stored without a trailing separator and becomes the start
                    ' folder next time.
                    DefImportPath = OpenFileSource.FileName.Substring(0, OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar))

                    ' One complete read ends the retry loop.
                    Exit While

                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit While
                Finally
                    If FStreamImport IsNot Nothing Then FStreamImport.Close()
                End Try

            End While

        End If
    End Sub

    ''' <summary>
    ''' Imports an Ixsatra article export. The supplier with ID 0 must exist. After a code page is
    ''' chosen, the file is streamed: lines starting with '@' set the number range, colours and
    ''' price lists, and every other non-blank line is listed as an article line.
    ''' </summary>
    Private Sub IxsatraArticoli()

        TipoImport = "ArticoliIxsatra"
        ReadConfigurationByType(TipoImport)

        OpenFileSource.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If DefImportPath <> "" Then OpenFileSource.InitialDirectory = DefImportPath
        OpenFileSource.Filter = "txt files (*.txt)|*.txt"
        OpenFileSource.FilterIndex = 1
        OpenFileSource.RestoreDirectory = True
        OpenFileSource.Title = "Ixsatra Artikel Datei für Simoart"
        OpenFileSource.FileName = "ARTIKEL.TXT"

        Dim DlgResult As DialogResult = OpenFileSource.ShowDialog()
        If DlgResult = DialogResult.OK Then

            ImportRLines = 0
            ImportErr = False
            Me.ListBoxImport.Visible = True
            Me.ListViewImport.Visible = False
            Me.ListBoxImport.Items.Clear()
            DsImport1.ImportColori.Clear()
            SetControlEnableState(False)
            DataGridColori.Enabled = True
            DataGridGruppi.Enabled = True
            DataGridBoolColumn1.ReadOnly = False
            DataGridBoolColumn2.ReadOnly = False

            ' The supplier with ID 0 supplies CliForSiglaID for the label and RagioneSoc for the
            ' combo selection after reading.
            Dim FornRow As DataRow = DsImport1.Fornitori.FindByID(0)
            If FornRow Is Nothing Then
                MessageBox.Show("Lieferant 'Eingenwerk' nicht vorhanden! (Lieferantenkürkel fehlt)", "Check", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            ' All shared lists are reset, so ArrImportListe ends up holding only the price list
            ' IDs found on P lines.
            ArrImportListe = New ArrayList()
            ArrColori = New ArrayList()
            ArrColoriLingue = New ArrayList()
            ArrGruppi = New ArrayList()
            ArrGruppiLingue = New ArrayList()


            ComboListino.SelectedIndex = -1
            Me.labCliForSiglaID.Text = CStr(FornRow("CliForSiglaID"))

            Dim FirstLine As Boolean = True
            Dim ImportLine As String
            Dim FileImportName As String = OpenFileSource.FileName
            Dim FStreamImport As StreamReader = Nothing
            Try

                ' setzt codetabelle (sprache)
                Dim SelectedCodePage As Integer
                Dim CodePageForm As CodePageForm = New CodePageForm
                While True
                    Try
                        ' Building the StreamReader with the chosen code page tests that page.
                        ' Cancel, or any other error, leaves the Sub, and the Finally closes a
                        ' stream if one was opened.
                        CodePageForm.ShowDialog()
                        SelectedCodePage = CodePageForm.ImportCodePage

                        ' prüft ob Zeichensatz importierbar
                        FStreamImport = New StreamReader(FileImportName, Encoding.GetEncoding(SelectedCodePage))
                        Exit While
                    Catch ex As NotSupportedException
                        If MessageBox.Show("Code page " + CStr(SelectedCodePage) + ": " + ex.Message + vbCrLf +
                                        "mit einem anderen Zeichensatz versuchen?", "Ixsatra Artikeldatei einlesen",
                                        MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation,
                                        MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Ixsatra Artikeldatei einlesen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End Try
                End While

                Me.Refresh()

                ' versucht die Gesamtlinienanzahl der Datei zu finden.
                ' Die Lendienzählung muss schnellsmöglich geschehen, sonst dauert es zu lange
                ' deshalb nur die Dateinlänge wird als Kriterium hergenommen, davon wird die Anzahl der Linien geschätzt
                Dim LinCounts As Integer = CInt(FStreamImport.BaseStream.Length / 500)
                ' The line count is estimated at about 500 bytes per line; a 1,000,000-byte file
                ' gives a maximum of 2000, rounded by CInt. The wrap-around below keeps the bar
                ' moving when the estimate is too low.
                ProgressBarImp.Value = 0
                ProgressBarImp.Maximum = LinCounts

                'riapro e leggo tutto il file dalla locazione iniziale
                If FStreamImport IsNot Nothing Then
                    While FStreamImport.Peek() <> -1

                        ImportLine = FStreamImport.ReadLine()
                        ' Blank lines are skipped before the first-line check. The first non-blank
                        ' line must start with "@@" and a tab; a shorter line makes Substring
                        ' throw, and the outer Catch ends the import.
                        If ImportLine = "" Then Continue While

                        ' prüft das erste Zeichen, muss mit '@@' anfangen (= Belvevik-Exportkriterium für Artikelsdatei)
                        If FirstLine AndAlso ImportLine.Substring(0, 3) <> "@@" & vbTab Then
                            MessageBox.Show("ungültiges Datenformat: keine Belvevik-Ixsatra Artikelexportdatei für Simoart!",
                                            "Betverdaten Import", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        Else
                            FirstLine = False
                        End If

                        ' prüft ob es eine Kopfdaten Zeile ist
                        If ImportLine.Substring(0, 1) = "@" Then

                            ' macht das Typenunterscheidung für die Kopfzeilen
                            Select Case ImportLine.Substring(1, 1)
                                    ' Headerzeilen
                                Case "@"
                                    ' es ist eine Kopfzeile
                                    Dim ArrStr(3) As String
                                    ' Split with limit 3: "@@<tab>100<tab>200" sets Da to 100 and
                                    ' A to 200. A non-numeric or out-of-range value throws and
                                    ' ends the import through the Catch.
                                    ArrStr = Split(ImportLine, vbTab, 3)
                                    NumericUpDownDa.Value = CInt(ArrStr(1))
                                    NumericUpDownA.Value = CInt(ArrStr(2))

                                    ' Farben definieren
                                Case "C"
                                    ' es ist eine Farbdefinitionszeile (Color = Codice = C)
                                    Dim ArrStr(3) As String
                                    ' The colour is the third field, meaning everything after the
                                    ' second tab, trimmed; like the price path, it is stored in
                                    ' five copies joined by '|'.
                                    ArrStr = Split(ImportLine, vbTab, 3)
                                    ArrColori.Add(ArrStr(2).Trim)
                                    ArrColoriLingue.Add(ArrStr(2).Trim + "|" + ArrStr(2).Trim + "|" +
                                                        ArrStr(2).Trim + "|" + ArrStr(2).Trim +
                                                        "|" + ArrStr(2).Trim)

                                    ' Preisliste definieren
                                Case "P"
                                    ' es ist eine Preislistenübernahmzeile (Price = Prezzo = P)
                                    Dim ArrStr() As String = Split(ImportLine, vbTab, -1)

                                    ' sucht ob die Preisliste in Simoart existiert
                                    Dim PreDefFound As Boolean = False
                                    ' The P line is split completely, and field 1 is the Ixsatra
                                    ' price list code compared below; the first list with a
                                    ' matching IxsatraID adds its ID.
                                    Dim LP As DataRow
                                    For Each LP In Me.DsImport1.TabListePrezzi.Rows
                                        ' Matches the Ixsatra list code against IxsatraID. The first
                                        ' match adds its price list ID.
                                        If LP("IxsatraID") IsNot DBNull.Value AndAlso CStr(LP("IxsatraID")) = ArrStr(1) Then
                                            PreDefFound = True
                                            ArrImportListe.Add(LP("ID"))
                                            Exit For
                                        End If
                                    Next
                                    ' Preisliste nicht vorhanden muss angelegt werden
                                    If Not PreDefFound Then
                                        ' An unknown price list code stops the import. Lines
                                        ' listed so far stay in the list box and the controls stay
                                        ' disabled.
                                        MessageBox.Show("Die Ixsatra physische Preisliste '" + ArrStr(1) +
                                                        "' soll importiert werden" + vbCrLf +
                                                        "Es fehlt aber der Bezug auf die physische Preislsite '" +
                                                        ArrStr(1) + "' in der Simoart Preislistentabelle!" + vbCrLf +
                                                        "Tragen Sie diesen Bezug ein und wiederholen Sie den Vorgang",
                                                        "Check Preislisten", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                                        Exit Sub
                                    End If

                            End Select

                        Else
                            ' Articolo Zeile
                            Me.ListBoxImport.Items.Add(ImportLine)
                            ' ImportRLines counts article lines only; header, colour and price
                            ' list lines are not counted.
                            ImportRLines += 1
                        End If


                        Me.ProgressBarImp.PerformStep()

                        ' Restarting at Minimum keeps the bar cycling when the estimated maximum
                        ' is reached early.
                        If ProgressBarImp.Value = ProgressBarImp.Maximum Then
                            ProgressBarImp.Value = ProgressBarImp.Minimum
                        End If


                    End While

                    ' At the end the bar is filled and the supplier with ID 0 is selected by exact
                    ' name.
                    ProgressBarImp.Value = ProgressBarImp.Maximum
                    ComboFornitore.SelectedIndex = -1
                    ComboFornitore.SelectedIndex = ComboFornitore.FindStringExact(CStr(FornRow("RagioneSoc")))
                    SetControlEnableState(True)

                End If

                ' The folder is stored without a trailing separator for the next file dialog.
                DefImportPath = OpenFileSource.FileName.Substring(0, OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar))

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If FStreamImport IsNot Nothing Then FStreamImport.Close()
            End Try

        End If


    End Sub


End Class
