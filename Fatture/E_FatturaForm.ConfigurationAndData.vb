' Loads the invoice form's settings, lookup tables and invoice list, then matches each loaded
' invoice against the notification XML files found on disk. ReadConfiguration and
' LoadInsegnaLayout fill form fields that later methods read: GetDataEmail depends on CurrInsegna
' as set through SetCurrInsegnaLayout, and LoadEsiti depends on the two folder paths that
' ReadConfiguration writes into the text boxes. LoadTables must run after ReadConfiguration,
' because it opens SqlConn and the connection string is set there. LoadFatture fills the invoices
' for the chosen date range and then calls LoadEsiti, which updates PdfStatus, the attachment
' image and FE_Esito on each row, saves any changed rows and colours the grid. Problems found
' while reading the configuration are collected in ErrorMsg and shown together in one message box.
Partial Public Class E_FatturaForm
    Inherits Form

    Private Sub ReadConfiguration()
        Try

            ' SqlConn is shared by both table adapters and by the direct queries in LoadTables, so
            ' its connection string has to be set before any of them runs.
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")
            FattureTableAdapter1.Connection = SqlConn
            FattureDetailTableAdapter1.Connection = SqlConn

            DittaKeyNbr = Cfg.GetDittaKeyNbr

            ' Each setting must hold nine comma-separated numbers. A shorter list, or an entry
            ' that is not a number, throws inside the loop. The inner Catch shows one message, the
            ' widths not yet read keep their previous values, and reading goes on with the rest of
            ' the configuration.
            Dim str1() As String = Cfg.ReadCfg("FattProductFieldWidth").Split(",")
            Dim str2() As String = Cfg.ReadCfg("FattProductFieldWidthAlt").Split(",")
            Try
                For i As Int16 = 0 To 8
                    ProdFieldWidthWood(i) = CSng(str1(i))
                    ProdFieldWidthUniv(i) = CSng(str2(i))
                Next
            Catch ex As Exception
                MsgBox("Error in Config item 'FattProductFieldWidth' or 'FattProductFieldWidthAlt': expected 9 numbers")
            End Try


            Dim intString As String = Cfg.ReadCfg("DocEditPeriodo")
            ' An empty or non-numeric setting leaves DocEditPeriodo at the value it already had.
            If Not intString = "" AndAlso IsNumeric(intString) Then
                DocEditPeriodo = Integer.Parse(intString)
            End If

            Dim C As New Config.Control

            IsDistributor = C.CtlRead("BoolIsDistributor")
            QueryPoolCli = C.CtlRead("BoolQryPoolCliSenzaDistributor")

            ' The stored flag is inverted: a stored True disables PDF attachments. If the key is
            ' absent, AttivaAllegatiPdf keeps its earlier value, and the check box is synced from
            ' it in both cases.
            If Not C.CtlRead("BoolFE_DisattivaAllegatiPdf") Is Nothing Then _
                AttivaAllegatiPdf = Not CBool(C.CtlRead("BoolFE_DisattivaAllegatiPdf"))
            CheckDisattivaAllegatiPdf.Checked = Not AttivaAllegatiPdf

            ' The VAT number gates all company data. Without it no DittaAnagrafe list is built,
            ' and only the two error lines further down are queued.
            If Not String.IsNullOrEmpty(C.CtlRead("StrDittaPartitaIva")) Then
                DittaAnagrafe = New List(Of String)
                DittaAnagrafe.Add(C.CtlRead("StrDittaPartitaIva"))
                DittaAnagrafe.Add(C.CtlRead("StrDittaRagioneSoc"))
                DittaAnagrafe.Add(C.CtlRead("StrDittaCognome"))
                DittaAnagrafe.Add(C.CtlRead("StrDittaNome"))
                ' The registered-office address is used only if all four of its parts are filled.
                ' Otherwise the domicile address is tried under the same rule. If neither is
                ' complete, four empty strings hold the positions, so the later entries still line
                ' up with the limits in AnagrafeChkMaxLen.
                If Not String.IsNullOrEmpty(C.CtlRead("StrDittaSedeIndirizzo")) AndAlso
                        Not String.IsNullOrEmpty(C.CtlRead("StrDittaSedeComune")) AndAlso
                        Not String.IsNullOrEmpty(C.CtlRead("StrDittaSedeCap")) AndAlso
                        Not String.IsNullOrEmpty(C.CtlRead("StrDittaSedeProvincia")) Then
                    DittaAnagrafe.Add(C.CtlRead("StrDittaSedeIndirizzo"))
                    DittaAnagrafe.Add(C.CtlRead("StrDittaSedeCap"))
                    DittaAnagrafe.Add(C.CtlRead("StrDittaSedeComune"))
                    DittaAnagrafe.Add(C.CtlRead("StrDittaSedeProvincia"))
                ElseIf Not String.IsNullOrEmpty(C.CtlRead("StrDittaDomIndirizzo")) AndAlso
                        Not String.IsNullOrEmpty(C.CtlRead("StrDittaDomComune")) AndAlso
                        Not String.IsNullOrEmpty(C.CtlRead("StrDittaDomCap")) AndAlso
                        Not String.IsNullOrEmpty(C.CtlRead("StrDittaDomProvincia")) Then
                    DittaAnagrafe.Add(C.CtlRead("StrDittaDomIndirizzo"))
                    DittaAnagrafe.Add(C.CtlRead("StrDittaDomCap"))
                    DittaAnagrafe.Add(C.CtlRead("StrDittaDomComune"))
                    DittaAnagrafe.Add(C.CtlRead("StrDittaDomProvincia"))
                Else
                    ErrorMsg.Add("Dati anagrafici ditta mancanti o incompleti.")
                    ErrorMsg.Add("- vedi: Extras -> Einstellungen -> Firmendaten bearbeiten.")
                    DittaAnagrafe.Add("")
                    DittaAnagrafe.Add("")
                    DittaAnagrafe.Add("")
                    DittaAnagrafe.Add("")
                End If
                ' The nation is fixed to IT at index 8, where AnagrafeChkMaxLen allows 2
                ' characters.
                DittaAnagrafe.Add("IT")
                ' Prefix and number are joined only when both are present. For example, '0471' and
                ' '123456' give '0471123456', which is 10 characters against the 12 allowed.
                If Not String.IsNullOrEmpty(C.CtlRead("StrDittaTelefonoPref")) AndAlso Not String.IsNullOrEmpty(C.CtlRead("StrDittaTelefonoNum")) Then
                    DittaAnagrafe.Add(C.CtlRead("StrDittaTelefonoPref") & C.CtlRead("StrDittaTelefonoNum"))
                Else
                    DittaAnagrafe.Add("")
                End If
                If Not String.IsNullOrEmpty(C.CtlRead("StrDittaCodiceFiscale")) Then
                    DittaAnagrafe.Add(C.CtlRead("StrDittaCodiceFiscale")) 'Codice fiscale non obbligatorio se c'è la partita iva
                Else
                    DittaAnagrafe.Add("")
                End If
                If Not String.IsNullOrEmpty(C.CtlRead("StrDittaPECEmail")) Then
                    DittaAnagrafe.Add(C.CtlRead("StrDittaPECEmail"))
                Else
                    DittaAnagrafe.Add("")
                End If
                ' This runs only in the branch that has a VAT number, so without one the control
                ' keeps its designer value. A stored value outside the control's Minimum and
                ' Maximum makes the assignment throw, and the outer Catch handles it.
                If Not C.CtlRead("Int32_PdfCaricaPeriodo") Is Nothing Then NumericPdfCaricaPeriodo.Value = CInt(C.CtlRead("Int32_PdfCaricaPeriodo"))

                ' Length errors are added to ErrorMsg. An over-long field therefore shows up in
                ' the same summary box but does not stop loading.
                Dim arrMsgErrore As List(Of String) = AnagrafeChkMaxLen()
                For Each itm As String In arrMsgErrore
                    ErrorMsg.Add(itm)
                Next
                PdfCreaRequiredVersion = Cfg.PdfCreaRequiredVersion

            Else
                ErrorMsg.Add("Dati ditta: manca la partita iva.")
                ErrorMsg.Add("Immettere i dati ditta e riprovare.")
            End If

            Dim picturesPath As String = Cfg.ReadCfg("PicturePath")
            ' Both folders are kept per company. With PicturePath 'C:\Pic' and DittaKeyNbr 3, sent
            ' files go to C:\Pic\XmlFiles3\FattureEle_Emesse.
            txbFE_FileXmlEmesse.Text = picturesPath & "\XmlFiles" & DittaKeyNbr & "\FattureEle_Emesse"
            txbFE_FileXmlEsiti.Text = picturesPath & "\XmlFiles" & DittaKeyNbr & "\FattureEle_Esiti"

            DefIvaID = Cfg.ReadCfg("DefIvaID")

        Catch ex As Exception
            ' An exception anywhere in the Try skips every later step, including the folder paths
            ' and DefIvaID, and its message appears both here and in the summary box below.
            MsgBox(ex.Message)
            ErrorMsg.Add("Error nella lettura della configurazione:")
            ErrorMsg.Add("- " & ex.Message)

        End Try
        ' ErrorMsg is not cleared in this method, so any entries already in it are shown together
        ' with the new ones.
        If ErrorMsg.Count > 0 Then
            Dim s As New System.Text.StringBuilder
            For Each itm As String In ErrorMsg
                s.Append(itm & vbCrLf)
            Next
            MessageBox.Show(s.ToString, "Inizializzazione dati: anagrafe ditta", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' This method only ever sets isFatturaAutomatica to True, never back to False. It needs the
    ''' level to be standard or enterprise, and the option text to appear anywhere inside the
    ''' options string.
    ''' </summary>
    Private Sub ApplyPackageLicenseSettings()
        Dim PkgLevel As String = Cfg.GetPkgLevel(PKGNAME)
        Dim strOptions As String = Cfg.GetOptions(PKGNAME)
        If PkgLevel = "standard" Or PkgLevel = "enterprise" Then
            If strOptions.IndexOf("FatturaAutomatica") > -1 Then
                isFatturaAutomatica = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns one message for each field longer than its limit, and empty fields pass.
    ''' ReadConfiguration always adds exactly 12 entries, matching the 12 names and limits. For
    ''' example, a 6-character CAP at index 5 fails against the limit of 5.
    ''' </summary>
    Private Function AnagrafeChkMaxLen() As List(Of String)
        Dim arrErroriMsg As New List(Of String)
        Dim arrDenomCampi As String() = {"Partita iva", "Ragione sociale", "Cognome", "Nome", "Indirizzo", "CAP", "Comune", "Provincia", "Nazione", "Telefono", "Codice fiscale", "Email"}
        Dim arrMaxLenCampi As Integer() = {28, 80, 60, 60, 60, 5, 60, 2, 2, 12, 16, 256}
        ' The positions are read in step with arrDenomCampi and arrMaxLenCampi, so DittaAnagrafe
        ' must be filled in exactly this order: partita iva, ragione sociale, cognome, nome,
        ' indirizzo, CAP, comune, provincia, nazione, telefono, codice fiscale, email.
        For i As Integer = 0 To DittaAnagrafe.Count - 1
            If Not String.IsNullOrEmpty(DittaAnagrafe.Item(i)) AndAlso DittaAnagrafe.Item(i).Length > arrMaxLenCampi(i) Then
                arrErroriMsg.Add("lunghezza campo " & arrDenomCampi(i) & " maggiore di " & arrMaxLenCampi(i).ToString)
            End If
        Next
        Return arrErroriMsg
    End Function

    ''' <summary>
    ''' SetCurrInsegnaLayout first sets CurrInsegna from the invoice's LayoutInsegna, and each name
    ''' in EmailAccountName is then read with that sign appended as a suffix. Only when exactly
    ''' seven values were read is the notification flag added as an eighth entry, holding 0 or 1.
    ''' Any other count returns Nothing, so callers must check for it.
    ''' </summary>
    Private Function GetDataEmail(ByVal CurrFattura As DataRow) As List(Of String)
        Dim arrEmail As New List(Of String)
        Dim C As New Config.Control(SqlConn.ConnectionString)
        SetCurrInsegnaLayout(CurrFattura.Item("LayoutInsegna"))
        For i As Integer = 0 To EmailAccountName.Length - 1
            arrEmail.Add(C.CtlRead(EmailAccountName(i) & CurrInsegna))
            ' Index 6 falls back to 'None' when that setting is unset.
            If i = 6 AndAlso arrEmail(i) = Nothing Then arrEmail(i) = "None"
        Next
        If Not arrEmail Is Nothing AndAlso arrEmail.Count = 7 Then
            Dim BoolRichConfm As Int32 = Convert.ToInt32(CBool(C.CtlRead("BoolNotificationReqStandard")))
            arrEmail.Add(BoolRichConfm)
        Else
            arrEmail = Nothing
        End If
        Return arrEmail
    End Function

    ''' <summary>
    ''' CurrLayout is first set from the company layout setting. Only when sign layouts are enabled
    ''' is it overridden from the combination string: first by matching the current Windows user,
    ''' and then by the configured standard sign if no sign was found that way. When sign layouts
    ''' are disabled, CurrInsegna is not touched here.
    ''' </summary>
    Private Sub LoadInsegnaLayout()
        'InsegnaLayout(insegna.ditta-layout), SimoartLayout(layout), CheckInsegnaLayout(flag)
        'Modificano lo stesso parametro.
        'CheckInsegnaLayout è il flag per abilitare InsegnaLayout e riabilita il valore di SimoartLayout di config.xml.
        CurrLayout = Cfg.ReadCfg("SimoartLayout" & DittaKeyNbr)
        InsegnaLayoutEnabled = CBool(Cfg.ReadCfg("EnableInsegnaLayout" & DittaKeyNbr))
        Dim strInsegnaStandard As String = Cfg.ReadCfg("InsegnaStandard" & DittaKeyNbr)
        If InsegnaLayoutEnabled Then
            Dim C As New Config.Control
            InsegnaLayoutCombinaz = C.CtlRead("StrInsegnaLayoutCombinaz")
            GetCurrentInsegnaLayout("", System.Environment.UserName)
            If CurrInsegna = "" AndAlso Not strInsegnaStandard = "" Then
                GetCurrentInsegnaLayout(strInsegnaStandard, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' InsegnaLayoutCombinaz holds entries separated by '|', each written as
    ''' 'sign;layout;operator'. A sign match needs at least two parts, while an operator match needs
    ''' three and ignores case. The loop does not stop at a match, so the last matching entry wins:
    ''' with 'A;L1;OP1|B;L2;OP1' and user op1, the result is sign B and layout L2. If nothing
    ''' matches, CurrInsegna becomes empty and CurrLayout keeps its value.
    ''' </summary>
    Private Sub GetCurrentInsegnaLayout(ByVal SelectedInsegna As String, ByVal SelectedOperatore As String)
        CurrInsegna = ""
        If InsegnaLayoutCombinaz <> Nothing Then
            Dim sTU() As String = CStr(InsegnaLayoutCombinaz).Split("|")
            For j As Integer = 0 To sTU.Length - 1
                Dim sT() As String = sTU(j).Split(";")
                If Not SelectedInsegna = "" AndAlso sT.Length > 1 AndAlso sT(0) = SelectedInsegna Then
                    CurrInsegna = sT(0)
                    CurrLayout = sT(1)
                ElseIf Not SelectedOperatore = "" AndAlso sT.Length > 2 AndAlso sT(2).ToUpper = SelectedOperatore.ToUpper Then
                    CurrInsegna = sT(0)
                    CurrLayout = sT(1)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' LayoutInsegna holds either 'sign;layout' or just a layout. 'N1;L2' gives CurrLayout L2, and
    ''' gives CurrInsegna N1 only when sign layouts are enabled. Any other number of parts, three
    ''' included, takes the first part as the layout.
    ''' </summary>
    Private Sub SetCurrInsegnaLayout(ByVal LayoutInsegnaValue As String)
        Dim sLI() As String = LayoutInsegnaValue.Split(";")
        CurrInsegna = ""
        If sLI.Length = 2 Then
            CurrLayout = sLI(1)
            If InsegnaLayoutEnabled Then CurrInsegna = sLI(0)
        Else
            CurrLayout = sLI(0)
        End If
    End Sub

    ''' <summary>
    ''' Builds the form's lookup data in order: tables from the EfatturaXml hash tables, the country
    ''' maps from TabNazioni, the transport cause text, and finally four dataset tables filled
    ''' through their adapters.
    ''' </summary>
    Private Sub LoadTables()
        Dim EfX As New E_Fattura.EfatturaXml(Nothing)
        EfX.LoadHashTables()

        hashTipoDocumento = EfX.hashTipoDocumento
        ' per la visualizzazione, il tag per le conversioni viene aggiunto successivamente separato
        ' con un '-' per distinguerlo dal codice e per il select è già incluso nel sul codice,
        '* TD16, TD17, TD18, TD19,TD20,TD21

        TblRegimeFiscale = New DataTable
        Dim newRowItm As DataRow
        TblRegimeFiscale.Columns.Add("ID", Type.GetType("System.String"))
        TblRegimeFiscale.Columns.Add("RegimeDesc", Type.GetType("System.String"))
        hashRegimeFiscale = EfX.hashRegimeFiscale
        For Each itm As DictionaryEntry In hashRegimeFiscale
            newRowItm = TblRegimeFiscale.NewRow
            newRowItm("ID") = itm.Key
            newRowItm("RegimeDesc") = itm.Value
            TblRegimeFiscale.Rows.Add(newRowItm)
        Next
        ' Only the regime view is sorted. Hashtable enumeration order is undefined, so
        ' TblNaturaIva keeps its rows in hash order.
        TblRegimeFiscale.DefaultView.Sort = "ID"

        TblNaturaIva = New DataTable
        TblNaturaIva.Columns.Add("ID", Type.GetType("System.String"))
        TblNaturaIva.Columns.Add("NaturaDesc", Type.GetType("System.String"))
        hashNaturaIva = EfX.hashNaturaIva
        For Each itm As DictionaryEntry In hashNaturaIva
            newRowItm = TblNaturaIva.NewRow
            newRowItm("ID") = itm.Key
            newRowItm("NaturaDesc") = itm.Value
            TblNaturaIva.Rows.Add(newRowItm)
        Next

        Dim mySelectQuery As String = "SELECT  NazioneID, NazEUFormat, DescInternaz FROM TabNazioni"
        Dim myCommand As New SqlClient.SqlCommand(mySelectQuery, SqlConn)
        Try
            ' Both maps are recreated before the query runs. Hashtable.Add throws on a duplicate
            ' key, so a repeated description or code ends the read in the Catch with the maps only
            ' partly filled.
            hashNazioni = New Hashtable
            hashNazEU = New Hashtable
            SqlConn.Open()
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader()
            Do While myReader.Read()
                hashNazioni.Add(CStr(myReader("DescInternaz")), CStr(myReader("NazioneID")).Trim)
                Select Case CStr(myReader("NazioneID")).Trim
                    ' For the codes VA and SM, '*' is stored in place of their NazEUFormat value.
                    Case "VA", "SM"
                        hashNazEU.Add(CStr(myReader("NazioneID")).Trim, "*")
                    Case Else
                        hashNazEU.Add(CStr(myReader("NazioneID")).Trim, CStr(myReader("NazEUFormat")).Trim)
                End Select

            Loop
            myReader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SqlConn.Close()
        End Try

        DDTdesc = Nothing
        ' The column name is built from VarCulture, so 'IT' reads column CauIT. DDTdesc stays
        ' Nothing when no PRETRASP row exists.
        mySelectQuery = "SELECT  Cau" & VarCulture & " FROM TabCauParti WHERE ID = 'PRETRASP'"
        myCommand = New SqlClient.SqlCommand(mySelectQuery, SqlConn)
        Try
            SqlConn.Open()
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader(CommandBehavior.SingleRow)
            myReader.Read()
            If myReader.HasRows Then
                DDTdesc = CStr(myReader("Cau" & VarCulture))
            End If
            myReader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            SqlConn.Close()
        End Try

        ' se sono state definite più connessioni
        ' applica al data adapter la stringa di connessione corrente
        Dim SqlConnCurr As New SqlClient.SqlConnection
        ' The second element of the package's current connections is applied to SqlSelectCommand3
        ' only. An empty string falls back to SqlConn's connection string.
        Dim SqlConnCurrStr As String = Cfg.CurrentConnections(Me.PKGNAME)(1)
        If SqlConnCurrStr = "" Then
            SqlConnCurr.ConnectionString = SqlConn.ConnectionString
        Else
            SqlConnCurr.ConnectionString = SqlConnCurrStr
        End If
        SqlSelectCommand3.Connection = SqlConnCurr

        daTabIva.Fill(DsFatture1.TabIva)
        daTabBanche.Fill(DsFatture1.TabBanche)
        daTabCauParti.Fill(DsFatture1.TabCauParti)
        daTabPagamenti.Fill(DsFatture1.TabPagamenti)
    End Sub

    ''' <summary>
    ''' The two buttons start out disabled because ColoraEsiti can only enable butCancInviato, never
    ''' disable it. The detail rows are cleared so rows from the previous range do not remain.
    ''' SetButtonsEnableState runs only after IsLoading has been reset.
    ''' </summary>
    Private Sub LoadFatture()
        Cursor.Current = Cursors.WaitCursor
        butCancInviato.Enabled = False
        butSalvaModifiche.Enabled = False
        IsLoading = True
        DsFatture1.FattureDetail.Clear()
        FattureTableAdapter1.FillByData(DsFatture1.Fatture, DateTimeDa.Value, DateTimeA.Value)

        LoadEsiti(False)

        FattureBindingSource.Position = FattureBindingSource.Count - 1
        labCaptionFatture.Text = "Numero fatture: " & FattureBindingSource.Count.ToString

        IsLoading = False
        SetButtonsEnableState()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Matches invoices to the notification files by name. Take the file 'IT01_ABC_RC_001.xml': the
    ''' name is cut at the second underscore, giving 'IT01_ABC', and the code is the rest up to the
    ''' dot, giving 'RC_001'. An invoice whose FE_XmlNome is 'IT01_ABC.xml' then gets RC_001 in
    ''' FE_Esito. When RebuildEsiti is True, FE_Esito is cleared first, so every code is collected
    ''' again.
    ''' </summary>
    Private Sub LoadEsiti(ByVal RebuildEsiti As Boolean)
        Dim sMsgError() As String = {"", "Controllo file esiti"}
        Dim arrTmpFileNames As New ArrayList
        Dim arrTmpFileNamesDaCancellare As New ArrayList
        Dim infos As New IO.DirectoryInfo(txbFE_FileXmlEsiti.Text)
        arrFileEsitiXml = New ArrayList ' mantiene tutti gli esiti derivati da fatture
        Dim BoolUpdRecord As Boolean = False
        Dim fileXmlAllegatiPath As String = txbFE_FileXmlEmesse.Text & "\Allegati"
        ' Both folders are created if they are missing, so GetFiles works for a company that has
        ' no files yet.
        If Not IO.Directory.Exists(fileXmlAllegatiPath) Then IO.Directory.CreateDirectory(fileXmlAllegatiPath)
        If Not infos.Exists Then infos.Create()

        '-------------------------------------------------------------------------------------
        ' elimina gli esiti piu vecchi del dal datetime impostato
        For Each itm As System.IO.FileInfo In infos.GetFiles
            ' Only .xml files created on or after the start date enter the list. Older files are
            ' just left out of the list, and nothing in the folder is changed here.
            If itm.CreationTime >= DateTimeDa.Value AndAlso itm.Extension.ToLower = ".xml" Then arrTmpFileNames.Add(itm.Name)
        Next

        ' scorre tutti i record di fatture caricati
        ProgressBar1.Refresh()
        ProgressBar1.Maximum = DsFatture1.Fatture.Rows.Count
        ProgressBar1.Value = 0
        For Each itmRow As DataRow In DsFatture1.Fatture.Rows
            ' in PdfStatus: 0=allegato non esistente; 1=allegato esistente; sino al 20200712 dentro il database,
            ' ma il database non è filtrato per ditta e quindi crea problemi in caso di utilizzo di piu ditte
            ' in questo modo sarà associato ad ogni ditta una propria cartella di lavoro per gli allegati pdf
            itmRow("PdfStatus") = 0
            If Not itmRow("FE_XmlNome") Is DBNull.Value Then
                ' The name is upper-cased and then '.XML' is replaced, so 'it01_abc.xml' is looked
                ' for as 'IT01_ABC.pdf' in the Allegati folder.
                Dim PdfWithEsitoName As String = CStr(itmRow("FE_XmlNome")).ToUpper.Replace(".XML", ".pdf")
                If IO.File.Exists(txbFE_FileXmlEmesse.Text & "\Allegati\" & PdfWithEsitoName) Then
                    itmRow("PdfStatus") = 1
                End If
                '--------------------
                Dim shortXmlName As String = CStr(itmRow("FE_XmlNome"))
                ' FE_XmlNome must contain a dot. The base name is everything before the first dot.
                shortXmlName = shortXmlName.Substring(0, shortXmlName.IndexOf("."))
                If RebuildEsiti Then itmRow("FE_Esito") = DBNull.Value
                ' Rows that already hold an RC_ code are not searched again.
                If itmRow("FE_Esito") Is DBNull.Value OrElse CStr(itmRow("FE_Esito")).IndexOf("RC_") = -1 Then
                    ' scorre tutti i file di esito e restituisce dei sottogruppi di file derivati dalle fatture caricate,
                    ' perchè allo stesso file xml possono corrispondere.
                    For Each itm As String In arrTmpFileNames
                        Dim itmStartEsito As Integer = itm.IndexOf("_") + 1
                        If itm.IndexOf("_", itmStartEsito) > -1 Then
                            Dim itmName As String = itm.Substring(0, itm.IndexOf("_", itmStartEsito))
                            Dim itmEsito As String = itm.Substring(itmName.Length + 1)
                            itmEsito = itmEsito.Substring(0, itmEsito.IndexOf("."))
                            If itmName = shortXmlName Then
                                If itmRow("FE_Esito") Is DBNull.Value Then
                                    itmRow("FE_Esito") = itmEsito
                                    BoolUpdRecord = True
                                ElseIf CStr(itmRow("FE_Esito")).IndexOf(itmEsito) = -1 Then
                                    itmRow("FE_Esito") = CStr(itmRow("FE_Esito")) & "," & itmEsito
                                    BoolUpdRecord = True
                                End If
                            End If
                        Else
                            ' A name with no second underscore cannot be split into a name and a
                            ' code. It is recorded once, for the message at the end.
                            If Not arrTmpFileNamesDaCancellare.Contains(itm) Then arrTmpFileNamesDaCancellare.Add(itm)
                        End If
                    Next
                End If

            End If
            SetAllegatoImage(itmRow)
            ProgressBar1.PerformStep()
        Next
        ' The adapter is called only when at least one FE_Esito gained a code.
        If BoolUpdRecord Then FattureTableAdapter1.Update(DsFatture1.Fatture)
        ' imposta alcuni gruppi di esito xml correlati alle fatture in elenco
        If CheckFE_CommXMLEsiti.Checked Then
            ' This match is looser than the exact name comparison above. Any file whose name
            ' contains the base name is added, so a file that matches two invoices is added twice.
            For Each itmRow As DataRow In DsFatture1.Fatture.Rows
                If Not itmRow("FE_XmlNome") Is DBNull.Value Then
                    Dim shortXmlName As String = CStr(itmRow("FE_XmlNome"))
                    shortXmlName = shortXmlName.Substring(0, shortXmlName.IndexOf("."))
                    For Each itm As String In arrTmpFileNames
                        If itm.IndexOf(shortXmlName) > -1 Then arrFileEsitiXml.Add(itm)
                    Next
                End If
            Next
        End If

        ' Runs after the rows have been updated, so the grid cells show the new FE_Esito values.
        ColoraEsiti()

        '------------------------------------------
        If arrTmpFileNamesDaCancellare.Count > 0 Then
            sMsgError(0) &= "Cartella esiti fatture elettroniche contiene i seguenti file non esiti da cancellare:"
            For Each itm As String In arrTmpFileNamesDaCancellare
                sMsgError(0) &= vbCrLf & itm
            Next
            MessageBox.Show(sMsgError(0), sMsgError(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub SetAllegatoImage(ByVal Row As DataRow)
        ' PdfStatus 1 picks image 1. Any other value, including the 0 set in LoadEsiti, picks
        ' image 0.
        Select Case CInt(Row("PdfStatus"))
            Case 1 ' Allegato esistente
                Row("AllegatoImage") = ImageButtons.Images(1)
            Case Else 'Allegato non esistente
                Row("AllegatoImage") = ImageButtons.Images(0)
        End Select
    End Sub

    ''' <summary>
    ''' The first code found wins, checked in the order RC_, MC_, NS_. A cell holding
    ''' 'NS_001,RC_002' therefore turns green. Cells with none of these codes keep their current
    ''' style.
    ''' </summary>
    Private Sub ColoraEsiti()
        For Each itm As DataGridViewRow In DataGridVFatture.Rows
            If Not itm.Cells("FEesitoDataGridViewTextBoxColumn").Value Is DBNull.Value Then
                Dim cell = itm.Cells("FEesitoDataGridViewTextBoxColumn")
                Dim esito As String = CStr(cell.Value)
                If esito.IndexOf("RC_") > -1 Then
                    cell.Style.ForeColor = Color.Green
                ElseIf esito.IndexOf("MC_") > -1 Then
                    cell.Style.ForeColor = Color.Blue
                ElseIf esito.IndexOf("NS_") > -1 Then
                    cell.Style.ForeColor = Color.Red
                    ' Only an NS_ row whose transmitted flag is set enables butCancInviato.
                    If CBool(itm.Cells("FEtrasmessoDataGridViewCheckBoxColumn").Value) Then butCancInviato.Enabled = True
                End If
            End If
        Next
    End Sub

    Private Sub butSelDataOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelDataOk.Click
        ' Reloads the invoices and their notifications for the dates currently chosen in the two
        ' pickers.
        LoadFatture()
    End Sub

End Class
