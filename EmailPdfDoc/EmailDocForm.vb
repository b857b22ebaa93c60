' Lists the document emails saved in the EmailDoc table for a date range, filters them by company
' and document cause, shows one mail's body, opens its PDF, resends it or deletes entries. Load
' runs in order: it reads the connection and control flags, picks the insegna and layout, fills
' the causes (with an extra "all" row) and the mails, then builds the list. Each mail row gets the
' company name and email from the table named in its CliForTable column. Each list item keeps the
' EmailDoc ID in sub-item 5, and every row action uses it to find the data row. Resending reads
' the sender account keys suffixed by CurrInsegna, gathers attachments, sends through Cfg and
' saves a new EmailDoc row.
Imports System.Data.SqlClient
Imports Config
Imports System.IO
Imports System.Text.RegularExpressions

Public Class EmailDocForm
    Dim PkgName As String   'nome pacchetto
    Dim LocCulture As String
    Dim VarCulture As String
    Dim Category As String
    Dim Cfg As New Config.Config
    Dim Ctl As New Config.Control
    Dim ciEnUs As System.Globalization.CultureInfo
    ''' <summary>
    ''' Default range start, one year before the form is created. LoadListViewEmails compares the
    ''' pickers with DataInizio and DataFine and adds a date filter only when either one differs.
    ''' </summary>
    Dim DataInizio As DateTime = Now.AddDays(-365)
    Dim DataFine As DateTime = Now
    ''' <summary>
    ''' Text of the placeholder row in NominativiA, also compared with ComboA.Text to skip the
    ''' company filter.
    ''' </summary>
    Dim AllClifor As String = " alle Firmen"
    ''' <summary>
    ''' ID of the synthetic "all documents" row in TabCauParti. It is named in the binding filter so
    ''' the row stays visible, and it is compared with ComboCausale.SelectedValue to skip the cause
    ''' filter.
    ''' </summary>
    Dim AllCausaliID As String = "ALL"
    Dim DittaKeyNbr As String
    Dim InsegnaLayoutEnabled As Boolean
    ''' <summary>
    ''' Untyped. It holds the raw control string: rows separated by "|", each row holding
    ''' insegna;layout;operator separated by ";".
    ''' </summary>
    Dim InsegnaLayoutCombinaz
    Dim InitialInsegnaLayout As String = ""
    ''' <summary>
    ''' Appended to the sender account control keys in SendPdfEmailDoc, so an empty value reads the
    ''' keys with no suffix.
    ''' </summary>
    Dim CurrInsegna As String = ""
    Dim CurrLayout As String = "woodcarvings"
    Dim SignatureImageDirectory As String = "C:\ProgramData\Elriren_pictures\Email"

    ''' <summary>
    ''' The UI culture is set before InitializeComponent, so localized designer resources are read
    ''' for the package culture.
    ''' </summary>
    Public Sub New(ByVal TmpPkgName)
        MyBase.New()
        PkgName = TmpPkgName
        CfgCulture()

        ciEnUs = New System.Globalization.CultureInfo("en-US")

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' VarCulture becomes a suffix: it picks the cause column "Cau" &amp; VarCulture and the
    ''' invoice PDF folder name.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = Cfg.PkgCulture(PkgName)
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)

        Category = Cfg.ReadCfg("Category")
        Dim DittaKey As String = Cfg.ReadCfg("DittaKey")
        Dim WinUser As String = System.Environment.UserName
        Dim UserNameUniversal = Cfg.ReadCfg("UserNameUniversal")
        If UserNameUniversal = "" Then UserNameUniversal = "BELVEVIK"
        ' And binds tighter than OrElse, so the Windows user check applies only to the second key.
        If DittaKey = "BELVEVIK" OrElse DittaKey = "ZALMEFEN" And WinUser.ToUpper = UserNameUniversal.ToUpper Then Category = "universal"

    End Sub

    ''' <summary>
    ''' ReadConfiguration must run first because LoadInsegnaLayout uses the DittaKeyNbr it sets. The
    ''' pickers get the default dates so the first list shows every loaded mail with no date filter.
    ''' </summary>
    Private Sub EmailDocForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.WindowState = FormWindowState.Normal
        Call ReadConfiguration()
        Call LoadInsegnaLayout()
        ' Keeps only order and invoice causes, the listed special IDs and the synthetic "all" row.
        TabCauPartiBindingSource.Filter = "ID LIKE 'ORD%' OR ID LIKE 'FAT%' OR ID = 'PARTI' OR ID = 'PRECOMM' OR ID = 'PRETRASP' OR ID = 'SOLLEC' OR ID = '" & AllCausaliID & "'"
        ComboCausale.DisplayMember = "Cau" & VarCulture
        DateTimeDa.Value = DataInizio
        DateTimeA.Value = DataFine
        Call LoadData(True)
        Call LoadListViewEmails()
    End Sub

    ''' <summary>
    ''' The one SqlConn is shared by both table adapters and by the command in
    ''' AddFattureAttachments.
    ''' </summary>
    Private Sub ReadConfiguration()
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")
        EmailDocTableAdapter1.Connection = SqlConn
        TabCauPartiTableAdapter1.Connection = SqlConn
        Try
            ' Legge i parametri registrati nella tabella Control
            CheckNotificationRequest.Checked = Ctl.CtlRead("BoolNotificationReqStandard")
            CheckSollecitiAddPdfFatture.Checked = Ctl.CtlRead("BoolSollecitiAddPdfFatture")
            DittaKeyNbr = Cfg.GetDittaKeyNbr
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With initialize True the "all causes" row and the cause table are loaded once. Reload passes
    ''' False, so that row is not added twice.
    ''' </summary>
    Private Sub LoadData(initialize As Boolean)
        Cursor.Current = Cursors.WaitCursor

        Dim dr As DataRow
        Dim dr2 As DataRow

        If initialize = True Then
            ' Inserisce la riga per tutte le causali
            dr2 = DsEmail1.TabCauParti.NewRow
            dr2("ID") = AllCausaliID
            dr2("CauIta") = " tutti i documenti"
            dr2("CauDeu") = " alle Dokumente"
            dr2("IsManual") = False
            dr2("IsHidden") = False
            dr2("Colonna") = 0
            DsEmail1.TabCauParti.Rows.Add(dr2)
            ' ClearBeforeFill is False so the synthetic row added just above survives the Fill.
            TabCauPartiTableAdapter1.ClearBeforeFill = False
            TabCauPartiTableAdapter1.Fill(DsEmail1.TabCauParti)
        End If

        ' The company list is rebuilt on each call from the mails now loaded, starting with the
        ' placeholder row of ID 0.
        DsEmail1.NominativiA.Clear()
        ' Inserisce la riga per tutte le clifor
        dr = DsEmail1.NominativiA.NewRow
        dr("ID") = 0
        dr("RagioneSoc") = AllClifor
        dr("IDRagioneSoc") = AllClifor
        DsEmail1.NominativiA.Rows.Add(dr)

        EmailDocTableAdapter1.FillByDataDaDataA(DsEmail1.EmailDoc, DateTimeDa.Value, DateTimeA.Value)
        If DsEmail1.EmailDoc.Count > 0 Then
            Dim CampoSelect As String = ""
            ' Company data lives in a separate database, reached through the connection string for
            ' the current package.
            Dim settoreCurr As String = Cfg.GetCurrentCliForConnectionString(PkgName)
            Using connCliFor As New SqlConnection(settoreCurr)
            ' One command serves every mail row; only its CommandText and @ID parameter change per
            ' row.
            Dim commandClifor As New SqlCommand(CampoSelect, connCliFor)
            connCliFor.Open()
            For Each dr1 As DataRow In DsEmail1.EmailDoc.Rows
                Dim CliForID As Integer = 0
                Dim CliForRagioneSoc As String = ""
                Dim CliForRagioneSocFinal As String = ""
                Dim CliForEmailDitta As String = ""
                ' The table name comes from the row itself; only the ID is passed as a parameter.
                commandClifor.CommandText = "SELECT RagioneSoc, Lingua, EmailDitta, Listino FROM " & CStr(dr1("CliForTable")) & " WHERE (ID = @ID)"
                commandClifor.Parameters.Clear()
                commandClifor.Parameters.AddWithValue("@ID", dr1("CliForID"))
                Using readerClifor As SqlDataReader = commandClifor.ExecuteReader(CommandBehavior.SingleRow)
                ' When no company matches, the name and email stay empty and CliForID stays 0, so
                ' no filter row is added.
                readerClifor.Read()
                If readerClifor.HasRows = True Then
                    CliForID = dr1("CliForID")
                    CliForRagioneSoc = readerClifor("RagioneSoc")
                    ' Display form "ID-name": company 42 named ABC gives "42-ABC". The list filter
                    ' compares against this form.
                    CliForRagioneSocFinal = CStr(dr1("CliForID")) & "-" & CStr(readerClifor("RagioneSoc"))
                    If readerClifor("EmailDitta") IsNot DBNull.Value Then CliForEmailDitta = readerClifor("EmailDitta")
                End If
                End Using
                dr1("RagioneSoc") = CliForRagioneSocFinal
                dr1("EmailDitta") = CliForEmailDitta

                If CliForID <> 0 Then
                    ' Inserisce la riga della nuova clifor trovata per l'impostazione del filtro
                    If DsEmail1.NominativiA.Rows.Find(CliForID) Is Nothing Then
                        dr = DsEmail1.NominativiA.NewRow
                        dr("ID") = CliForID
                        dr("RagioneSoc") = CliForRagioneSoc
                        dr("IDRagioneSoc") = CliForRagioneSocFinal
                        Try
                            DsEmail1.NominativiA.Rows.Add(dr)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If

            Next
            End Using
            ' Marks the name and email writes as unchanged. Later adapter Update calls therefore
            ' do not send these edits as pending changes.
            DsEmail1.EmailDoc.AcceptChanges()
        Else
            ' Reached when the range holds no mails; the placeholder rows are still in place.
            Dim tstmsg(1) As String
            tstmsg(0) = "Im gewählten Zeitraum wurden keine Einträge gefunden." & vbCrLf & "Ändere den Zeitraum."
            tstmsg(1) = "Mails abrufen"
            MessageBox.Show(tstmsg(0), tstmsg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Mono's ComboBox drops its selection when its bound list changes; both take their list's
        ' position again, as they keep it on .NET.
        ComboA.SelectedIndex = NominativiABindingSource.Position
        ComboCausale.SelectedIndex = TabCauPartiBindingSource.Position
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the layout and the enable flag per company number. When enabled, it first matches the
    ''' Windows user against the operator cells, then falls back to the default insegna.
    ''' </summary>
    Private Sub LoadInsegnaLayout()

        CurrLayout = Cfg.ReadCfg("ElrirenLayout" & DittaKeyNbr)
        ' The configured text is converted implicitly to Boolean.
        InsegnaLayoutEnabled = Cfg.ReadCfg("EnableInsegnaLayout" & DittaKeyNbr)
        Dim DefaultInsegnaStandard As String = Cfg.ReadCfg("InsegnaStandard" & DittaKeyNbr)
        If InsegnaLayoutEnabled = True Then
            Dim mycontrol As New Config.Control
            InsegnaLayoutCombinaz = mycontrol.CtlRead("StrInsegnaLayoutCombinaz")
            GetCurrentInsegnaLayout("", System.Environment.UserName)
            If CurrInsegna = "" AndAlso DefaultInsegnaStandard <> "" Then
                GetCurrentInsegnaLayout(DefaultInsegnaStandard, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears CurrInsegna, then scans every row without stopping, so the last matching row wins.
    ''' CurrLayout changes only on a match. With "A;lay1;USER1|B;lay2;USER2" and operator "user2",
    ''' CurrInsegna becomes "B" and CurrLayout "lay2". Operator matching ignores case; insegna
    ''' matching does not. A two-cell row can match by insegna but never by operator.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, SelectedOperatore As String)
        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim InsegnaLayoutCombinazArray = CStr(InsegnaLayoutCombinaz).Split("|")
            For i As Integer = 0 To InsegnaLayoutCombinazArray.Length - 1
                Dim InsegnaLayoutRows As String = InsegnaLayoutCombinazArray(i)
                Dim InsegnaLayoutCells As String() = InsegnaLayoutRows.Split(";")
                ' Determina la insegna se inserita come parametro; Determina l'insegna se non ho passato alcuna riga e c'è un solo operatore autorizzato
                ' nella riga della InsegnaLayoutCombinaz 
                If (SelectedInsegna <> "" AndAlso InsegnaLayoutCells.Length > 1 AndAlso InsegnaLayoutCells(0) = SelectedInsegna) _
                        OrElse (SelectedOperatore <> "" AndAlso InsegnaLayoutCells.Length > 2 AndAlso InsegnaLayoutCells(2).ToUpper = SelectedOperatore.ToUpper) Then
                    CurrInsegna = InsegnaLayoutCells(0)
                    CurrLayout = InsegnaLayoutCells(1)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' "B;lay2" sets the layout to lay2, and the insegna to B only when insegna layouts are
    ''' enabled. Any other count of parts takes the first part as the layout and leaves the insegna
    ''' empty.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        ' Imposta Insegna e Layout leggendoli dalle Cfg Settings
        Dim LayoutInsegnaArray As String() = LayoutInsegnaValue.Split(";")
        CurrInsegna = ""
        If LayoutInsegnaArray.Length = 2 Then
            CurrLayout = LayoutInsegnaArray(1)
            If InsegnaLayoutEnabled = True Then CurrInsegna = LayoutInsegnaArray(0)
        Else
            CurrLayout = LayoutInsegnaArray(0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from a newest-first view of the loaded mails. Each active condition is
    ''' joined with AND.
    ''' </summary>
    Private Sub LoadListViewEmails()

        Dim MyFilter As String = ""
        Dim Vista As New DataView
        Vista.Table = DsEmail1.EmailDoc
        Vista.Sort = "DataTrasmesso DESC"
        ' Condition of DateTimeDa and DateTimeA filter
        If DateTimeDa.Value <> DataInizio Or DateTimeA.Value <> DataFine Then
            If MyFilter > "" Then
                MyFilter = MyFilter & " AND "
            End If
            ' The en-US short date gives the M/d/yyyy form used in # literals. The upper bound is
            ' the day after the end date at midnight, excluded, so mails sent on the end date at
            ' any time are included and none of the next day.
            MyFilter = MyFilter & "(DataTrasmesso >= #" & DateTimeDa.Value.ToString("d", ciEnUs) & "# AND " _
                      & "DataTrasmesso < #" & DateTimeA.Value.AddDays(1).ToString("d", ciEnUs) & "#)"
        End If
        If ComboA.Text <> AllClifor Then
            If MyFilter > "" Then
                MyFilter = MyFilter & " AND "
            End If
            ' Compared with EmailDoc.RagioneSoc in its "ID-name" form. Single quotes are doubled
            ' to keep the filter expression valid.
            MyFilter = MyFilter & "RagioneSoc = '" & ComboA.Text.Replace("'", "''") & "'"
        End If
        ' SelectedValue is an Object, compared here with the "all" ID string.
        If ComboCausale.SelectedValue <> AllCausaliID Then
            If MyFilter > "" Then
                MyFilter = MyFilter & " AND "
            End If
            MyFilter = MyFilter & "CauPartiID = '" & CStr(ComboCausale.SelectedValue) & "'"
        End If

        ListViewEmails.Items.Clear()
        ListViewEmails.Refresh()

        Vista.RowFilter = MyFilter
        For Each rv As DataRowView In Vista
            Dim PdfFilePath As String = CStr(rv("AllegatoPath"))
            ' Takes the text after the last backslash; a path with no backslash is used whole,
            ' since -1 + 1 is 0.
            Dim PdfFileName As String = PdfFilePath.Substring(PdfFilePath.LastIndexOf("\") + 1)
            Dim arr(5) As String
            arr(0) = CDate(rv("DataTrasmesso")).ToString
            arr(1) = CStr(rv("RagioneSoc")) & " (" & CStr(rv("IndirizzoA")) & ")"
            arr(2) = rv("Oggetto")
            arr(3) = PdfFileName
            arr(4) = rv("IndirizzoDa")
            ' The hidden key that every row action reads back.
            arr(5) = rv("ID")
            Dim itm As ListViewItem
            itm = New ListViewItem(arr)
            ListViewEmails.Items.Add(itm)
        Next
    End Sub

    ''' <summary>
    ''' The mail's own PDF is always the first element. Invoice PDFs are added only for reminders
    ''' (SOLLEC) when the checkbox is set.
    ''' </summary>
    Private Function AddFattureAttachments(ByVal PdfFilePath As String, ByVal dr As DataRow) As String()
        Dim FilesColl As New List(Of String)
        FilesColl.Add(PdfFilePath)

        If CStr(dr("CauPartiID")) = "SOLLEC" AndAlso CheckSollecitiAddPdfFatture.Checked = True Then
            Dim CliForID As Integer = CInt(dr("CliForID"))
            Dim BaseDocID As Integer = CInt(dr("DocID"))
            ' Ricerca i file PDF delle Fatture citate nel sollecito
            Dim PdfDir As String = PdfFilePath.Substring(0, PdfFilePath.LastIndexOf("\"))
            Dim DirPdfFatt As String
            Select Case VarCulture
                Case "Ita"
                    DirPdfFatt = "PDF_fatture"
                Case Else
                    DirPdfFatt = "PDF_Rechnungen"
            End Select
            ' Goes up from the PDF's folder to its parent and into the invoice folder:
            ' "C:\Docs\Solleciti\x.pdf" gives "C:\Docs\PDF_Rechnungen" outside the Ita culture.
            PdfDir = PdfDir.Substring(0, PdfDir.LastIndexOf("\")) & "\" & DirPdfFatt
            Dim AnnoNumFatt As New ArrayList()
            ' Reads the invoices named in this reminder's detail rows.
            Dim CampoSelect As String = "SELECT SollecitiID, FattNumero, FattData FROM SollecitiDetail WHERE SollecitiID = " & CStr(BaseDocID)
            Dim commandSql As New SqlCommand(CampoSelect, SqlConn)
            Try
                SqlConn.Open()
                Dim readerSql As SqlDataReader = commandSql.ExecuteReader()
                While readerSql.Read
                    Dim myFatt As DateTime = readerSql("FattData")
                    Dim myYear As Integer = myFatt.Year
                    ' Key is the four-digit invoice year followed by the invoice number;
                    ' duplicates are skipped.
                    Dim myFatture As String = myYear.ToString & CStr(readerSql("FattNumero"))
                    If AnnoNumFatt.Contains(myFatture) = False Then
                        AnnoNumFatt.Add(myFatture)
                    End If
                End While
                readerSql.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' The shared connection is closed again so the table adapters find it as before.
                SqlConn.Close()
            End Try

            If AnnoNumFatt.Count > 0 AndAlso Directory.Exists(PdfDir) Then
                Dim dirInfo As New DirectoryInfo(PdfDir)
                Dim files() As FileSystemInfo = dirInfo.GetFileSystemInfos()
                Dim file1 As FileSystemInfo
                Dim i As Integer = 0
                Do While i < files.Length()
                    file1 = DirectCast(files(i), FileSystemInfo)
                    If TypeOf file1 Is FileInfo Then
                        ' "X_YYYYMMDD_P15_CF42.pdf" splits into five parts. The code takes the
                        ' year "YYYY", the number "15" after the first character and the company
                        ' 42 after two characters. The file is added when 42 equals CliForID and
                        ' year and number match an invoice key. Numbers compare as text, so "015"
                        ' does not match "15".
                        Dim FileName() As String = file1.Name.Split("_"c, "."c)
                        If FileName.Length = 5 Then
                            Try
                                Dim orderDate As String = FileName(1).Substring(0, 4)
                                Dim orderProgr As String = FileName(2).Substring(1)
                                Dim orderNumber As Integer = CInt(FileName(3).Substring(2))
                                For Each FatturaID As String In AnnoNumFatt
                                    Dim FatturaData As String = FatturaID.Substring(0, 4)
                                    Dim Fattura As String = FatturaID.Substring(4)
                                    If orderNumber = CliForID And orderDate = FatturaData And orderProgr = Fattura Then
                                        FilesColl.Add(file1.FullName)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        End If     ' If FileName.Length = 5 
                    End If      ' If TypeOf file1 Is FileInfo Then
                    i = i + 1
                Loop
            End If  '  If AnnoNumFatt.Count > 0 AndAlso Directory.Exists(PdfDir)

        End If

        Return FilesColl.ToArray()
    End Function


    ''' <summary>
    ''' Sends the selected mail again to the address and subject now in the detail fields, using the
    ''' stored body and signature.
    ''' </summary>
    Private Sub SendPdfEmailDoc(ByVal LvI As ListViewItem)

        Dim TextItems(1) As String
        TextItems(0) = ""
        TextItems(1) = "PDF Email"
        Dim CompanyEmailPort As String = Cfg.ReadCfg("CompanyEmailPort")
        Dim dr As DataRow = DsEmail1.EmailDoc.FindByID(Integer.Parse(LvI.SubItems(5).Text))
        Dim IndirizzoDa As String = dr("IndirizzoDa")
        Dim AllegatoPath As String = dr("AllegatoPath")
        Dim CliForID As Integer = CInt(dr("CliForID"))
        Dim CliForTable As String = CStr(dr("CliForTable"))
        Dim CauPartiID As String = dr("CauPartiID")
        Dim BaseDocID As Integer = dr("DocID")
        Dim PdfFileName As String = AllegatoPath.Substring(AllegatoPath.LastIndexOf("\") + 1)
        Dim Body As String = dr("Body")
        Dim IsHtmlBody As Boolean = False
        If dr("IsHtmlBody") IsNot DBNull.Value Then IsHtmlBody = dr("IsHtmlBody")
        Dim SignatureImageFilePath As String = Nothing
        If dr("SignatureImageFilePath") IsNot DBNull.Value Then SignatureImageFilePath = dr("SignatureImageFilePath")


        ' Recupera i parametri dell'insegna attiva
        ' - parametri mittente email
        Dim EmailAddress As String = Ctl.CtlRead("StrEmailAccountServer" & CurrInsegna)
        Dim EmailLogin As String = Ctl.CtlRead("StrEmailAccountUser" & CurrInsegna)
        Dim EmailPwd As String = Ctl.CtlRead("StrEmailAccountPwd" & CurrInsegna)
        Dim EmailPort As String = Ctl.CtlRead("StrEmailAccountPort" & CurrInsegna)
        Dim EmailSslType As String = Ctl.CtlRead("StrEmailAccountSslType" & CurrInsegna)
        ' Convert.ToInt32 turns the checkbox into 1 or 0, stored as "1" or "0".
        Dim BoolNotificationReq As String = Convert.ToInt32(CheckNotificationRequest.Checked)
        Dim BoolHtmlDoc As String = "0"
        If IsHtmlBody = True Then BoolHtmlDoc = "1"

        ' - Invia Email
        Dim CfgEmailDitte() As String = {EmailAddress, EmailLogin, EmailPwd, EmailPort, EmailSslType, BoolNotificationReq, BoolHtmlDoc}
        Dim MailParam() As String = {IndirizzoDa, txbIndirizzoA.Text, txbSubject.Text, Body, SignatureImageFilePath}
        Dim FilesColl() As String = AddFattureAttachments(AllegatoPath, dr)
        TextItems(0) = PdfFileName & " als Anlage"
        TextItems(1) = "Emailversand der PDF Ausagbe"

        If CurrInsegna <> "" Then
            TextItems(0) = "(" & CurrInsegna & ") " & TextItems(0)
        End If

        ' Sends only when server, user, password and first attachment are all non-empty.
        If CfgEmailDitte(0) <> "" And CfgEmailDitte(1) <> "" And CfgEmailDitte(2) <> "" And FilesColl(0) <> "" Then
            Cursor.Current = Cursors.WaitCursor

            ' The attachments reach Cfg through a property set before the send call.
            Cfg.EmailAttachPath = FilesColl   ' Array
            Cfg.CfgCulture = VarCulture

            Dim myerr As String = Cfg.SendEASendMail(MailParam, CfgEmailDitte)
            ' An empty result is taken as success; only then is a new record saved.
            If myerr = "" Then
                Call SalvaEmailTrasmessi(MailParam, dr)
                MessageBox.Show(TextItems(0) & Cfg.CfgMessage, TextItems(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(TextItems(0) & vbCrLf & myerr, TextItems(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Cursor.Current = Cursors.Default
            Me.Close()
        Else
            TextItems(0) = "Fehler in den Emaildaten für den Postausgang. Check Raster Email Einstellungen."
            MessageBox.Show(TextItems(0) & Cfg.CfgMessage, TextItems(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' The form closes whether or not the mail went out.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the original record and keeps the new recipient, subject and send time. Letto is
    ''' False. The new row enters the list only after the next LoadListViewEmails.
    ''' </summary>
    Private Sub SalvaEmailTrasmessi(ByVal MailParam() As String, ByVal dr As DataRow)
        Dim drEmail As DataRow = DsEmail1.EmailDoc.NewRow
        drEmail("IndirizzoDa") = dr("IndirizzoDa")
        drEmail("IndirizzoA") = MailParam(1)
        drEmail("Oggetto") = MailParam(2)
        drEmail("DataTrasmesso") = Date.Now
        drEmail("AllegatoPath") = dr("AllegatoPath")
        drEmail("Body") = dr("Body")
        drEmail("CliForID") = dr("CliForID")
        drEmail("CliForTable") = dr("CliForTable")
        drEmail("CauPartiID") = dr("CauPartiID")
        drEmail("DocID") = dr("DocID")
        drEmail("Letto") = False
        drEmail("IsHtmlBody") = dr("IsHtmlBody")
        drEmail("SignatureImageFilePath") = dr("SignatureImageFilePath")

        Try
            DsEmail1.EmailDoc.Rows.Add(drEmail)
            ' Update writes every pending change in EmailDoc. The LoadData enrichment is not among
            ' them because of AcceptChanges.
            EmailDocTableAdapter1.Update(DsEmail1.EmailDoc)
        Catch ex As Exception
            Dim TextItems(1) As String
            TextItems(0) = ex.Message & vbCrLf & "Es ist ein Fehler im Speichern der Email aufgetreten!"
            TextItems(1) = "Email Speichern"
            MessageBox.Show(TextItems(0), TextItems(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the body in the browser through a temporary HTML file named per machine in
    ''' SignatureImageDirectory, overwritten on each opening.
    ''' </summary>
    Private Sub OpenEmailDetail(ByVal LvI As ListViewItem)
        PanelEmailDetail.Visible = True
        Dim dr As DataRow = DsEmail1.EmailDoc.FindByID(Integer.Parse(LvI.SubItems(5).Text))
        Dim TxtIndirizzoA As String = dr("IndirizzoA")
        Dim TxtOggetto As String = dr("Oggetto")
        Dim TxtBody As String = dr("Body")
        Dim IsHtmlBody As Boolean = False
        If dr("IsHtmlBody") IsNot DBNull.Value Then IsHtmlBody = dr("IsHtmlBody")
        Dim SignaturePattern As String = ""
        If dr("SignatureImageFilePath") IsNot DBNull.Value AndAlso File.Exists(dr("SignatureImageFilePath")) Then
            ' The signature image is added only when its file exists, and only to HTML bodies.
            SignaturePattern = "<p><img src=""" & CStr(dr("SignatureImageFilePath")) & """></p>"
        End If
        Dim tmpFileName As String = Environment.MachineName & "_tmp.html"
        Dim tmpFilePath As String = Path.Combine(SignatureImageDirectory, tmpFileName)
        Dim TxtBodyMod As String = "no data"
        labDataTrasmesso.Text = CDate(dr("DataTrasmesso")).ToShortDateString
        txbIndirizzoA.Text = TxtIndirizzoA
        txbSubject.Text = TxtOggetto

        Try
            If IsHtmlBody = True Then
                Dim style1 As String = "font-family: 'Aptos','sans-serif';"
                TxtBodyMod = "<html><body style=""" & style1 & """>" & TxtBody & SignaturePattern & "</body></html>"
            Else
                Dim TxtBodyMod1 As String = TxtBody
                ' Replacements run longest first so shorter runs are not split. "a" CRLF CRLF "b"
                ' CRLF "c" becomes "<p>a</p><p>b<br>c</p>".
                TxtBodyMod1 = TxtBodyMod1.Replace(vbCrLf & vbCrLf & vbCrLf & vbCrLf, "</p><p></p><p>")
                TxtBodyMod1 = TxtBodyMod1.Replace(vbCrLf & vbCrLf & vbCrLf, "</p><p><br />")
                TxtBodyMod1 = TxtBodyMod1.Replace(vbCrLf & vbCrLf, "</p><p>")
                TxtBodyMod1 = TxtBodyMod1.Replace(vbCrLf, "<br>")
                TxtBodyMod = "<p>" & TxtBodyMod1 & "</p>"
            End If
            Dim objWriter As New StreamWriter(tmpFilePath, False, System.Text.Encoding.UTF8)
            objWriter.Write(TxtBodyMod)
            objWriter.Close()
            WebBrowser1.Url = New System.Uri(tmpFilePath)
            txbCurrentText.Visible = False
        Catch ex As Exception
            txbCurrentText.Visible = True
            txbCurrentText.BringToFront()
            txbCurrentText.Text = TxtBody
        End Try
    End Sub


    ''' <summary>
    ''' Every ";"-separated part must match the pattern. An empty input, a trailing ";", spaces
    ''' around a part or an uppercase top-level domain make the check fail.
    ''' </summary>
    Private Function IsValidEmail(strIn As String) As Boolean
        Dim EmailColl() As String = strIn.Split(";")

        For i As Integer = 0 To EmailColl.Length - 1
            ' Return false if an address is not in valid e-mail format. 
            If Not Regex.IsMatch(EmailColl(i), "^([\w-]+(?:\.[\w-]+)*)@((?:[\w-]+\.)*\w[\w-]{0,66})\.([a-z]{2,6}(?:\.[a-z]{2})?)$") Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub butShowPdf_Click(sender As Object, e As EventArgs) Handles butShowPdf.Click

        Dim LvI As ListViewItem = ListViewEmails.SelectedItems(0)
        Dim dr As DataRow = DsEmail1.EmailDoc.FindByID(Integer.Parse(LvI.SubItems(5).Text))
        Dim AllegatoPath As String = dr("AllegatoPath")
        If File.Exists(AllegatoPath) Then
            ' Opens the PDF with the application the system associates with it.
            Process.Start(AllegatoPath)
        Else
            Dim TextItems(1) As String
            TextItems(0) = "PDF Datei " & Chr(34) & AllegatoPath & Chr(34) & " nicht mehr vorhanden!"
            TextItems(1) = "Öffne PDF Anhang"
            MessageBox.Show(TextItems(0), TextItems(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub butCloseEmailDetail_Click(sender As Object, e As EventArgs) Handles butCloseEmailDetail.Click
        PanelEmailDetail.Visible = False
    End Sub

    Private Sub ListViewEmails_DoubleClick(sender As Object, e As EventArgs) Handles ListViewEmails.DoubleClick
        Call OpenEmailDetail(ListViewEmails.SelectedItems(0))
    End Sub

    Private Sub ListViewEmails_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewEmails.SelectedIndexChanged
        PanelEmailDetail.Visible = False
    End Sub

    Private Sub butEmailSend_Click(sender As Object, e As EventArgs) Handles butEmailSend.Click
        Dim LvI As ListViewItem = ListViewEmails.SelectedItems(0)
        Call SendPdfEmailDoc(LvI)
    End Sub


    Private Sub ToolStripMenuCancella_Click(sender As Object, e As EventArgs) Handles ToolStripMenuCancella.Click

        Dim CountItems As Integer = ListViewEmails.SelectedItems.Count
        Dim TextItems(1) As String
        TextItems(0) = "Sollen wirklich " & CountItems.ToString & " Emails unwiederruflich gelöscht werden?"
        TextItems(1) = "Gesendete Emails löschen"
        If MessageBox.Show(TextItems(0), TextItems(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes _
                Then
            For Each lvi As ListViewItem In ListViewEmails.SelectedItems
                ' Marks each row deleted and removes its item; the Update below removes the rows
                ' from the database.
                DsEmail1.EmailDoc.FindByID(Integer.Parse(lvi.SubItems(5).Text)).Delete()
                lvi.Remove()
            Next
            EmailDocTableAdapter1.Update(DsEmail1.EmailDoc)
        End If
    End Sub

    Private Sub ToolStripMenuApri_Click(sender As Object, e As EventArgs) Handles ToolStripMenuApri.Click
        If ListViewEmails.SelectedItems.Count = 0 Then Exit Sub
        Call OpenEmailDetail(ListViewEmails.SelectedItems(0))
    End Sub

    ''' <summary>
    ''' Blocks the selection controls while a mail's detail is shown.
    ''' </summary>
    Private Sub PanelEmailDetail_VisibleChanged(sender As Object, e As EventArgs) Handles PanelEmailDetail.VisibleChanged
        If PanelEmailDetail.Visible = True Then
            GroupSeleziona.Enabled = False
        Else
            GroupSeleziona.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Also fires when LoadData resets the selected index, so the list follows each reload.
    ''' </summary>
    Private Sub ComboA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboA.SelectedIndexChanged
        LoadListViewEmails()
    End Sub

    Private Sub ComboCausale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboCausale.SelectedIndexChanged
        LoadListViewEmails()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim EmailTextFrm As New EmailTextForm("Elriren")
        EmailTextFrm.Show()
    End Sub

    ''' <summary>
    ''' Also fires when OpenEmailDetail fills the address, so the send button reflects the stored
    ''' recipient.
    ''' </summary>
    Private Sub txbIndirizzoA_TextChanged(sender As Object, e As EventArgs) Handles txbIndirizzoA.TextChanged
        If IsValidEmail(txbIndirizzoA.Text) Then
            butEmailSend.Enabled = True
        Else
            butEmailSend.Enabled = False
        End If
    End Sub

    Private Sub butReload_Click(sender As Object, e As EventArgs) Handles butReload.Click
        ' DataFine moves as well, so the new end date still counts as the default and adds no date
        ' filter.
        DataFine = Now
        DateTimeA.Value = DataFine
        Call LoadData(False)
        Call LoadListViewEmails()
    End Sub

End Class
