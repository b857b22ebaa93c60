' Lets the user pick an Excel or semicolon-separated text file of articles and prices, stores
' every row in ImpLine as one ';'-joined string, and guesses from the header which import field
' each column holds. In step 1 the user corrects that mapping in AImportCampi; butStep2 opens only
' once article, description, size, price and either a colour column or a colour-in-header price
' column are mapped. Step 2 collects the distinct colours and sizes of the mapped columns into
' ImportColori and ImportMisure, matches them against TabColori and TabMisure, and lets the user
' create or clear assignments. Step 3 writes the data rows as tab-separated ImportLines, sets
' Step3_OK and closes the form, so a caller reads those properties after the form has closed.
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports ExcelDataReader

Public Class AltriImport
    Private LocCulture As String
    Private VarCulture As String

    ''' <summary>
    ''' CfgCulture runs before InitializeComponent so the thread's UI culture is already set while
    ''' the controls are built.
    ''' </summary>
    Public Sub New()
        CfgCulture()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Reads the configured culture; VarCulture is the suffix appended to "Desc" elsewhere to
    ''' choose the language column of TabColori for display, sorting and colour matching.
    ''' </summary>
    Private Sub CfgCulture()
        Dim Cfg As New Config.Config
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)

        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub


    ''' <summary>
    ''' Every stored line uses ';' between cells, including lines built from Excel rows, so all
    ''' later splitting goes through this one separator.
    ''' </summary>
    Private Separator() As Char = {";"c}

    Private ImportFileName As String
    Private ImportFileExtension As String
    ''' <summary>
    ''' Checked with a substring search against the lowercased extension of the chosen file.
    ''' </summary>
    Private SupportedExtensions As String = ".xlsx,.xls,.csv,.txt"

    ''' <summary>
    ''' All rows of the last file read, header at index 0 and data from index 1;
    ''' GetFornitoreWithSigla reads index 1 and butStep3 emits indexes 1 and up.
    ''' </summary>
    Private ImpLine As List(Of String)

    ''' <summary>
    ''' Field choices for the mapping grid; the form identifies a choice by its first character in
    ''' SubAImportCampi_ColumnChanged and by its first two characters ("L.", "C.", "M.", "PA") in
    ''' the step-2 code.
    ''' </summary>
    Private ArrFieldName As ArrayList
    ''' <summary>
    ''' Code page for .csv and .txt files, 1252 until butCodePage stores another one.
    ''' </summary>
    Private SelectedCodePage As Integer = 1252

    ''' <summary>
    ''' TabColori IDs already in use by an import colour, so automatic matching gives each colour ID
    ''' to at most one import colour.
    ''' </summary>
    Private ArrColoriID As ArrayList
    Private ArrMisureID As ArrayList

    Private hashAICampi As Hashtable

    ''' <summary>
    ''' True while LoadArrayMisureColori fills the step-2 tables, which keeps the ColumnChanged
    ''' handlers from reacting to every added row.
    ''' </summary>
    Private IsLoading As Boolean = False
    ''' <summary>
    ''' Set when the file dialog is cancelled, so LoadData closes the form without showing its
    ''' no-entries message.
    ''' </summary>
    Private IsOpenFileCancel As Boolean

#Region " Property "
    ''' <summary>
    ''' Set to True only in butStep3 just before closing, which tells the caller that ImportLines is
    ''' filled.
    ''' </summary>
    Public Property Step3_OK As Boolean = False

    ''' <summary>
    ''' One string per data row of the file, header excluded, cells joined by tabs and cut or padded
    ''' to the number of mapped columns.
    ''' </summary>
    Public Property ImportLines As List(Of String)

    ''' <summary>
    ''' Filled from the supplier row chosen in ComboFornitore while step 2 collects the colours and
    ''' sizes.
    ''' </summary>
    Public Property RagioneSocFor As String

    ''' <summary>
    ''' Start folder of the file dialog; after a file has been chosen it is set to that file's
    ''' folder.
    ''' </summary>
    Public Property DefImportPath As String

#End Region

#Region " Form Load "

    ''' <summary>
    ''' Order matters: the connection string is set first, ArrFieldName must exist before it is
    ''' bound as combo source, and the ColumnChanged handlers are attached only after LoadData so
    ''' its automatic field guesses run without them on the first load.
    ''' </summary>
    Private Sub AltriImport_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.FormBorderStyle = FormBorderStyle.Sizable

        ReadConfiguration()

        InitData()

        ' Descriptions are shown and sorted in the configured language column.
        ColIDDescComboBoxColumn.DisplayMember = "Desc" & VarCulture
        CheckColorInHeader.Enabled = False

        TabColoriBindingSource.Sort = "Desc" & VarCulture


        FieldNameComboBoxColumn.DataSource = ArrFieldName

        ' An empty label means no supplier code is known yet; butStep2 asks the user in that case.
        labCliForSiglaID.Text = ""

        ' LoadData returns True when there is nothing to import or the dialog was cancelled, and
        ' the form then closes straight away.
        If LoadData() Then
            Me.Close()
        Else
            ' Sets the step-2 button and the header-colour check box from the guessed mapping
            ' before any user edit.
            SubAImportCampi_ColumnChanged()
            AddHandler DsImport.AImportCampi.ColumnChanged, AddressOf AImportCampi_ColumnChanged

            AddHandler DsImport.ImportColori.ColumnChanged, AddressOf ImportColori_ColumnChanged
            AddHandler DsImport.ImportMisure.ColumnChanged, AddressOf ImportMisure_ColumnChanged

            ' The colour and size group stays disabled until butStep2 fills it.
            GroupAttribColMis.Enabled = False
        End If


    End Sub


    ''' <summary>
    ''' On any data error the row's second cell is set to DBNull, which RowPostPaint then paints as
    ''' unassigned and IsColoriNonAttribuiti counts as missing.
    ''' </summary>
    Private Sub DataGridVColori_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridVColori.DataError
        DataGridVColori.Rows(e.RowIndex).Cells(1).Value = DBNull.Value
    End Sub

    ''' <summary>
    ''' Paints the import colour text red while its assignment cell is DBNull, so unassigned colours
    ''' stand out.
    ''' </summary>
    Private Sub DataGridVColori_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridVColori.RowPostPaint
        Dim rw As DataGridViewRow = DataGridVColori.Rows(e.RowIndex)
        If (Not rw Is Nothing) AndAlso (Not rw.IsNewRow) Then
            Dim c1 As DataGridViewCell = rw.Cells(0)

            If rw.Cells(1).Value Is DBNull.Value Then
                c1.Style.ForeColor = Color.Red
            Else
                c1.Style.ForeColor = Color.Black
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same red marking for sizes whose assignment cell is DBNull.
    ''' </summary>
    Private Sub DataGridVMisure_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridVMisure.RowPostPaint
        Dim rw As DataGridViewRow = DataGridVMisure.Rows(e.RowIndex)
        If (Not rw Is Nothing) AndAlso (Not rw.IsNewRow) Then
            Dim c1 As DataGridViewCell = rw.Cells(0)

            If rw.Cells(1).Value Is DBNull.Value Then
                c1.Style.ForeColor = Color.Red
            ElseIf CStr(rw.Cells(0).Value).Length > 8 AndAlso rw.Cells(1).Value Is DBNull.Value Then
                c1.Style.BackColor = Color.Red
            Else
                c1.Style.ForeColor = Color.Black
            End If
        End If

    End Sub

#End Region

#Region " Init "

    ''' <summary>
    ''' Only the "connection" setting is applied here, as the connection string of SqlConn.
    ''' </summary>
    Private Sub ReadConfiguration()
        Dim Cfg As New Config.Config

        Dim IsDevMachine As Boolean
        IsDevMachine = Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")

    End Sub

    ''' <summary>
    ''' The text after the prefix is for the user; the prefix ("L.", "A.", "D1"-"D3", "M.", "IM",
    ''' "C.", "P.", "PA") is what the code tests.
    ''' </summary>
    Private Sub InitData()
        ArrFieldName = New ArrayList
        ArrFieldName.Add("--")
        ArrFieldName.Add("L. Lieferantenkürzel")
        ArrFieldName.Add("A. Artikelkodex")
        ArrFieldName.Add("D2 Beschreibung (Deu)")
        ArrFieldName.Add("D1 Beschreibung (Ita)")
        ArrFieldName.Add("D3 Beschreibung (Eng)")
        ArrFieldName.Add("M. Maße-Spalte")
        ArrFieldName.Add("IM Inch-Spalte")
        ArrFieldName.Add("C. Ausführung-Spalte")
        ArrFieldName.Add("P. Preis-Spalte")
        ArrFieldName.Add("PA Preis, Ausf.im Kopf")

    End Sub


    ''' <summary>
    ''' Opens and reads a file, then rebuilds AImportCampi with one row per header cell, FieldName
    ''' "--" unless a known header text suggests a field; returns True when fewer than two lines
    ''' were read, which the callers take as a request to close the form.
    ''' </summary>
    Private Function LoadData() As Boolean

        ImpLine = OpenAltriImport()

        ' Cleared first because butCodePage and CheckSubcode call LoadData again for a new read.
        DsImport.AImportCampi.Clear()

        If ImpLine.Count > 1 Then
            Dim da() As String = ImpLine(0).Split(Separator)
            ' A header without any ';' adds no mapping rows, yet still returns False and keeps the
            ' form open.
            If da.Length > 1 Then
                For i As Integer = 0 To da.Length - 1
                    ' The row is added before its guess is set; on later reloads the ColumnChanged
                    ' handler is attached, so each guess then also re-evaluates the step-2 button.
                    Dim r1 As DataRow = DsImport.AImportCampi.NewRow

                    r1("ImportName") = da(i)
                    r1("FieldName") = "--"
                    DsImport.AImportCampi.Rows.Add(r1)

                    ' Matches only the whole lowercased header text; a header not listed keeps
                    ' "--".
                    Select Case da(i).ToLower
                        Case "kodex", "code", "ccode", "_ccode", "art. nr.", "modelid", "art. num."
                            r1("FieldName") = "A. Artikelkodex"
                        Case "bez", "_bez", "beschreibung", "descdeu"
                            r1("FieldName") = "D2 Beschreibung (Deu)"

                        Case "ibez", "_ibez", "descita", "italienisch"
                            r1("FieldName") = "D1 Beschreibung (Ita)"

                        Case "ebez", "_ebez", "desceng", "englisch"
                            r1("FieldName") = "D3 Beschreibung (Eng)"

                        Case "groesse", "_groesse", "größe", "sizeid", "cm"
                            r1("FieldName") = "M. Maße-Spalte"

                        Case "ausführung", "colordeu"
                            r1("FieldName") = "C. Ausführung-Spalte"


                        Case "preis", "price"
                            r1("FieldName") = "P. Preis-Spalte"

                        Case "inch"
                            r1("FieldName") = "IM Inch-Spalte"
                    End Select

                    ' Runs after the Select and overrides it: a header starting with one of these
                    ' prefixes is taken as a price column whose header names the colour, e.g.
                    ' "Gold poliert" starts with "gold" and becomes "PA".
                    Dim sa() As String = {"---", "nat", "las", "col", "geb", "anti", "mehr", "gold", "roh", "echt", "z.f", "zum", "2t."}
                    For j As Integer = 0 To sa.Length - 1
                        ' The "color…" language headers also start with "col", so they are
                        ' excluded here; without that, "colordeu" would turn from a colour column
                        ' into "PA".
                        If da(i).ToLower.StartsWith(sa(j)) _
                        And da(i).ToLower <> "colordeu" And da(i).ToLower <> "colorita" _
                        And da(i).ToLower <> "coloreng" And da(i).ToLower <> "coloresp" _
                        And da(i).ToLower <> "colorfra" Then

                            r1("FieldName") = "PA Preis, Ausf.im Kopf"
                            Exit For
                        End If
                    Next

                Next

            End If
            ' Shows up to the first three raw lines as a preview of the file.
            If ImpLine.Count >= 3 Then
                txbImportFileHead.Text = ImpLine(0) & vbCrLf & ImpLine(1) & vbCrLf & ImpLine(2)
            End If

            LoadData = False
        Else
            ' No message after a cancelled dialog; after any other empty read the user is told
            ' before the form closes.
            If Not IsOpenFileCancel Then
                Dim aryStr() As String = {"Es wurden keine Einträge gefunden", "Öffne Import Datei"}
                MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            LoadData = True
        End If

    End Function

    ''' <summary>
    ''' Shows the file dialog until a supported extension is chosen or the user gives up, then reads
    ''' the file into a new list; a cancelled dialog also closes the form, and declining the retry
    ''' returns the empty list, which LoadData reports as having no entries.
    ''' </summary>
    Private Function OpenAltriImport() As List(Of String)
        OpenAltriImport = New List(Of String)

        IsOpenFileCancel = False
        ImportFileName = ""

        OpenFileSource.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If DefImportPath <> "" Then OpenFileSource.InitialDirectory = DefImportPath
        Do
            OpenFileSource.FileName = ""
            OpenFileSource.Filter = "Import files (*.xlsx, *.xls, *.csv, *.txt)|*.xlsx;*.xls;*.csv;*.txt"
            OpenFileSource.RestoreDirectory = True

            OpenFileSource.Multiselect = False
            OpenFileSource.Title = "Artikel und Preise Datei"

            Dim RET As DialogResult = OpenFileSource.ShowDialog

            If RET = DialogResult.OK Then
                ImportFileName = OpenFileSource.FileName
                ' Extension taken from the last '.' and lowercased, e.g. "Preise.XLSX" gives
                ' ".xlsx".
                ImportFileExtension = ImportFileName.Substring(ImportFileName.LastIndexOf("."c)).ToLower

            Else
                IsOpenFileCancel = True
                Me.Close()
                Exit Function
            End If

            If SupportedExtensions.IndexOf(ImportFileExtension) <> -1 Then
                Exit Do
            Else
                Dim aryStr() As String = {"Nicht unterstüztes Format." & vbCrLf & "Nochmals versuchen?", "Öffne Import Datei"}

                RET = MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                If RET = DialogResult.Cancel Then
                    ImportFileName = ""
                    Exit Function
                End If
            End If
        Loop

        Dim recCount As Integer = 0
        Dim aryError() As String = {"", "Import Datei"}

        ' An exception from either reader ends the read and shows its message; the lines gathered
        ' before it are still returned.
        Try

            Select Case ImportFileExtension
                Case ".xls", ".xlsx"

                    ' Only the first worksheet is walked, since reader.Read steps through the rows
                    ' of the current sheet and NextResult is never called.
                    Using reader As IExcelDataReader = ExcelDataReader.ExcelReaderFactory.CreateReader(File.Open(ImportFileName, FileMode.Open, FileAccess.Read), Nothing)
                        Dim FieldCount As Integer

                        Do While reader.Read()
                            ' Taken per row and used both for the cell loop and for the empty-row
                            ' test below.
                            FieldCount = reader.FieldCount

                            Dim sb As New StringBuilder()
                            Dim cellValue As Object

                            For i As Integer = 0 To FieldCount - 1
                                cellValue = reader.GetValue(i)
                                If i > 0 Then
                                    sb.Append(";")
                                End If
                                If Not cellValue Is Nothing Then
                                    ' CStr formats numbers and dates with the thread's current
                                    ' culture, so that culture decides how numeric cells such as
                                    ' prices look in the text.
                                    Dim cellText As String = CStr(cellValue)
                                    sb.Append(cellText)
                                Else
                                    sb.Append("")
                                End If

                            Next

                            ' Excel rows that produce no text (only the separators) are not added and not counted.
                            If sb.Length > FieldCount - 1 Then

                                OpenAltriImport.Add(sb.ToString)
                                recCount += 1

                            End If

                        Loop
                    End Using


                Case ".csv" _
                , ".txt"


                    Try
                        ' Text files are decoded with the code page in SelectedCodePage, 1252
                        ' unless the user picked another.
                        Using sr1 As New StreamReader(ImportFileName, Encoding.GetEncoding(SelectedCodePage))

                        While Not sr1.EndOfStream
                            Dim ImpLine As String = sr1.ReadLine
                            ' Quotes are removed only when a quote stands right before a
                            ' separator, and then every quote in the line goes, e.g. "A1";"Rot"
                            ' becomes A1;Rot.
                            If ImpLine.IndexOf("""" & Separator(0)) > -1 Then
                                ImpLine = ImpLine.Replace("""", "")
                            End If

                            ' Merges the first two cells into one code and drops ",0" from the
                            ' cell after it, for the header line as well, so every line loses one
                            ' cell. Example: AB-1;2/3;7,0;x gives AB.12.3;7;x. With an empty
                            ' second cell, AB;;7,0;x gives AB;7;x and the code keeps its '-' and
                            ' '/'.
                            If CheckSubcode.Checked Then

                                Dim indCode As Integer = ImpLine.IndexOf(";")
                                Dim indCodeEnd As Integer = ImpLine.IndexOf(";", indCode + 1)
                                Dim strCode As String = ImpLine.Substring(0, indCode)
                                Dim strCodeF As String = strCode

                                If (indCodeEnd - indCode) > 1 Then
                                    ' The merged code is cut to 15 characters and the separator is
                                    ' then appended, so strCodeF ends with ';' before '-' and '/'
                                    ' become '.'.
                                    strCodeF = strCode + ImpLine.Substring(indCode + 1, indCodeEnd - indCode - 1)
                                    strCodeF = strCodeF.Substring(0, Math.Min(strCodeF.Length, 15)) + ";"

                                    strCodeF = strCodeF.Replace("-", ".")
                                    strCodeF = strCodeF.Replace("/", ".")
                                    ImpLine = strCodeF + ImpLine.Substring(indCodeEnd + 1)
                                Else
                                    ImpLine = strCode + ImpLine.Substring(indCode + 1)
                                End If

                                ' Searching from strCodeF.Length - 1 lands on the separator after
                                ' the merged code in both branches, e.g. index 7 in AB.12.3;7,0;x.
                                indCode = ImpLine.IndexOf(";", strCodeF.Length - 1)
                                indCodeEnd = ImpLine.IndexOf(";", indCode + 1)

                                Dim SubCode As String = ImpLine.Substring(indCode + 1, (indCodeEnd - indCode) - 1)
                                ' Replace drops every ",0" in the cell, e.g. "10,0" becomes "10".
                                If SubCode.EndsWith(",0") Then
                                    SubCode = SubCode.Replace(",0", "")
                                    ImpLine = ImpLine.Substring(0, indCode + 1) + SubCode + ImpLine.Substring(indCodeEnd)
                                End If
                            End If

                            OpenAltriImport.Add(ImpLine)
                            recCount += 1
                        End While

                        sr1.Close()
                        End Using
                    Catch ex As Exception
                        aryError(0) = "Fehler beim Lesen der Importdatei." & vbCrLf & ex.Message
                    End Try


                Case Else

            End Select

            ' Runs even after a read error, so the next dialog opens in the folder of the file
            ' just chosen.
            DefImportPath = OpenFileSource.FileName.Substring(0, OpenFileSource.FileName.LastIndexOf(IO.Path.DirectorySeparatorChar))
            If aryError(0) <> "" Then
                MessageBox.Show(aryError(0), aryError(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                labRecCount.Text = recCount.ToString & " Einträge"
            End If

        Catch ex As Exception
            aryError(0) = ex.Message
            MessageBox.Show(aryError(0), aryError(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


    Private Sub ReadExcel()
    End Sub

    ''' <summary>
    ''' Choosing any field starting with "L" (the supplier code column) also tries to select the
    ''' supplier from that column's data.
    ''' </summary>
    Private Sub AImportCampi_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)
        SubAImportCampi_ColumnChanged()

        If e.Column.ColumnName = "FieldName" AndAlso e.ProposedValue IsNot DBNull.Value AndAlso CStr(e.ProposedValue).StartsWith("L") Then
            GetFornitoreWithSigla()
        End If
    End Sub

    ''' <summary>
    ''' Collects the first character of every assigned field, so any of D1, D2 or D3 satisfies "D";
    ''' "--" adds only "-", which no test uses.
    ''' </summary>
    Private Sub SubAImportCampi_ColumnChanged()
        Dim evalPrezo As Boolean = False
        ' Reset here and set again below, so the check box is checked exactly when some column is
        ' mapped to "PA", after every mapping change.
        CheckColorInHeader.Checked = False
        Dim aryF As New ArrayList

        ' cerco quelli senza Assegnazione campo, e dove c'e` lo inibisco
        For Each r1 As DataRow In DsImport.AImportCampi.Rows
            If r1("FieldName") IsNot DBNull.Value Then
                If CStr(r1("FieldName")).StartsWith("PA") Then
                    evalPrezo = True
                    CheckColorInHeader.Checked = True
                End If

                Dim f1 As String = CStr(r1("FieldName")).Substring(0, 1)

                If Not aryF.Contains(f1) Then aryF.Add(f1)
            End If
        Next

        CheckColorInHeader.Enabled = evalPrezo

        ' For example A, D2, M and P without any C column keep the button disabled unless a "PA"
        ' column has checked CheckColorInHeader.
        If aryF.Contains("A") And aryF.Contains("D") And aryF.Contains("M") And (aryF.Contains("C") Or CheckColorInHeader.Checked) And aryF.Contains("P") Then
            butStep2.Enabled = True
        Else
            butStep2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Copies ColID into ColIDDesc so the description column shows the same colour, and marks a row
    ''' with a non-empty ColID as selected; the button refresh also updates the save button as a
    ''' side effect of IsColoriNonAttribuiti.
    ''' </summary>
    Private Sub ImportColori_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)
        If Not IsLoading Then
            If e.Column.ColumnName = "ColID" Then
                e.Row("ColIDDesc") = e.Row("ColID")
                If e.Row("ColID") IsNot DBNull.Value AndAlso CStr(e.Row("ColID")) <> "" Then
                    e.Row("Selez") = True
                End If
            End If

            butAddNuoviColori.Enabled = IsColoriNonAttribuiti()

        End If

    End Sub

    Private Sub ImportMisure_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)
        If Not IsLoading Then
            butAddNuoveMisure.Enabled = IsMisureNonAttribuite()
        End If
    End Sub

    ''' <summary>
    ''' LoadData opens the file dialog again, so the user must pick the file anew to read it with
    ''' the new code page.
    ''' </summary>
    Private Sub butCodePage_Click(sender As Object, e As EventArgs) Handles butCodePage.Click
        Dim CodePageFrm As New CodePageForm
        CodePageFrm.ShowDialog()

        SelectedCodePage = CodePageFrm.ImportCodePage
        If LoadData() Then Me.Close()

    End Sub

    ''' <summary>
    ''' Checking preselects the supplier entry that FindString finds for the fixed name; checking or
    ''' unchecking then rereads the file with or without the code merge.
    ''' </summary>
    Private Sub CheckSubcode_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSubcode.CheckedChanged
        If CheckSubcode.Checked = True Then
            ComboFornitore.SelectedIndex = ComboFornitore.FindString("Eigenwerk")
        End If
        If LoadData() Then Me.Close()

    End Sub


    ''' <summary>
    ''' Uses only the first column mapped to "L." and only the first data row: its cell is compared
    ''' with CliForSiglaID, and a match selects that supplier, whose SelectedIndexChanged then shows
    ''' the code; no match leaves the selection unchanged.
    ''' </summary>
    Private Sub GetFornitoreWithSigla()
        For i As Integer = 0 To DsImport.AImportCampi.Count - 1
            If CStr(DsImport.AImportCampi.Rows(i)("FieldName")).Substring(0, 2) = "L." Then
                Dim da() As String = ImpLine(1).Split(Separator)
                For Each r1 As DataRow In DsImport.Fornitori.Rows
                    If i < da.Length AndAlso CStr(r1("CliForSiglaID")) = da(i) Then
                        ComboFornitore.SelectedIndex = ComboFornitore.FindString(CStr(r1("RagioneSoc")))
                        Exit Sub
                    End If
                Next
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds step 2 from scratch: the colour and size tables and the used-ID list are emptied,
    ''' each mapped column is scanned, then colours and sizes are matched automatically.
    ''' </summary>
    Private Sub LoadArrayMisureColori()
        Step2Clear()

        ArrColoriID = New ArrayList
        ArrMisureID = New ArrayList

        IsLoading = True
        Dim FType As String = ""
        For i As Integer = 0 To DsImport.AImportCampi.Count - 1
            FType = CStr(DsImport.AImportCampi.Rows(i)("FieldName")).Substring(0, 2)
            LoadImportMisureColori(FType, i)

        Next

        AttribuzioneColori()
        AttribuzioneMisure()

        IsLoading = False

    End Sub

    Private Sub Step2Clear()
        DsImport.ImportColori.Clear()
        DsImport.ImportMisure.Clear()

    End Sub

    ''' <summary>
    ''' Scans column idx of every line: the header cell of a "PA" column counts as a colour when
    ''' CheckColorInHeader is checked, while data cells of "C." columns are colours and of "M."
    ''' columns sizes. Lines too short for idx and empty cells are skipped, and a value already in
    ''' the table is not added twice.
    ''' </summary>
    Private Sub LoadImportMisureColori(ByVal FType As String, ByVal idx As Integer)
        Dim rw1 As DataRow

        Dim FornID As Integer = 0
        ' FornID stays 0 when no supplier row matches the combo's value, so colours are then keyed
        ' with supplier 0.
        Dim rw As DataRow = DsImport.Fornitori.FindByID(CInt(ComboFornitore.SelectedValue))
        If Not rw Is Nothing Then
            FornID = CInt(rw("ID"))
            RagioneSocFor = CStr(rw("RagioneSoc"))
        End If

        DataGridVMisure.SuspendLayout()
        DataGridVColori.SuspendLayout()

        For r1 As Integer = 0 To ImpLine.Count - 1
            Dim da() As String = ImpLine(r1).Split(Separator)

            If Not da.Length <= idx Then
                If da(idx) <> "" Then
                    Dim stVal As String = da(idx)
                    ' Values are cut to 50 characters, sizes further to 20 below, before they are
                    ' used as lookup keys.
                    If stVal.Length > 50 Then
                        stVal = stVal.Substring(0, 50)
                    End If

                    If r1 = 0 Then

                        If CheckColorInHeader.Checked And FType = "PA" Then
                            ' A colour is looked up in memory, then loaded from the database for
                            ' this supplier, and only created new, unselected and unassigned, when
                            ' neither has it.
                            rw1 = DsImport.ImportColori.FindByForIDImportColore(FornID, stVal)
                            If rw1 Is Nothing Then
                                GetImportColoreFromDB(stVal)
                                rw1 = DsImport.ImportColori.FindByForIDImportColore(FornID, stVal)
                            End If

                            If rw1 Is Nothing Then
                                rw1 = DsImport.ImportColori.NewRow
                                rw1("ForID") = FornID
                                rw1("ImportColore") = stVal
                                rw1("Selez") = False

                                DsImport.ImportColori.Rows.Add(rw1)

                            End If
                        End If

                    Else

                        If FType = "C." Then
                            rw1 = DsImport.ImportColori.FindByForIDImportColore(FornID, stVal)
                            If rw1 Is Nothing Then
                                GetImportColoreFromDB(stVal)
                                rw1 = DsImport.ImportColori.FindByForIDImportColore(FornID, stVal)
                            End If
                            If rw1 Is Nothing Then
                                rw1 = DsImport.ImportColori.NewRow
                                rw1("ForID") = FornID
                                rw1("ImportColore") = stVal
                                rw1("Selez") = False

                                DsImport.ImportColori.Rows.Add(rw1)

                            End If
                        End If

                        If FType = "M." Then
                            If stVal.Length > 20 Then
                                stVal = stVal.Substring(0, 20)
                            End If

                            rw1 = DsImport.ImportMisure.FindByImportMisura(stVal)
                            If rw1 Is Nothing Then
                                rw1 = DsImport.ImportMisure.NewRow

                                rw1("ImportMisura") = stVal
                                DsImport.ImportMisure.Rows.Add(rw1)

                            End If

                        End If

                    End If

                End If
            End If
        Next

        DataGridVMisure.ResumeLayout()
        DataGridVColori.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Fills ImportColori with the stored mapping for this supplier and colour text, so an
    ''' assignment saved in an earlier import is reused; nothing is read when no supplier row is
    ''' found.
    ''' </summary>
    Private Sub GetImportColoreFromDB(ByVal ImportColore As String)
        Dim rw As DataRow = DsImport.Fornitori.FindByID(CInt(ComboFornitore.SelectedValue))
        If Not rw Is Nothing Then
            SqlSelectCommand1.Parameters("@ForID").Value = rw("ID")
            SqlSelectCommand1.Parameters("@ImportColore").Value = ImportColore

            daImportColori.Fill(DsImport.ImportColori)
        End If

    End Sub

    ''' <summary>
    ''' Two passes over unassigned colours: pass 0 wants the whole text to equal the description,
    ''' ignoring case; pass 1 looks for any word of the text longer than 3 characters inside the
    ''' description. Each colour ID is used once, so exact matches found in pass 0 win. Example:
    ''' "Antik Messing" fails pass 0 but "messing" is found in "Messing" in pass 1.
    ''' </summary>
    Private Sub AttribuzioneColori()
        For i As Integer = 0 To 1
            For Each r1 As DataRow In DsImport.ImportColori.Rows
                If r1("ColID") Is DBNull.Value Then

                    For Each r2 As DataRow In DsImport.TabColori.Rows

                        Select Case i
                            Case 0

                                If CStr(r1("ImportColore")).ToLower = CStr(r2("Desc" & VarCulture)).ToLower AndAlso Not ArrColoriID.Contains(CStr(r2("ID"))) Then
                                    ArrColoriID.Add(CStr(r2("ID")))

                                    r1("ColID") = r2("ID")
                                    r1("ColIDDesc") = r2("ID")
                                    r1("Selez") = True
                                    Exit For
                                End If
                            Case 1

                                ' Splitting on '.' and ' ' can give empty strings for repeated
                                ' separators; the length test below drops them along with short
                                ' words such as "rot".
                                Dim arStr() As String = CStr(r1("ImportColore")).ToLower.Split("."c, " "c)
                                Dim Assegnato As Boolean = False

                                For j As Integer = 0 To arStr.Length - 1
                                    If arStr(j).Length > 3 AndAlso CStr(r2("Desc" & VarCulture)).ToLower.IndexOf(arStr(j)) > -1 AndAlso Not ArrColoriID.Contains(CStr(r2("ID"))) Then
                                        ArrColoriID.Add(CStr(r2("ID")))

                                        r1("ColID") = r2("ID")
                                        r1("ColIDDesc") = r2("ID")
                                        r1("Selez") = True
                                        Assegnato = True
                                        Exit For

                                    End If

                                Next
                                If Assegnato Then Exit For

                        End Select

                    Next

                Else
                    ' Colours already assigned, e.g. loaded from the database, reserve their ID so
                    ' automatic matching does not give it to another colour.
                    If Not ArrColoriID.Contains(CStr(r1("ColID"))) Then ArrColoriID.Add(CStr(r1("ColID")))
                End If
            Next

        Next

        butAddNuoviColori.Enabled = IsColoriNonAttribuiti()

    End Sub

    ''' <summary>
    ''' Reads the grid rows rather than the table; it also enables the save button whenever
    ''' ImportColori holds unsaved changes, so every caller refreshes that button too.
    ''' </summary>
    Private Function IsColoriNonAttribuiti() As Boolean
        Dim ret As Boolean = False
        For Each r1 As DataGridViewRow In DataGridVColori.Rows
            If Not r1.IsNewRow AndAlso r1.Cells(1).Value Is DBNull.Value Then
                ret = True
                Exit For
            End If
        Next

        If DsImport.ImportColori.GetChanges IsNot Nothing Then
            butSalvaImportColori.Enabled = True
        Else
            butSalvaImportColori.Enabled = False
        End If

        Return ret

    End Function


    ''' <summary>
    ''' Cuts the size text at its first space and tries four variants as TabMisure IDs. Example
    ''' "5,50 cm": pass 0 "5,50", pass 1 "05,5", passes 2 and 3 "5,5"; and "060" becomes "60" in
    ''' pass 2. Unlike colours, one size ID may be given to several import sizes.
    ''' </summary>
    Private Sub AttribuzioneMisure()
        For i As Integer = 0 To 3
            For Each r1 As DataRow In DsImport.ImportMisure.Rows
                If r1("MisID") Is DBNull.Value Then

                    Dim stMis As String = CStr(r1("ImportMisura"))
                    If stMis.IndexOf(" ") > -1 Then stMis = stMis.Substring(0, stMis.IndexOf(" "))

                    If i = 1 Then
                        stMis = "0" & stMis
                        If stMis.EndsWith("0") And stMis.IndexOf(",") > -1 Then stMis = stMis.Substring(0, stMis.Length - 1)
                    ElseIf i = 2 Then
                        If stMis.StartsWith("0") And stMis.Length >= 2 Then stMis = stMis.Substring(1)
                        If stMis.EndsWith("0") And stMis.IndexOf(",") > -1 Then stMis = stMis.Substring(0, stMis.Length - 1)
                    ElseIf i = 3 Then
                        If stMis.StartsWith("00") And stMis.Length >= 3 Then stMis = stMis.Substring(2)
                        If stMis.EndsWith("0") And stMis.IndexOf(",") > -1 Then stMis = stMis.Substring(0, stMis.Length - 1)
                    End If

                    Dim rw1 As DataRow = DsImport.TabMisure.FindByID(stMis)

                    If rw1 IsNot Nothing Then
                        r1("MisID") = rw1("ID")
                    End If

                End If
            Next
        Next

        butAddNuoveMisure.Enabled = IsMisureNonAttribuite()

    End Sub

    ''' <summary>
    ''' True when any grid row still has no size assigned; this decides whether butAddNuoveMisure is
    ''' enabled.
    ''' </summary>
    Private Function IsMisureNonAttribuite() As Boolean
        Dim ret As Boolean = False
        For Each r1 As DataGridViewRow In DataGridVMisure.Rows
            If Not r1.IsNewRow AndAlso r1.Cells(1).Value Is DBNull.Value Then
                ret = True
                Exit For
            End If
        Next

        Return ret

    End Function

    ''' <summary>
    ''' Without a supplier code the user may import as own articles, in which case the supplier
    ''' combo text is used as the label text; otherwise step 2 is refused.
    ''' </summary>
    Private Sub butStep2_Click(sender As Object, e As EventArgs) Handles butStep2.Click
        Dim aryStr() As String = {"", "Lieferantenkontrolle"}

        If labCliForSiglaID.Text = "" Then
            aryStr(0) = "Sollen die Artikel als eigene Artikel importiert werden?"
            Dim RET As DialogResult = MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)
            If RET = DialogResult.Yes Then
                labCliForSiglaID.Text = ComboFornitore.Text
            Else
                aryStr(0) = "Um fortzufahren, wird ein Lieferantenkürzel benötigt: wählen Sie einen Lieferanten"
                MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If

        LoadArrayMisureColori()

        GroupAttribColMis.Enabled = True
        GroupAttribCampi.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns to the column mapping; step 2 is rebuilt from scratch the next time butStep2 is
    ''' pressed.
    ''' </summary>
    Private Sub butBack_Click(sender As Object, e As EventArgs) Handles butBack.Click
        Step2Clear()
        GroupAttribColMis.Enabled = False
        GroupAttribCampi.Enabled = True
    End Sub

    Private Sub butAddNuoviColori_Click(sender As Object, e As EventArgs) Handles butAddNuoviColori.Click
        Dim aryStr() As String = {"", "Erstelle fehlende Ausführungen"}
        aryStr(0) = "Achtung: mit dem autom. Erstellen der fehlenden Ausführungen, haben Sie keine Kontrolle über dessen Reihenfolge!" & vbCrLf &
                    "(Alternativ können Sie die Ausführungen manuell eintragen und hier zuordnen)" & vbCrLf &
                    "Trotzdem fortfahren?"

        Dim RET As DialogResult = MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If RET = DialogResult.No Then
            Exit Sub
        End If

        ' New colour IDs continue after the highest numeric ID; non-numeric IDs are skipped by the
        ' empty Catch. Example: IDs "3", "7", "X1" give new IDs "8", "9" and so on, and with no
        ' numeric ID the first new one is "0".
        Dim MaxCodCol As Integer = -1

        For Each rw As DataRow In DsImport.TabColori.Rows
            Try

                If CInt(rw("ID")) > MaxCodCol Then
                    MaxCodCol = CInt(rw("ID"))
                End If

            Catch ex As Exception
            End Try
        Next

        MaxCodCol += 1

        ' Each unassigned import colour becomes a new colour row in the dataset with its text in
        ' all five languages; since IsLoading is False, setting ColID also runs
        ' ImportColori_ColumnChanged.
        For Each r1 As DataRow In DsImport.ImportColori.Rows
            If r1("ColID") Is DBNull.Value Then
                Dim st As String = CStr(r1("ImportColore"))

                Dim rNew As DataRow
                rNew = DsImport.TabColori.NewRow
                rNew("ID") = CStr(MaxCodCol)
                rNew("DescIta") = st
                rNew("DescDeu") = st
                rNew("DescEng") = st
                rNew("DescEsp") = st
                rNew("DescFra") = st: DsImport.TabColori.Rows.Add(rNew)

                r1("ColID") = CStr(MaxCodCol)
                r1("ColIDDesc") = r1("ColID")
                r1("Selez") = True

                MaxCodCol += 1

            End If

        Next

        butAddNuoviColori.Enabled = IsColoriNonAttribuiti()

    End Sub


    ''' <summary>
    ''' Only sizes of at most 8 characters are created, with the text itself as ID; longer ones
    ''' remain unassigned and must be matched by hand.
    ''' </summary>
    Private Sub butAddNuoveMisure_Click(sender As Object, e As EventArgs) Handles butAddNuoveMisure.Click
        Dim aryStr() As String = {"", "Erstelle fehlende Maße"}
        aryStr(0) = "Bei Import Größen über 8 Zeichen, müssen Sie zuerst einen neuen Eintrag in der Maßtabelle erstellen, und dann hier zuordnen!" &
                    " (Nicht zugeordnete Maße werden nicht importiert)" & vbCrLf &
                    "Fortfahren?"

        Dim RET As DialogResult
        RET = MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If RET = DialogResult.No Then
            Exit Sub
        End If


        For Each r1 As DataRow In DsImport.ImportMisure.Rows
            If r1("MisID") Is DBNull.Value Then
                Dim st As String = CStr(r1("ImportMisura"))

                If st.Length <= 8 Then
                    Dim stD As String = st

                    ' The " cm" suffix goes into every description except the English one.
                    If CheckInsertCm.Checked Then stD &= " cm"

                    Dim rNew As DataRow
                    rNew = DsImport.TabMisure.NewRow
                    rNew("ID") = st
                    rNew("DescIta") = stD
                    rNew("DescDeu") = stD
                    rNew("DescEng") = st
                    rNew("DescEsp") = stD
                    rNew("DescFra") = stD: DsImport.TabMisure.Rows.Add(rNew)

                    r1("MisID") = st
                End If

            End If

        Next

        butAddNuoveMisure.Enabled = IsMisureNonAttribuite()

    End Sub


    ''' <summary>
    ''' The menu does not open without a current row, and its clear item is enabled only for a size
    ''' that has an assignment.
    ''' </summary>
    Private Sub ContextMenuMisure_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuMisure.Opening
        Dim rw1 As DataRowView = CType(ImportMisureBindingSource.Current, DataRowView)
        If rw1 Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        If rw1("MisID") IsNot DBNull.Value Then
            ToolStripCancellaAttrib.Enabled = True
        Else
            ToolStripCancellaAttrib.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Clears the size assignment of the current row; EndEdit commits the pending edit to the
    ''' underlying row.
    ''' </summary>
    Private Sub ToolStripCancellaAttrib_Click(sender As Object, e As EventArgs) Handles ToolStripCancellaAttrib.Click
        Dim rw As DataRowView
        rw = CType(ImportMisureBindingSource.Current, DataRowView)
        rw("MisID") = DBNull.Value
        ImportMisureBindingSource.EndEdit()
    End Sub

    ''' <summary>
    ''' Showing the chosen supplier's code in the label is what lets butStep2 proceed without
    ''' asking.
    ''' </summary>
    Private Sub ComboFornitore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboFornitore.SelectedIndexChanged
        If ComboFornitore.SelectedIndex > -1 Then
            Dim rw As DataRow = DsImport.Fornitori.FindByID(CInt(ComboFornitore.SelectedValue))
            If rw IsNot Nothing Then
                labCliForSiglaID.Text = CStr(rw("CliForSiglaID"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the new and changed colour mappings to the database, where GetImportColoreFromDB
    ''' finds them on later imports.
    ''' </summary>
    Private Sub butSalvaImportColori_Click(sender As Object, e As EventArgs) Handles butSalvaImportColori.Click
        daImportColori.Update(DsImport.ImportColori)
    End Sub

    ''' <summary>
    ''' The enabled states of the two add buttons stand for unassigned colours and sizes, so the
    ''' warning is built from them. Each data row then becomes a tab-separated line with exactly one
    ''' cell per mapping row: line "A;B" with three mapped columns gives "A", tab, "B", tab and an
    ''' empty cell; extra cells are dropped.
    ''' </summary>
    Private Sub butStep3_Click(sender As Object, e As EventArgs) Handles butStep3.Click
        Dim aryStr() As String = {"", "Zuordnungen übernehmen"}

        If butAddNuoviColori.Enabled Then
            aryStr(0) &= "Es wurden importierte Ausführen ohne Zuordnung gefunden! " & vbCrLf
            aryStr(0) &= "Nicht zugeordnete Ausführungen werden nicht gewählt."
        End If
        If butAddNuoveMisure.Enabled Then
            If aryStr(0) <> "" Then aryStr(0) &= vbCrLf & vbCrLf
            aryStr(0) &= "Es wurden importierte Maße ohne Zuordnung gefunden! " & vbCrLf
            aryStr(0) &= "Nicht zugeordnete Maße werden einfach ausgelassen."

        End If

        If aryStr(0) <> "" Then
            aryStr(0) &= vbCrLf & "Trotzdem fortfahren?"

            Dim RET As DialogResult = MessageBox.Show(aryStr(0), aryStr(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If RET = DialogResult.No Then
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        Step3_OK = True

        ImportLines = New List(Of String)
        For i As Integer = 1 To ImpLine.Count - 1
            Dim da() As String = ImpLine(i).Split(Separator)
            Dim sb As New StringBuilder

            For j As Integer = 0 To DsImport.AImportCampi.Count - 1
                If j > 0 Then sb.Append(vbTab)
                If j < da.Length Then
                    sb.Append(da(j))
                Else
                    sb.Append("")
                End If
            Next

            ImportLines.Add(sb.ToString)
        Next


        ' The raw lines are released once ImportLines holds the result.
        ImpLine = Nothing

        Me.Close()

    End Sub


#End Region

End Class
