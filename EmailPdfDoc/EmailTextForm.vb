' Lets a user pick a stored per-language email text for a document, keep the SMTP account settings
' for each insegna, and send the document's PDF by email. Reminders can also carry the matching
' invoice PDFs, and each sent mail is logged. New sets the UI culture before the form is built.
' Load then reads the insegna layout, the connection and the data, looks up the customer and
' preselects the text row and language column. The grid's current cell feeds txbCurrentText, and
' EmailBody turns that text into a plain or HTML body for SendPdfEmailDoc. CurrInsegna is appended
' to every account setting key, so the insegna must be resolved before account data is read or
' saved.
#Region "Imports"
Imports Config
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Globalization
#End Region

''' <summary>
''' The calling form sets CauPartiID, DocID, DocInsegna, CliForTable, CliForID, Subject,
''' PdfFileName, PdfFilePath and ReportFattAllegati before the form is shown, because Load and the
''' send path read them there.
''' </summary>
Public Class EmailTextForm

    ''' <summary>
    ''' Grid column indexes 1 to 5 hold the per-language text columns. Only a current cell in this
    ''' range is mirrored into txbCurrentText. Load and butStandardText pick one of these columns
    ''' for the customer's language.
    ''' </summary>
    Private Const STARTTEXTFIELD = 1, ENDTEXTFIELD = 5
    Private PkgName As String
    Private LocCulture As String
    Private VarCulture As String
    Private Category As String
    Private Cfg As New Config.Config
    Private Ctl As New Config.Control
    ''' <summary>
    ''' Four slots filled by GetClienteFornitore: 0 display name (Intestazione plus RagioneSoc), 1
    ''' language, 2 email address, 3 Listino. They stay "" when no customer table is given or the
    ''' lookup finds nothing.
    ''' </summary>
    Private CliForInfo() As String = {"", "", "", ""}
    ''' <summary>
    ''' Set by LoadData when no PDF root directory is stored, so that Load opens the settings tab
    ''' (index 1) instead of the text tab.
    ''' </summary>
    Private IsControlDataEmpty As Boolean = False
    Private DittaRagioneSoc As String
    Private IsEmailDataOK As Boolean
    Private CompanyEmailPort As String
    Private IsMatchDoc As Boolean = False
    Private NoBild As String
    Private InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Raw control-store string of entries separated by "|", each "insegna;layout;operator". Both
    ''' LoadInsegnaLayout and GetCurrentInsegnaLayout parse it again each time they need it.
    ''' </summary>
    Private InsegnaLayoutCombinaz As Object
    Private InitialInsegnaLayout As String = ""
    ''' <summary>
    ''' Suffix for every email account key in the control store. It stays "" when insegna layouts
    ''' are disabled or none matched, and then the unsuffixed keys are used.
    ''' </summary>
    Private CurrInsegna As String = ""
    Private CurrLayout As String = "woodcarvings"
    ''' <summary>
    ''' The order is relied on by index elsewhere: 0 description, 1 address, 2 server, 3 user, 4
    ''' password, 5 port, 6 SSL type. EmailAccountData has the same length and order and is filled
    ''' by LoadDataEmail.
    ''' </summary>
    Private EmailAccountName() As String = {"StrEmailAccountDesc", "StrEmailAccountAddress", "StrEmailAccountServer", "StrEmailAccountUser", "StrEmailAccountPwd", "StrEmailAccountPort", "StrEmailAccountSslType"}
    Private EmailAccountData((EmailAccountName.Length - 1)) As String
    ''' <summary>
    ''' Folder for signature images, set by ReadConfiguration to the configured picture path plus
    ''' "\Email".
    ''' </summary>
    Private PicturePath As String
    ''' <summary>
    ''' Built by SetSignatureImageFilePath from the operator and, when layouts are enabled, the
    ''' signature insegna. It is Nothing while no operator is selected. It is also passed to the
    ''' mail send and stored in the log.
    ''' </summary>
    Private SignatureImageFilePath As String
    ''' <summary>
    ''' True only while the signature-image checkbox is checked and a signature path exists. It
    ''' switches EmailBody to HTML and sets the HTML flag in the SMTP parameters.
    ''' </summary>
    Private isHtmlBody As Boolean = False
    ''' <summary>
    ''' File picked in GetImage, kept in the picture box Tag so that butSaveSignatureImage can tell
    ''' a freshly browsed image from the already saved one.
    ''' </summary>
    Private SourcePicturePath As String


    ' Set or get the Cau_Parti ID
    Public Property CauPartiID() As String ' Passed by calling Form

    ' Set or get the document ID
    Public Property DocID() As Integer ' Passed by calling Form

    ' Set or get the current Documento Insegna
    Public Property DocInsegna() As String ' Passed by calling Form

    ' Set or get the CliForTable (Sollecitit handling)
    Public Property CliForTable() As String ' Passed by calling Form

    ' Set or get the CliForId (Sollecitit handling)
    Public Property CliForID() As Integer ' Passed by calling Form

    ' Set or get the Subject text
    Public Property Subject() As String


    ' Set or get the PdfFileName text
    Public Property PdfFileName() As String ' Passed by calling Form

    ' Set or get the PdfFilePath text
    Public Property PdfFilePath() As String ' Passed by calling Form

    ' Set or get the Fattmanento Allegati from Sollecito option 
    Public Property ReportFattAllegati() As Boolean ' Passed by calling Form


    ''' <summary>
    ''' PkgName must be set before CfgCulture, because the culture lookup is keyed on it. CfgCulture
    ''' runs before InitializeComponent so that the UI culture is already in place when the designer
    ''' code builds the controls.
    ''' </summary>
    Public Sub New(ByVal TmpPkgName As Object)

        PkgName = TmpPkgName
        CfgCulture()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MonoCompat.FileDialogThumbnails.Attach(OpenFileImage)

    End Sub

    ''' <summary>
    ''' LocCulture is the package's culture name and VarCulture a short variant of it. The form uses
    ''' VarCulture as a suffix (No_Image file, Cau column) and matches it against "Ita". Category
    ''' comes from config but is forced to "universal" when DittaKey holds one fixed value, or holds
    ''' another fixed value and the Windows user name equals UserNameUniversal (the comparison
    ''' ignores case). UserNameUniversal falls back to a fixed default when its config entry is
    ''' empty.
    ''' </summary>
    Private Sub CfgCulture()

        LocCulture = Cfg.PkgCulture(PkgName)
        VarCulture = Cfg.VarCulture(LocCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
        Category = Cfg.ReadCfg("Category")
        Dim UserDittaKey As String = Cfg.ReadCfg("DittaKey")
        Dim DittaKey As String = System.Environment.UserName
        Dim UserNameUniversal As String = Cfg.ReadCfg("UserNameUniversal")
        If UserNameUniversal = "" Then
            UserNameUniversal = "BELVEVIK"
        End If
        If UserDittaKey = "BELVEVIK" Then
            Category = "universal"
        ElseIf UserDittaKey = "ZALMEFEN" And DittaKey.ToUpper = UserNameUniversal.ToUpper Then
            Category = "universal"
        End If

    End Sub

    Private Sub EmailTextForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable  ' workaround needed for StartupPosition = Windows.Forms.FormStartPosition.CenterParent

        ' On the development machine, when running from the development folder, the placeholder
        ' image comes from the app data folder; otherwise it comes from the working directory.
        ' Either way VarCulture picks the language variant of the file. NoBild must be set before
        ' LoadInsegnaLayout, which uses it for missing logos.
        If System.Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
            NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = System.Environment.CurrentDirectory & "\No_Image" & VarCulture & ".jpg"
        End If
        ' The causal column shows the causal name in the user's language, for example "CauIta"
        ' when VarCulture is "Ita".
        CauPartiComboBoxColumn.DisplayMember = "Cau" & VarCulture
        MonoCompat.LookupComboBoxCell.Use(CauPartiComboBoxColumn)
        MonoCompat.DataGridViewNewRow.Attach(DataGridVEmailText)
        PanelReportFattAllegati.Visible = False
        ' The order matters. LoadInsegnaLayout resolves CurrInsegna before LoadData reads the
        ' suffixed account keys, and ReadConfiguration gives the adapters their connection before
        ' LoadData fills them. CompanyEmailPort is still Nothing while LoadInsegnaLayout selects
        ' the combo entry, so the combo handler skips LoadDataEmail at that point.
        LoadInsegnaLayout()
        ReadConfiguration()
        ' Only order and invoice causals (IDs starting with ORD or FAT) and a few fixed IDs are
        ' offered. Any lookup through this binding source, such as the Find in butStandardText,
        ' sees only these rows.
        TabCauPartiBindingSource.Filter = "ID LIKE 'ORD%' OR ID LIKE 'FAT%' OR ID = 'PRECOMM' OR ID = 'PRETRASP' OR ID = 'SOLLEC' OR ID ='OFF'"
        LoadData()
        Dim ComputerLogin As String = Environment.UserName
        ' The operator combo is matched by prefix on at most the first 10 characters of the
        ' Windows login, for example "abcdefghijkl" is searched as "abcdefghij". With no match,
        ' FindString returns -1 and nothing is selected.
        Dim ComputerLoginGe10 As String = ComputerLogin.Substring(0, Math.Min(10, ComputerLogin.Length))
        ComboOperatore.SelectedIndex = ComboOperatore.FindString(ComputerLoginGe10)
        If IsControlDataEmpty Then
            TabControl1.SelectedIndex = 1
        End If

        ' The handler is attached only after the fill, so loading rows does not run
        ' SetupControlsEnableState once for each column. Any later edit in the text table
        ' re-evaluates the send button.
        AddHandler DsEmail1.EmailText.ColumnChanged, AddressOf TblEmailText_ColumnChanged
        ' New rows typed into the grid start with the "FAT" causal.
        DsEmail1.EmailText.Columns("CauPartiID").DefaultValue = "FAT"

        txbIndirizzoA.Enabled = False
        txbSubject.Enabled = False
        butShowPdf.Enabled = False
        ' Recipient, subject and PDF preview become usable only when the form is opened for a
        ' specific customer and both PDF name and path are given. Otherwise the form acts as a
        ' settings editor only.
        If CliForTable <> "" Then
            CliForInfo = GetClienteFornitore()
            If CliForInfo(0) <> "" AndAlso PdfFileName <> "" AndAlso PdfFilePath <> "" Then
                txbIndirizzoA.Text = CliForInfo(2)
                txbIndirizzoA.Enabled = True
                txbSubject.Enabled = True
                butShowPdf.Enabled = True
                ' The customer's language selects the grid column: "Ita" gives column 2, "Eng" 3,
                ' "Esp" 4, "Fra" 5. Any other or empty language keeps column 1.
                Dim currRow As Integer = 1
                Select Case CliForInfo(1)
                    Case "Ita"
                        currRow = 2
                    Case "Eng"
                        currRow = 3
                    Case "Esp"
                        currRow = 4
                    Case "Fra"
                        currRow = 5
                End Select
                SetupControlsEnableState()
                If EmailTextBindingSource.Count > 0 Then
                    ' Find returns the index of the first text row whose CauPartiID equals the
                    ' document's causal. On -1 the user is warned and must pick the row by hand,
                    ' and the column is still moved on whatever row is current.
                    Dim currIndex = EmailTextBindingSource.Find("CauPartiID", CauPartiID)
                    If currIndex > -1 Then
                        EmailTextBindingSource.Position = currIndex
                    Else
                        Dim infoWarning = "Für dieses Dokument konnte der geeignete Text nicht ausgewählt werden. Nehmen Sie die Auswahl selber vor!|Email Text Auswahl".Split("|")
                        MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    ' Setting the current cell raises CurrentCellChanged, which copies that
                    ' language's text into txbCurrentText. That copy is the text EmailBody later
                    ' sends.
                    DataGridVEmailText.CurrentCell = DataGridVEmailText(currRow, DataGridVEmailText.CurrentCell.RowIndex)
                Else
                    Dim infoWarning = ("Es wurden keine Email Texte gefunden!" & ControlChars.NewLine & "Legen Sie wenigstens einen neuen Text in den verschieden Sprachen an und wiederholen Sie den Vorgang oder klicken Sie 'Standardtext erstellen' um einen neuen Eintrag mit Standardtext erstellen zu lassen.|Email Text Auswahl").Split("|")
                    MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            ' While a document is being sent, the signature image can be viewed but not replaced,
            ' deleted or saved.
            PibSignatureImage.Enabled = False
            butSaveSignatureImage.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The image shown may have been loaded with Image.FromFile, which keeps its file open until
    ''' the image is disposed.
    ''' </summary>
    Private Sub EmailTextForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        If Not PibSignatureImage.Image Is Nothing Then
            PibSignatureImage.Image.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Colours the attachment report by prefix: "! " red for errors, "-&gt;" green for added
    ''' attachments or notes, "* " orange, anything else black. AddFattureAttachments and
    ''' SendPdfEmailDoc write lines with these prefixes.
    ''' </summary>
    Private Sub ListBoxResult_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBoxResult.DrawItem

        If e.Index > -1 Then
            e.DrawBackground()
            Dim foreColor As Brush = Brushes.Black
            If CStr(ListBoxResult.Items(e.Index)).StartsWith("! ") Then
                foreColor = Brushes.Red
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("->") Then
                foreColor = Brushes.Green
            ElseIf CStr(ListBoxResult.Items(e.Index)).StartsWith("* ") Then
                foreColor = Brushes.Orange
            End If
            e.Graphics.DrawString(CStr(ListBoxResult.Items(e.Index)), e.Font, foreColor, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            e.DrawFocusRectangle()
        End If

    End Sub

    ''' <summary>
    ''' All four table adapters share SqlConn, and AddFattureAttachments also opens it directly for
    ''' its own query. If reading the port or picture path throws, the message is shown and those
    ''' fields keep their previous values.
    ''' </summary>
    Private Sub ReadConfiguration()

        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        TabCauPartiTableAdapter.Connection = SqlConn
        EmailTextTableAdapter.Connection = SqlConn
        EmailDocTableAdapter.Connection = SqlConn
        TabOperatoriTableAdapter.Connection = SqlConn

        Try
            CompanyEmailPort = Cfg.ReadCfg("CompanyEmailPort")
            PicturePath = Cfg.ReadCfg("PicturePath") & "\Email"
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub LoadData()

        TabCauPartiTableAdapter.Fill(DsEmail1.TabCauParti)

        ' Mono's grid follows the list position before it shows the filled rows, lands on its new-row
        ' line and starts an empty row (CauPartiID null); without that line during the fill it starts none.
        DataGridVEmailText.AllowUserToAddRows = False
        EmailTextTableAdapter.Fill(DsEmail1.EmailText)
        DataGridVEmailText.AllowUserToAddRows = True

        ' An empty stored root directory marks the control data as not yet set up and falls back
        ' to the user's Documents folder, so the field is never left empty.
        txbPdfRootDirectory.Text = Ctl.CtlRead("StrPdfRootDirectory")
        If txbPdfRootDirectory.Text = "" Then
            IsControlDataEmpty = True
            txbPdfRootDirectory.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If
        CheckPdfEmailActive.Checked = Ctl.CtlRead("BoolPdfEmailActive")
        CheckSollecitiAddPdfFatture.Checked = Ctl.CtlRead("BoolSollecitiAddPdfFatture")
        CheckNotificationRequest.Checked = Ctl.CtlRead("BoolNotificationReqStandard")
        ' The default read-receipt setting also initialises the read-receipt choice for this one
        ' mail.
        CheckNotificationReqStandard.Checked = CheckNotificationRequest.Checked
        txbEmailSubjectTextReplace.Text = Ctl.CtlRead("StrEmailSubjectTextReplace")

        LoadDataEmail()

        ' replace email subject text if needed
        If txbEmailSubjectTextReplace.Text <> "" AndAlso Subject IsNot Nothing Then
            Dim replaceTextPair As String() = txbEmailSubjectTextReplace.Text.Split(";")
            For i As Integer = 0 To replaceTextPair.Length - 1
                Dim replaceText As String() = replaceTextPair(i).Split("=")
                If replaceText.Length = 2 Then
                    If Subject.IndexOf(replaceText(0), StringComparison.OrdinalIgnoreCase) > -1 Then
                        Subject = Regex.Replace(Subject, replaceText(0), replaceText(1), RegexOptions.IgnoreCase)
                    End If
                End If
            Next
        End If

        TabOperatoriTableAdapter.Fill(DsEmail.TabOperatori)

        ' Writing the subject box raises txbSubject_TextChanged, which copies it back to Subject
        ' only when it is not empty.
        txbSubject.Text = Subject
        DittaRagioneSoc = Ctl.CtlRead("StrDittaRagioneSoc")

    End Sub

    ''' <summary>
    ''' Reads the seven account values under the current insegna suffix, for example
    ''' "StrEmailAccountServer" &amp; "X" for insegna "X", and shows them in the settings fields.
    ''' Called from LoadData and again whenever the insegna combo changes, so the fields always show
    ''' the account of CurrInsegna.
    ''' </summary>
    Private Sub LoadDataEmail()

        For idx = 0 To (EmailAccountName.Length - 1)
            EmailAccountData(idx) = Ctl.CtlRead(EmailAccountName(idx) & CurrInsegna)      'iterrative EmailAccountData load from the Control Db file
        Next
        txbEmailAccountDesc.Text = EmailAccountData(0)
        txbEmailAccountAddress.Text = EmailAccountData(1)
        txbEmailAccountServer.Text = EmailAccountData(2)
        txbEmailAccountUser.Text = EmailAccountData(3)
        txbEmailAccountPwd.Text = EmailAccountData(4)
        txbEmailPort.Text = EmailAccountData(5)
        ' The stored SSL type is first matched exactly against the combo items; a missing value
        ' selects item 0.
        If EmailAccountData(6) IsNot Nothing Then
            ComboSslType.SelectedIndex = ComboSslType.FindStringExact(EmailAccountData(6))
        Else
            ComboSslType.SelectedIndex = 0
        End If
        ' Without an exact match, the known words are mapped by position: "SSL" to item 1, "TLS"
        ' to item 2, anything else to item 0. The same positions are used by
        ' ComboImpostDefaultSMTP.
        If ComboSslType.SelectedIndex = -1 Then
            If EmailAccountData(6) = "SSL" Then
                ComboSslType.SelectedIndex = 1
            ElseIf EmailAccountData(6) = "TLS" Then
                ComboSslType.SelectedIndex = 2
            Else
                ComboSslType.SelectedIndex = 0
            End If
        End If
        ' An empty stored port falls back to the company-wide port from config.
        If txbEmailPort.Text = "" Then
            txbEmailPort.Text = CompanyEmailPort
        End If

    End Sub

    ''' <summary>
    ''' Config keys here are suffixed with the company key number. When layouts are enabled, each
    ''' "insegna;layout;operator" entry adds its insegna name to both combos and one logo to
    ''' ImageListInsegna in the same order, so a combo's SelectedIndex is also the image index. A
    ''' missing logo file adds the placeholder image so the indexes stay aligned.
    ''' </summary>
    Private Sub LoadInsegnaLayout()

        Dim dittaKeyNbr As String = Cfg.GetDittaKeyNbr
        CurrLayout = Cfg.ReadCfg("SimoartLayout" & dittaKeyNbr)
        InsegnaLayoutEnabled = Cfg.ReadCfg("EnableInsegnaLayout" & dittaKeyNbr)
        Dim InsegnaStandard As String = Cfg.ReadCfg("InsegnaStandard" & dittaKeyNbr)
        If InsegnaLayoutEnabled Then
            Dim pathImage As String = Cfg.ReadCfg("PicturePath") & "\Logo" & dittaKeyNbr & "\"
            InsegnaLayoutCombinaz = Ctl.CtlRead("StrInsegnaLayoutCombinaz")
            If InsegnaLayoutCombinaz <> Nothing Then
                Dim combinaz As String() = CStr(InsegnaLayoutCombinaz).Split("|")
                For i = 0 To combinaz.Length - 1
                    Dim insegna_layout As String() = combinaz(i).Split(";")
                    If insegna_layout(0) IsNot Nothing Then
                        ComboInsegnaLayout.Items.Add(insegna_layout(0))
                        ComboInsegnaLayoutSignature.Items.Add(insegna_layout(0))
                        Dim PathInsegnaImage As String = pathImage & "LogoInsegna" & insegna_layout(0) & ".jpg"
                        If IO.File.Exists(PathInsegnaImage) Then
                            ImageListInsegna.Images.Add(System.Drawing.Image.FromFile(PathInsegnaImage))
                        Else
                            ImageListInsegna.Images.Add(System.Drawing.Image.FromFile(NoBild))
                        End If
                    End If
                Next
            End If
            ' Get Current Layout from Contract Insegna 
            If DocInsegna <> "" Then
                GetCurrentInsegnaLayout(DocInsegna, "")
            Else
                GetCurrentInsegnaLayout("", System.Environment.UserName)
            End If
            ' Get Current Layout from Default Insegna
            If CurrInsegna = "" AndAlso InsegnaStandard <> "" Then
                GetCurrentInsegnaLayout(InsegnaStandard, "")
            End If
            ' Selecting the entry raises both combo SelectedIndexChanged handlers, which show the
            ' logo and recompute CurrInsegna and the signature path.
            If CurrInsegna <> "" Then
                InitialInsegnaLayout = CurrInsegna
                ComboInsegnaLayout.SelectedIndex = ComboInsegnaLayout.FindStringExact(CurrInsegna)
                ComboInsegnaLayoutSignature.SelectedIndex = ComboInsegnaLayoutSignature.FindStringExact(CurrInsegna)
            End If
        Else
            ' With layouts disabled, CurrInsegna stays "", so the account settings use the
            ' unsuffixed keys, and the insegna combos cannot be changed.
            InitialInsegnaLayout = CurrLayout
            ComboInsegnaLayout.Enabled = False
            ComboInsegnaLayoutSignature.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Resets CurrInsegna, then scans every entry without stopping, so the last match wins. A name
    ''' match needs at least two fields. An operator match needs three and ignores case. CurrLayout
    ''' changes only on a match. For example, "A;wood;OP1|B;stone" with operator "op1" gives
    ''' CurrInsegna "A" and CurrLayout "wood"; with no match, CurrInsegna ends as "" and CurrLayout
    ''' keeps its value.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(SelectedInsegna As String, SelectedOperatore As String)

        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim combinaz As String() = CStr(InsegnaLayoutCombinaz).Split("|")
            For i = 0 To combinaz.Length - 1
                Dim insegna_layout As String() = combinaz(i).Split(";")
                If (SelectedInsegna <> "" AndAlso insegna_layout.Length > 1 AndAlso insegna_layout(0) = SelectedInsegna) OrElse (SelectedOperatore <> "" AndAlso insegna_layout.Length > 2 AndAlso insegna_layout(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = insegna_layout(0)
                    CurrLayout = insegna_layout(1)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows the logo at the same index, switches CurrInsegna to the chosen insegna and reloads the
    ''' account fields for it. Unsaved edits in those fields are replaced.
    ''' </summary>
    Private Sub ComboInsegnaLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboInsegnaLayout.SelectedIndexChanged

        If ComboInsegnaLayout.SelectedIndex > -1 Then
            pibLogoInsegna.Image = ImageListInsegna.Images(ComboInsegnaLayout.SelectedIndex)
            GetCurrentInsegnaLayout(ComboInsegnaLayout.Text, "")
            If Not CompanyEmailPort Is Nothing Then
                LoadDataEmail()
            End If
        Else
            pibLogoInsegna.Image = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Changes the same CurrInsegna as the main insegna combo, so the account settings saved next
    ''' go to this insegna too. It then rebuilds the signature path from the chosen insegna.
    ''' </summary>
    Private Sub ComboInsegnaLayoutSignature_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboInsegnaLayoutSignature.SelectedIndexChanged

        If ComboInsegnaLayoutSignature.SelectedIndex > -1 Then
            pibLogoInsegnaSignature.Image = ImageListInsegna.Images(ComboInsegnaLayoutSignature.SelectedIndex)
            GetCurrentInsegnaLayout(ComboInsegnaLayoutSignature.Text, "")
            SetSignatureImageFilePath()
        Else
            pibLogoInsegnaSignature.Image = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Reads one customer or supplier row through the package's connection string, using the table
    ''' and ID passed by the calling form. DBNull columns leave their slot as "". On any exception
    ''' the message is shown and the slots filled so far are returned.
    ''' </summary>
    Private Function GetClienteFornitore() As String()

        Dim infoRet() As String = {"", "", "", ""}
        Dim sqlStr As String = "SELECT RagioneSoc, Intestazione, Lingua, EmailDitta, Listino FROM " & CliForTable & " WHERE (ID = " & CliForID & ")"
        Dim strCnDB As String = Cfg.GetCurrentCliForConnectionString(PkgName)
        Dim cliForConn As New SqlConnection(strCnDB)
        Dim sqlCmd As SqlCommand = New SqlCommand(sqlStr, cliForConn)
        Dim sqlReader As SqlDataReader
        Try
            cliForConn.Open()
            ' Execute the DataReader and access the data.
            sqlReader = sqlCmd.ExecuteReader(CommandBehavior.SingleRow)
            ' Read is called once before HasRows is checked. With no matching row, all four slots
            ' stay "", and Load then leaves the send controls disabled.
            sqlReader.Read()
            If sqlReader.HasRows Then
                infoRet(0) = sqlReader("RagioneSoc")
                If sqlReader("Lingua") IsNot DBNull.Value Then
                    infoRet(1) = sqlReader("Lingua")
                End If
                ' A non-empty Intestazione is put in front of the name, so "Ditta" and "Alfa" give
                ' "Ditta Alfa". This display name replaces {Firma} in the body.
                If sqlReader("Intestazione") IsNot DBNull.Value AndAlso CStr(sqlReader("Intestazione")) > "" Then
                    infoRet(0) = CStr(sqlReader("Intestazione")) & " " & infoRet(0)
                End If
                If sqlReader("EmailDitta") IsNot DBNull.Value Then
                    infoRet(2) = sqlReader("EmailDitta")
                End If
                If sqlReader("Listino") IsNot DBNull.Value Then
                    infoRet(3) = sqlReader("Listino")
                End If
            End If
            sqlReader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cliForConn.Close()
        End Try

        Return infoRet

    End Function

    Private Sub CheckPdfEmailActive_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPdfEmailActive.CheckedChanged

        If CheckPdfEmailActive.Checked Then
            GroupImpostEmail.Enabled = True
        Else
            GroupImpostEmail.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The send button is enabled only when email sending is active, at least one text row exists,
    ''' and every address in the recipient field is valid. It is re-run on every text table column
    ''' change, on each recipient edit, and after the text selection.
    ''' </summary>
    Private Sub SetupControlsEnableState()

        butSelectOk.Enabled = False
        If CheckPdfEmailActive.Checked AndAlso (EmailTextBindingSource.Count > 0 And IsValidEmail(txbIndirizzoA.Text)) Then
            butSelectOk.Enabled = True
        End If

    End Sub

    Private Sub TblEmailText_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)

        SetupControlsEnableState()

    End Sub

    Private Sub DataGridVEmailText_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridVEmailText.DataError

        MessageBox.Show(e.Exception.Message)

    End Sub

    ''' <summary>
    ''' Only cells in the text columns are mirrored into the editor box. Copying the value raises
    ''' txbCurrentText_TextChanged, which writes the same text back into the cell.
    ''' </summary>
    Private Sub DataGridVEmailText_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridVEmailText.CurrentCellChanged

        If Not DataGridVEmailText.CurrentRow Is Nothing Then
            If DataGridVEmailText.CurrentCell.ColumnIndex >= Me.STARTTEXTFIELD And DataGridVEmailText.CurrentCell.ColumnIndex <= Me.ENDTEXTFIELD Then
                txbCurrentText.Enabled = True
                If Not DataGridVEmailText.CurrentCell Is DBNull.Value Then
                    txbCurrentText.Text = Convert.ToString(DataGridVEmailText.CurrentCell.Value)
                End If
            Else
                txbCurrentText.Enabled = False
            End If
        Else
            txbCurrentText.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Every keystroke in the editor is written straight into the current grid cell. The editor is
    ''' disabled outside the text columns, so only language texts are edited this way.
    ''' </summary>
    Private Sub txbCurrentText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txbCurrentText.TextChanged

        If Not DataGridVEmailText.CurrentCell Is Nothing Then
            DataGridVEmailText.CurrentCell.Value = txbCurrentText.Text
        End If

    End Sub

    ''' <summary>
    ''' Fills only the empty language texts of the current row, or of a new row when the list has no
    ''' position. Existing texts are kept. Each filled text is headline, intro plus the causal name
    ''' in that language, closing and the company name. "{Firma}" stays as a placeholder that
    ''' EmailBody replaces with the customer name.
    ''' </summary>
    Private Sub butStandardText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStandardText.Click

        Dim infoWarning As String() = {"", "Neuer Eintrag"}
        If EmailTextBindingSource.Count = 0 Then
            infoWarning(0) = "Wählen Sie "
        End If
        Dim row As DataRow = Nothing
        If EmailTextBindingSource.Position > -1 Then
            row = DirectCast(EmailTextBindingSource.Current, DataRowView).Row()
        End If
        If row Is Nothing Then
            row = DsEmail1.EmailText.NewRow
        End If
        Dim StandardText() As String = {"", "", "", "", ""}

        ' The handler is removed while the columns are written, so SetupControlsEnableState does
        ' not run once for each column changed. It is attached again afterwards.
        RemoveHandler DsEmail1.EmailText.ColumnChanged, AddressOf TblEmailText_ColumnChanged

        With row
            If CauPartiID IsNot Nothing Then
                ' The document's causal is copied in only when it is among the filtered causals of
                ' the binding source. Otherwise the row keeps its current causal or the column
                ' default.
                If TabCauPartiBindingSource.Find("ID", CauPartiID) > -1 Then
                    .Item("CauPartiID") = CauPartiID
                End If
            End If
            Dim arrayLanguage() As String = {"Ita", "Deu", "Eng", "Esp", "Fra"}
            Dim arrayHeadline() As String = {"Spettabile {Firma},", "Sehr geehrte {Firma},", "Dear {Firma},", "Estimado/a  {Firma},", "Madame, Monsieur, {Firma},"}
            Dim arrayIntro() As String = {"In allegato trasmettiamo Vs. ", "In der Anlage übermitteln wir Ihnen Ihr(e) ", "Attached we will send your ", "Adjuntar algo sus ", "Annexe vôtre "}
            Dim arrayBye() As String = {"Cordiali saluti,", "Mit freundlichen Grüßen,", "Best regads,", "Con saludos cordiales,", "Meilleures salutations,"}

            ' The causal row supplies the localized causal name. When no causal row is found, the
            ' intro ends with just "." after the fixed words.
            Dim dataRowCauParti As DataRow = DsEmail1.TabCauParti.FindByID(.Item("CauPartiID"))
            For i = 0 To arrayLanguage.Length - 1
                If .Item("Text" & arrayLanguage(i)) Is DBNull.Value OrElse CStr(.Item("Text" & arrayLanguage(i))) = "" Then
                    Dim strCauParti As String = ""
                    If Not dataRowCauParti Is Nothing Then
                        strCauParti = dataRowCauParti.Item("Cau" & arrayLanguage(i))
                    End If
                    ' For example, with causal name "invoice" the English text is "Dear {Firma},",
                    ' a blank line, "Attached we will send your invoice.", a blank line, the
                    ' closing line and the company name.
                    StandardText(i) = arrayHeadline(i) & ControlChars.NewLine & ControlChars.NewLine & arrayIntro(i) & strCauParti & "." & ControlChars.NewLine & ControlChars.NewLine & arrayBye(i) & ControlChars.NewLine & DittaRagioneSoc
                    .Item("Text" & arrayLanguage(i)) = StandardText(i)
                End If
            Next
        End With

        AddHandler DsEmail1.EmailText.ColumnChanged, AddressOf TblEmailText_ColumnChanged

        ' A row made by NewRow is still detached and must be added to the table before it shows in
        ' the grid. A row taken from the list is already in it.
        If row.RowState = DataRowState.Detached Then
            ' As in LoadData: without the new-row line while the row goes in, Mono's grid starts no empty row.
            DataGridVEmailText.AllowUserToAddRows = False
            DsEmail1.EmailText.Rows.Add(row)
            DataGridVEmailText.AllowUserToAddRows = True
        End If
        ' The language column is chosen with the same mapping as in Load, and the cell is set on
        ' the list position so the new text shows in the editor.
        If CliForInfo(1) <> "" Then
            Dim currRow As Integer = 1
            Select Case CliForInfo(1)
                Case "Ita"
                    currRow = 2
                Case "Eng"
                    currRow = 3
                Case "Esp"
                    currRow = 4
                Case "Fra"
                    currRow = 5
            End Select
            SetupControlsEnableState()
            ' The list position is the row: Mono's grid has no current cell when the list was empty.
            DataGridVEmailText.CurrentCell = DataGridVEmailText(currRow, EmailTextBindingSource.Position)
        End If

    End Sub

    ''' <summary>
    ''' Saves the general settings and the account of the current insegna to the control store. When
    ''' sending is active but the address, server, user or password is missing or invalid, sending
    ''' is switched off first and the message says so.
    ''' </summary>
    Private Sub butSalvaImpost_Click(sender As Object, e As EventArgs) Handles butSalvaImpost.Click

        ' Save Configurations Data to the Control Db file
        Dim strSuccess As String() = "Einstellungen wurden erfolgreich gespeichert!|Einstellungen speichern".Split("|")
        If CheckPdfEmailActive.Checked Then
            If Not (IsValidEmail(txbEmailAccountAddress.Text) And txbEmailAccountServer.Text <> "" And txbEmailAccountUser.Text <> "" And txbEmailAccountPwd.Text <> "") Then
                CheckPdfEmailActive.Checked = False
                strSuccess(0) += ControlChars.NewLine & "Emailversand wurde deaktiviert weil keine gültigen Emaildaten eingegebn worden sind!"
            End If
        End If
        ' The port is written in both branches, and in both cases the key is suffixed with
        ' CurrInsegna.
        If txbEmailPort.Text <> CompanyEmailPort Then
            Ctl.CtlUpdate((EmailAccountName(5) & CurrInsegna), txbEmailPort.Text)
        Else
            Ctl.CtlUpdate((EmailAccountName(5) & CurrInsegna), CompanyEmailPort)
        End If

        ' "And" rather than "AndAlso" makes every update run even after one fails. The success
        ' message appears only if all of them return True.
        If Ctl.CtlUpdate("BoolPdfEmailActive", CheckPdfEmailActive.Checked) _
            And Ctl.CtlUpdate("BoolNotificationReqStandard", CheckNotificationReqStandard.Checked) _
            And Ctl.CtlUpdate("BoolSollecitiAddPdfFatture", CheckSollecitiAddPdfFatture.Checked) _
            And Ctl.CtlUpdate("StrEmailSubjectTextReplace", txbEmailSubjectTextReplace.Text) _
            And Ctl.CtlUpdate("StrPdfRootDirectory", txbPdfRootDirectory.Text) _
            And Ctl.CtlUpdate((EmailAccountName(0) & CurrInsegna), txbEmailAccountDesc.Text) _
            And Ctl.CtlUpdate((EmailAccountName(1) & CurrInsegna), txbEmailAccountAddress.Text) _
            And Ctl.CtlUpdate((EmailAccountName(2) & CurrInsegna), txbEmailAccountServer.Text) _
            And Ctl.CtlUpdate((EmailAccountName(3) & CurrInsegna), txbEmailAccountUser.Text) _
            And Ctl.CtlUpdate((EmailAccountName(4) & CurrInsegna), txbEmailAccountPwd.Text) _
            And Ctl.CtlUpdate((EmailAccountName(6) & CurrInsegna), ComboSslType.Text) _
            Then
            MessageBox.Show(strSuccess(0), strSuccess(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            strSuccess(0) = "Es ist ein Fehler beim Speichern der Einstellungen aufgetreten"
            MessageBox.Show(strSuccess(0), strSuccess(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Sends a plain test mail from the account to its own address, using the values now in the
    ''' fields even if they are not saved. The port is not part of the completeness check.
    ''' </summary>
    Private Sub butEmailTest_Click(sender As Object, e As EventArgs) Handles butEmailTest.Click

        Dim PdfEmailTestTitle As String
        Dim PdfEmailTestText As String
        Dim DittaName As String
        Dim DittaAddressName As String
        Dim DittaServer As String
        Dim DittaUser As String
        Dim DittaPwd As String
        Dim DittaPort As String
        Dim Info As String

        PdfEmailTestTitle = "Email Sendetest"
        DittaName = txbEmailAccountDesc.Text
        DittaAddressName = txbEmailAccountAddress.Text
        DittaServer = txbEmailAccountServer.Text
        DittaUser = txbEmailAccountUser.Text
        DittaPwd = txbEmailAccountPwd.Text
        DittaPort = txbEmailPort.Text
        If DittaName <> "" And DittaAddressName <> "" And DittaServer <> "" And DittaUser <> "" And DittaPwd <> "" Then
            ' Compose Test email
            PdfEmailTestText = "This is a test email, on: " & Date.Now.ToLongDateString & ControlChars.NewLine & ControlChars.NewLine & "From: " & DittaName & "  (" & DittaAddressName & ")" & ControlChars.NewLine & "To: " & DittaName & "  (" & DittaAddressName & ")" & ControlChars.NewLine & ControlChars.NewLine & "End mail."
            ' The SMTP parameters are server, user, password, port, SSL type, read-receipt flag,
            ' HTML flag, in that order. Both flags are "0" here, so there is no receipt request
            ' and the body is plain text.
            Dim SmtpParam() As String = {DittaServer, DittaUser, DittaPwd, DittaPort, ComboSslType.Text, "0", "0"}
            ' {EmailAccountAddress, EmailRecipient, Subject, Body, SignatureImageFilePath}
            Dim MailParam() As String = {DittaAddressName, DittaAddressName, "PDF emails test", PdfEmailTestText, Nothing}
            ' The sender's culture is set before each send. On success, the sender's own message
            ' is added to the dialog.
            Cfg.CfgCulture = VarCulture
            Cursor.Current = Cursors.WaitCursor
            Info = Cfg.SendEASendMail(MailParam, SmtpParam)
            If Info = "" Then
                MessageBox.Show("PDF Email test success: " & ControlChars.NewLine & Cfg.CfgMessage, PdfEmailTestTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("PDF Email test error: " & ControlChars.NewLine & Info, PdfEmailTestTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Cursor.Current = Cursors.Default
        Else
            MessageBox.Show("Fehler in den Emailkonto Daten!", PdfEmailTestTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub butPdfRootDirOk_Click(sender As Object, e As EventArgs) Handles butPdfRootDirOk.Click

        FolderBrowserDialog1.SelectedPath = txbPdfRootDirectory.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txbPdfRootDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Only fills the new-root field. Paths are changed later by butPdfNewDirOk.
    ''' </summary>
    Private Sub butPdfNewRootDirOk_Click(sender As Object, e As EventArgs) Handles butPdfNewRootDirOk.Click

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txbPdfNewDirectory.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Returns the attachment list, with the document PDF always first. SendPdfEmailDoc checks
    ''' element 0 before sending. An ORDFOR document also gets the XML file of the same name next to
    ''' it. A reminder (SOLLEC) with the option checked also gets the invoice PDFs listed in its
    ''' SollecitiDetail rows. Problems are written to ListBoxResult as "!" lines.
    ''' </summary>
    Private Function AddFattureAttachments(PdfFilePath As String) As String()

        Dim FattPdfFilePath As New List(Of String)
        FattPdfFilePath.Add(PdfFilePath)

        ' add ORD Xml file if any
        If CauPartiID = "ORDFOR" Then
            Dim PdfXmlFilePath As String = PdfFilePath.Replace(".pdf", ".xml")
            If IO.File.Exists(PdfXmlFilePath) Then
                FattPdfFilePath.Add(PdfXmlFilePath)
            End If
        End If

        ' add fatture pdf files if required
        If CauPartiID = "SOLLEC" AndAlso CheckSollecitiAddPdfFatture.Checked Then
            Dim FolderName As String
            Dim Info As String
            ' The invoice folder is a sibling of the PDF's parent folder. For example,
            ' "D:\Pdf\Mahnungen\S1.pdf" gives "D:\Pdf\PDF_Rechnungen", or "D:\Pdf\PDF_fatture"
            ' when VarCulture is "Ita".
            Dim PdfFolderPath As String = PdfFilePath.Substring(0, PdfFilePath.LastIndexOf("\"))
            Select Case VarCulture
                Case "Ita"
                    FolderName = "PDF_fatture"
                Case Else
                    FolderName = "PDF_Rechnungen"
            End Select
            PdfFolderPath = PdfFolderPath.Substring(0, PdfFolderPath.LastIndexOf("\")) & "\" & FolderName

            Dim FattAnnoNumeroList As ArrayList = New ArrayList
            Dim FattIncludedList As ArrayList = New ArrayList
            ' Composing fatture found list
            If ReportFattAllegati Then
                Info = "- suche PDF-Anhang im Ordner: '" & PdfFolderPath & "'"
                ListBoxResult.Items.Add(Info)
            End If
            Dim sqlStr As String = "SELECT SollecitiID, FattNumero, FattData FROM SollecitiDetail WHERE SollecitiID = " & DocID
            Dim sqlCmd As SqlCommand = New SqlCommand(sqlStr, SqlConn)
            Dim sqlReader As SqlDataReader
            Try
                SqlConn.Open()
                sqlReader = sqlCmd.ExecuteReader()
                While sqlReader.Read()
                    Dim FattAnnoNumero As String
                    ' Each invoice becomes a key of year followed by number, with duplicates
                    ' skipped. Date 2012-03-05 with number 61 gives "201261". The key is later
                    ' split back as the first four characters and the rest, so the year must have
                    ' four digits.
                    If sqlReader("FattData") IsNot DBNull.Value AndAlso sqlReader("FattNumero") IsNot DBNull.Value Then
                        Dim tmpDate As Date = sqlReader("FattData")
                        Dim tmpYear As Integer = tmpDate.Year
                        FattAnnoNumero = tmpYear.ToString & CStr(sqlReader("FattNumero"))
                        If Not FattAnnoNumeroList.Contains(FattAnnoNumero) Then
                            FattAnnoNumeroList.Add(FattAnnoNumero)
                            If ReportFattAllegati Then
                                Info = "- suche PDF-Anhang: " & CliForInfo(0) & ", Rechnung Nr. " & CStr(sqlReader("FattNumero")) & " vom " & CDate(sqlReader("FattData")).ToShortDateString
                                ListBoxResult.Items.Add(Info)
                            End If
                        End If
                    End If
                End While
                sqlReader.Close()
            Catch ex As Exception
                ' Database errors are always listed, even without reporting, so they also reach
                ' the error checks in SendPdfEmailDoc.
                Info = "! DB-Fehler :  '" & PdfFolderPath & "': " & ex.Message
                ListBoxResult.Items.Add(Info)
            Finally
                SqlConn.Close()
            End Try

            ' Composing Attachment list
            If System.IO.Directory.Exists(PdfFolderPath) Then
                Dim DirInfo As New System.IO.DirectoryInfo(PdfFolderPath)
                Dim FileSysInfo As System.IO.FileSystemInfo
                Dim Files As System.IO.FileSystemInfo() = DirInfo.GetFileSystemInfos
                For Each FileSysInfo In Files
                    If TypeOf FileSysInfo Is System.IO.FileInfo Then
                        '' Facture filename convention (FattureStampa): 'Rechnung_2012-3-5_#61_KN3.pdf'
                        Dim FileNamePart() As String = FileSysInfo.Name.Split(New Char() {"_"c, "."c})
                        ' A file qualifies only when it splits into exactly five parts and the
                        ' customer part after its first two characters is numeric.
                        ' "Rechnung_2012-3-5_#61_KN3.pdf" gives year "2012", number "61" (the "#"
                        ' is dropped) and customer 3.
                        If FileNamePart.Length = 5 AndAlso IsNumeric(FileNamePart(3).Substring(2)) Then
                            Try
                                Dim Anno As String = FileNamePart(1).Substring(0, 4)
                                Dim Nr As String = FileNamePart(2).Substring(1)
                                ' The customer part "KN3" gives 3, and it must equal CliForID,
                                ' so another customer's invoice with the same year and number
                                ' is not attached.
                                Dim ID As Integer = FileNamePart(3).Substring(2)

                                For Each FattAnnoNumero As String In FattAnnoNumeroList
                                    Dim FattYear As String = FattAnnoNumero.Substring(0, 4)
                                    Dim FattNumber As String = FattAnnoNumero.Substring(4)
                                    ' A file is attached for every key that matches customer, year
                                    ' and number.
                                    If (ID = CliForID) And (Anno = FattYear) And (Nr = FattNumber) Then
                                        FattPdfFilePath.Add(FileSysInfo.FullName)

                                        Dim FattIncludedFound As String = (FattYear & FattNumber)
                                        FattIncludedList.Add(FattIncludedFound)

                                        If ReportFattAllegati Then
                                            Info = "-> PDF-Anhang hinzugefügt: '" & FileSysInfo.Name & "' "
                                            ListBoxResult.Items.Add(Info)
                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                                Info = "! FileName-Fehler '" & FileSysInfo.Name & "': " & ex.Message
                                ListBoxResult.Items.Add(Info)
                            End Try
                        End If
                    End If
                Next
            Else
                If ReportFattAllegati Then
                    Info = "! Fehler: Ordner '" & PdfFolderPath & "' nicht gefunden!"
                    ListBoxResult.Items.Add(Info)
                End If
            End If

            ' Each attached file adds one entry to FattIncludedList, so any difference from the
            ' number of listed invoices, either way, adds the error line.
            If FattAnnoNumeroList.Count <> FattIncludedList.Count Then
                Info = "! Fehler:  nicht alle Rechnungen-Anhänge konnten gefunden werden!"
                ListBoxResult.Items.Add(Info)
            End If

        End If

        Return FattPdfFilePath.ToArray

    End Function

    ''' <summary>
    ''' Builds the body, collects the attachments and their report, and lets the user abort on
    ''' errors. It then sends through Cfg, logs the mail only when the send succeeded, and closes
    ''' the form after any send attempt. Missing server, user, password or main PDF path keeps the
    ''' form open with an error.
    ''' </summary>
    Private Sub SendPdfEmailDoc()

        Dim infoWarning As String() = {"", "PDF Email"}
        Dim BodyText As String = EmailBody()
        ListBoxResult.Items.Clear()
        ' The checkbox becomes "1" or "0" in the SMTP parameters.
        Dim readReceipt As String = Convert.ToInt32(CheckNotificationRequest.Checked)
        Dim bodyIsHtml As String = "0"
        If isHtmlBody Then
            bodyIsHtml = "1"
        End If
        Dim SmtpParam() As String = {txbEmailAccountServer.Text, txbEmailAccountUser.Text, txbEmailAccountPwd.Text, txbEmailPort.Text, ComboSslType.Text, readReceipt, bodyIsHtml}
        ' {EmailAccountAddress, EmailRecipient, Subject, Body, SignatureImageFilePath}

        Dim MailParam() As String = {txbEmailAccountAddress.Text, txbIndirizzoA.Text, Subject, BodyText, SignatureImageFilePath}

        ' check for attachments needed : Fatture
        Dim FattPdfFilePath() As String = AddFattureAttachments(PdfFilePath)
        ' With reporting on, the user is asked once for each "!" line, and the first No stops the
        ' whole send. With reporting off, the list can only hold "!" error lines, which are always
        ' written, so a note is added that the reminder is sent anyway.
        If ListBoxResult.Items.Count > 0 Then
            PanelReportFattAllegati.Visible = True
            ListBoxResult.Refresh()
            ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
            If ReportFattAllegati Then
                For Each row In ListBoxResult.Items
                    If row.ToString.StartsWith("!") Then
                        infoWarning(0) = "Fehler: es konnten nicht alle PDF-Rechnungen als Anhang zur Mahnung hinzugefügt werden!" & ControlChars.NewLine & "Trotzdem fortfahren?"
                        If MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            Exit Sub
                        End If
                    End If
                Next
            Else    ' must inform the user about the missing fatture pdf attachments
                infoWarning(0) = "-> Die Mahnung wurde trotz fehlender Anhänge versendet!"
                ListBoxResult.Items.Add(infoWarning(0))
                ListBoxResult.Refresh()
                ListBoxResult.TopIndex = ListBoxResult.Items.Count - 1
            End If
        End If

        infoWarning(0) = PdfFileName & " als Anlage"
        infoWarning(1) = "Emailversand der PDF Ausagbe"
        If SmtpParam(0) <> "" And SmtpParam(1) <> "" And SmtpParam(2) <> "" And FattPdfFilePath(0) <> "" Then
            Cursor.Current = Cursors.WaitCursor
            ' The attachment list is handed to Cfg through a property, and the send call then
            ' reads it from there.
            Cfg.EmailAttachPath = FattPdfFilePath
            Cfg.CfgCulture = VarCulture
            Dim returnMessage As String = Cfg.SendEASendMail(MailParam, SmtpParam)
            If returnMessage = "" Then
                SalvaEmailTrasmessi(MailParam)
                MessageBox.Show(infoWarning(0) & Cfg.CfgMessage, infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(infoWarning(0) & ControlChars.NewLine & returnMessage, infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Cursor.Current = Cursors.Default
            Me.Close()
        Else
            infoWarning(0) = "Fehler in den Emaildaten für den Postausgang. Check Raster Email Einstellungen."
            MessageBox.Show(infoWarning(0) & Cfg.CfgMessage, infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    ''' <summary>
    ''' Adds one EmailDoc row for each sent mail and writes it to the database at once. AllegatoPath
    ''' stores only the main PDF, not the invoice attachments. The body stored is the final text,
    ''' which is HTML when the signature image was used.
    ''' </summary>
    Private Sub SalvaEmailTrasmessi(ByVal MailParam() As String)

        Dim row As DataRow = DsEmail1.EmailDoc.NewRow
        With row
            .Item("IndirizzoDa") = MailParam(0)
            .Item("IndirizzoA") = MailParam(1)
            .Item("Oggetto") = MailParam(2)
            .Item("DataTrasmesso") = Date.Now
            .Item("AllegatoPath") = PdfFilePath
            .Item("Body") = MailParam(3)
            .Item("CliForID") = CliForID
            .Item("CliForTable") = CliForTable
            .Item("CauPartiID") = CauPartiID
            .Item("DocID") = DocID
            .Item("Letto") = False
            .Item("IsHtmlBody") = isHtmlBody
            If Not SignatureImageFilePath Is Nothing Then
                .Item("SignatureImageFilePath") = SignatureImageFilePath
            End If
        End With
        DsEmail1.EmailDoc.Rows.Add(row)
        EmailDocTableAdapter.Update(DsEmail1.EmailDoc)

    End Sub

    Private Function IsValidEmail(ByVal strIn As String) As Boolean

        Dim allEmail As String() = strIn.Split(";")
        For i As Integer = 0 To allEmail.Length - 1
            If Not Regex.IsMatch(allEmail(i), "^([\w-]+(?:\.[\w-]+)*)@((?:[\w-]+\.)*\w[\w-]{0,66})\.([a-z]{2,6}(?:\.[a-z]{2})?)$") Then
                Return False
            End If
        Next
        Return True

    End Function

    Private Function EmailBody() As String

        ' "{Firma}" is replaced with the customer display name, or with "" when no customer was
        ' loaded.
        Dim BodyText As String = txbCurrentText.Text.Replace("{Firma}", CliForInfo(0))
        If isHtmlBody Then
            Try
                ' Longer newline runs are replaced first, so their breaks are not first taken
                ' apart by the shorter patterns.
                BodyText = BodyText.Replace(ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine, "</p><p></p><p>")
                BodyText = BodyText.Replace(ControlChars.NewLine & ControlChars.NewLine & ControlChars.NewLine, "</p><p><br />")
                BodyText = BodyText.Replace(ControlChars.NewLine & ControlChars.NewLine, "</p><p>")
                BodyText = BodyText.Replace(ControlChars.NewLine, "<br>")
                BodyText = "<p>" & BodyText & "</p>"
                ' When there are at least two paragraphs, the first one becomes a heading. For
                ' example, "Dear X,", a blank line, "Text", a line break, "More" gives "<h3>Dear
                ' X,</h3><p>Text<br>More</p>". A single paragraph stays in "<p>".
                Dim pos1 As Integer = BodyText.IndexOf("</p>")
                Dim pos2 As Integer = BodyText.LastIndexOf("</p>")
                If pos2 > -1 AndAlso pos2 > pos1 Then
                    BodyText = BodyText.Substring(0, pos1) & "</h3>" & BodyText.Substring(pos1 + 4)
                    BodyText = "<h3>" & BodyText.Substring(3)
                End If
            Catch ex As Exception
                BodyText = "<p>" & BodyText & "</p>"
            End Try
        End If
        Return BodyText

    End Function

    Private Sub butSelectOk_Click(sender As Object, e As EventArgs) Handles butSelectOk.Click

        ' Nothing is sent when the body ends up empty.
        If EmailBody() <> "" Then
            SendPdfEmailDoc()
        End If

    End Sub

    ''' <summary>
    ''' Opens the PDF with the program the system has registered for the file type.
    ''' </summary>
    Private Sub butShowPdf_Click(sender As Object, e As EventArgs) Handles butShowPdf.Click

        Try
            Process.Start(PdfFilePath)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        ' Opens the sent-mail log form with a fixed package name.
        Dim EmailDocForm As New EmailDocForm("Simoart")
        EmailDocForm.Show()

    End Sub

    Private Sub txbIndirizzoA_TextChanged(sender As Object, e As EventArgs) Handles txbIndirizzoA.TextChanged

        SetupControlsEnableState()

    End Sub

    Private Sub ToolStripButSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButSalva.Click

        ' EndEdit commits the grid's pending edit to the table first; otherwise the last change
        ' would not be written by Update.
        EmailTextBindingSource.EndEdit()
        EmailTextTableAdapter.Update(DsEmail1.EmailText)

    End Sub

    Private Sub txbSubject_TextChanged(sender As Object, e As EventArgs) Handles txbSubject.TextChanged

        ' Clearing the subject box keeps the previous Subject value.
        If txbSubject.Text > "" Then
            Subject = txbSubject.Text
        End If

    End Sub

    Private Sub CheckNotificationReqStandard_CheckedChanged(sender As Object, e As EventArgs) Handles CheckNotificationReqStandard.CheckedChanged

        CheckNotificationRequest.Checked = CheckNotificationReqStandard.Checked

    End Sub

    ''' <summary>
    ''' The new root must exist, and the user must confirm that the PDFs were already moved. Only
    ''' the stored paths are changed here, not the files.
    ''' </summary>
    Private Sub butPdfNewDirOk_Click(sender As Object, e As EventArgs) Handles butPdfNewDirOk.Click

        Dim infoWarning As String() = {"", "Stammordner der PDF Dokumente ändern"}
        If IO.Directory.Exists(txbPdfNewDirectory.Text) Then
            infoWarning(0) = "Sind alle PDF Dokumente physisch im neuen Stammordner """ & txbPdfNewDirectory.Text & """ verschoben worden?"
            If MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
        Else
            infoWarning(0) = "Der neue Stammordner ist ungültig."
            MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim strInfoError As String = ChangeAllegatoPathInEmailDoc()
        If strInfoError = "" Then
            infoWarning(0) = "Der Stammordner für PDF Dokumente wurde in allen Einträgen erfolgreich nachgetragen."
            MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            infoWarning(0) = "Beim Nachtragen des Stammordner für PDF Dokumente ist ein Fehler aufgetreten." & ControlChars.NewLine & strInfoError
            MessageBox.Show(infoWarning(0), infoWarning(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Loads all logged mails and rewrites each stored attachment path from its last "\PDF_" onward
    ''' under the new root. "C:\Old\PDF_Fatture\F1.pdf" with new root "D:\New" becomes
    ''' "D:\New\PDF_Fatture\F1.pdf". Paths without "\PDF_" stay unchanged. Returns "" on success or
    ''' the update error message.
    ''' </summary>
    Private Function ChangeAllegatoPathInEmailDoc() As String

        EmailDocTableAdapter.Fill(DsEmail1.EmailDoc)

        For Each row As DataRow In DsEmail1.EmailDoc.Rows
            If row.Item("AllegatoPath") IsNot DBNull.Value AndAlso CStr(row.Item("AllegatoPath")).Trim <> "" Then
                Dim AllegatoPath As String = row.Item("AllegatoPath")
                Dim pos1 As Integer = AllegatoPath.LastIndexOf("\PDF_")
                If pos1 > -1 Then
                    Dim AllegatoPathNotExist As String = AllegatoPath.Substring(pos1)
                    row.Item("AllegatoPath") = txbPdfNewDirectory.Text & AllegatoPathNotExist
                End If
            End If
        Next

        Try
            EmailDocTableAdapter.Update(DsEmail1.EmailDoc)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try

    End Function

    Private Sub ComboImpostDefaultSMTP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboImpostDefaultSMTP.SelectedIndexChanged

        ' Presets: item 0 gives port 465 with SSL (item 1), item 1 gives 587 with TLS (item 2),
        ' item 2 gives 25 with no encryption (item 0).
        Select Case ComboImpostDefaultSMTP.SelectedIndex
            Case 0
                txbEmailPort.Text = "465"
                ComboSslType.SelectedIndex = 1
            Case 1
                txbEmailPort.Text = "587"
                ComboSslType.SelectedIndex = 2
            Case 2
                txbEmailPort.Text = "25"
                ComboSslType.SelectedIndex = 0
        End Select

    End Sub

    ''' <summary>
    ''' Returns the chosen image, or Nothing when the dialog is cancelled or the file cannot be read
    ''' as an image. SourcePicturePath is set as soon as a file is chosen, even when loading it then
    ''' fails.
    ''' </summary>
    Private Function GetImage() As Image

        SourcePicturePath = Nothing
        Dim imageToReturn As Image = Nothing
        Dim infoDialog(1) As String
        Select Case VarCulture
            Case "Ita"
                infoDialog = {"Immagine per firma email ", "formato immagine non supportato!"}
            Case Else
                infoDialog = {"Bild für Email Signatur ", "nicht unterstütztes Bildformat!"}
        End Select
        OpenFileImage.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        OpenFileImage.Filter = "Bild Dateien(*.bmp;*.jpg;*.png)|*.bmp;*.jpg;*.png|All files (*.*)|*.*"
        OpenFileImage.FilterIndex = 1
        OpenFileImage.Title = infoDialog(0)
        OpenFileImage.RestoreDirectory = True
        If OpenFileImage.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SourcePicturePath = OpenFileImage.FileName
            Try
                imageToReturn = Image.FromFile(SourcePicturePath)
            Catch ex As Exception
                MessageBox.Show(infoDialog(1), SourcePicturePath, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If
        Return imageToReturn
    End Function

    ''' <summary>
    ''' Only shrinks, never enlarges. With aspect ratio kept, the smaller of the two scale factors
    ''' is used: 800x400 into 200x200 gives factors 0.25 and 0.5, so 200x100. An image that already
    ''' fits is returned as the same instance, not a copy.
    ''' </summary>
    Public Shared Function ResizeToPib(image As Image, size As Size, Optional preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        Dim originalWidth As Integer = image.Width
        Dim originalHeight As Integer = image.Height
        If originalWidth > size.Width Or originalHeight > size.Height Then
            If preserveAspectRatio Then
                Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
                Dim percentHeight As Single = CSng(size.Height) / CSng(originalHeight)
                Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
                newWidth = CInt(originalWidth * percent)
                newHeight = CInt(originalHeight * percent)
            Else
                newWidth = size.Width
                newHeight = size.Height
            End If
            Dim newImage As Image = New Bitmap(newWidth, newHeight)
            Using graphicsHandle As Graphics = Graphics.FromImage(newImage)
                graphicsHandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
            End Using
            Return newImage
        Else
            Return image
        End If
    End Function

    Private Sub PibSignatureImage_Click(sender As Object, e As MouseEventArgs) Handles PibSignatureImage.Click, PibSignatureImage.MouseDown

        If e.Button = MouseButtons.Left Then
            Dim BrowseImage = GetImage()
            If Not BrowseImage Is Nothing Then
                If Not PibSignatureImage.Image Is Nothing Then
                    PibSignatureImage.Image.Dispose()
                End If
                ' The browsed image is disposed only when a resized copy replaced it. When it
                ' fits, the picture box holds that same instance.
                PibSignatureImage.Image = ResizeToPib(BrowseImage, PibSignatureImage.Size)
                If Not PibSignatureImage.Image Is BrowseImage Then
                    BrowseImage.Dispose()
                End If
                ' The Tag now holds the source file rather than the signature path, which lets
                ' butSaveSignatureImage save it.
                PibSignatureImage.Tag = SourcePicturePath
            End If
        ElseIf e.Button = MouseButtons.Right Then
            If Not PibSignatureImage.Image Is Nothing Then
                Dim infoDialog(1) As String
                infoDialog(0) = "Soll das Email-Signatur-Bild '" & SignatureImageFilePath & "' wiklich gelöscht werden?"
                infoDialog(1) = "Email Signatur Bild löschen"
                ' Any answer other than No disposes the image and deletes the saved signature file
                ' of the current operator and insegna.
                If MessageBox.Show(infoDialog(0), infoDialog(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> DialogResult.No Then
                    Try
                        PibSignatureImage.Image.Dispose()
                        IO.File.Delete(SignatureImageFilePath)
                        PibSignatureImage.Image = Nothing
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, infoDialog(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the shown image as a PNG at the current signature path, creating the folder when
    ''' needed. It works from a copy of the image. When the Tag already equals that path, the image
    ''' was loaded from that file and nothing is written.
    ''' </summary>
    Private Sub butSaveSignatureImage_Click(sender As Object, e As EventArgs) Handles butSaveSignatureImage.Click

        If Not PibSignatureImage.Image Is Nothing Then
            Dim infoDialog(1) As String
            Dim strImage As New Bitmap(PibSignatureImage.Image)
            infoDialog(1) = "Email Signatur Bild speichern"
            If PibSignatureImage.Tag = SignatureImageFilePath Then
                infoDialog(0) += "Das Signatur Bild '" & SignatureImageFilePath & "' ist bereits gespeichert."
                MessageBox.Show(infoDialog(0), infoDialog(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                strImage.Dispose()
                Exit Sub
            End If
            Try
                IO.Directory.CreateDirectory(PicturePath)
                strImage.Save(SignatureImageFilePath, Imaging.ImageFormat.Png)
                infoDialog(0) += "Das Signatur Bild '" & SignatureImageFilePath & "' wurde erfolgreich gespeichert."
                MessageBox.Show(infoDialog(0), infoDialog(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                infoDialog(0) = "Fehler beim Speichern des Signatur Bildes '" & SignatureImageFilePath & "':" & ControlChars.NewLine & ex.Message
                MessageBox.Show(infoDialog(0), infoDialog(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            strImage.Dispose()
        End If

    End Sub

    Private Sub ComboOperatore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboOperatore.SelectedIndexChanged

        SetSignatureImageFilePath()

    End Sub

    ''' <summary>
    ''' Rebuilds the signature path from the operator and, when layouts are enabled, the signature
    ''' insegna, for example "SignatureImage_A_OP1.png" or "SignatureImage_OP1.png" inside
    ''' PicturePath. It also resets the HTML mode. Only when that file loads is the checkbox enabled
    ''' and checked, which through its handler turns HTML mode back on. Otherwise no image is shown.
    ''' </summary>
    Private Sub SetSignatureImageFilePath()

        SignatureImageFilePath = Nothing
        isHtmlBody = False
        CheckSigantureImage.Checked = False
        CheckSigantureImage.Enabled = False
        If ComboOperatore.Text <> "" Then
            If InsegnaLayoutEnabled AndAlso ComboInsegnaLayoutSignature.Text.Trim <> "" Then
                SignatureImageFilePath = IO.Path.Combine(PicturePath, "SignatureImage_" & ComboInsegnaLayoutSignature.Text.Trim & "_" & ComboOperatore.Text & ".png")
            Else
                SignatureImageFilePath = IO.Path.Combine(PicturePath, "SignatureImage_" & ComboOperatore.Text & ".png")
            End If
            Try
                ' The old image is disposed before loading the new one, because an image from
                ' FromFile keeps its file open.
                If Not PibSignatureImage.Image Is Nothing Then
                    PibSignatureImage.Image.Dispose()
                    PibSignatureImage.Image = Nothing
                End If
                PibSignatureImage.Image = Image.FromFile(SignatureImageFilePath)
                PibSignatureImage.Tag = SignatureImageFilePath
                CheckSigantureImage.Enabled = True
                CheckSigantureImage.Checked = True
            Catch ex As Exception
                If Not PibSignatureImage.Image Is Nothing Then
                    PibSignatureImage.Image.Dispose()
                    PibSignatureImage.Image = Nothing
                End If
            End Try
        End If

    End Sub

    Private Sub LinkSignatureImageGo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSignatureImageGo.LinkClicked

        ' Tab 2 holds the signature image settings and tab 0 the text selection.
        TabControl1.SelectedIndex = 2

    End Sub

    Private Sub LinkSignatureImageBack_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSignatureImageBack.LinkClicked

        TabControl1.SelectedIndex = 0

    End Sub

    Private Sub CheckSigantureImage_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSigantureImage.CheckedChanged

        ' HTML mode needs both the checkbox and a signature path. Clearing either sends a
        ' plain-text body.
        If CheckSigantureImage.Checked AndAlso SignatureImageFilePath IsNot Nothing Then
            isHtmlBody = True
        Else
            isHtmlBody = False
        End If

    End Sub

    Private Sub LinkPDFCreator_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkPDFCreator.LinkClicked

        ' Opens a fixed download address through the system shell. Errors are shown with the
        ' dialog title kept in slot 2.
        Dim infoDialog() As String = {"", "", "Download PDFCreator version 5.2.2"}
        Dim target As String = "https://www.belvevik.it/InternetDownload/Tools/PDFCreator-5_2_2_setup.exe"
        Try
            System.Diagnostics.Process.Start(target)
        Catch ex As Exception
            MessageBox.Show(ex.Message, infoDialog(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
