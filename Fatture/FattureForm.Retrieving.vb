' Loads an existing invoice into the form for editing and creates invoices automatically from the
' FattureAuto schedule. RetriveFatture reads the current row of bmTblMain and fetches the customer
' row. It then checks the shipping address through ChkIndirizzoSpedizione and resolves the
' IntraStat record, with SetupNewIntraStat adding one when needed. Next it fills the ledger,
' detail, delivery-note, order and offer tables, and finally compares the invoice total with the
' stored one. SetupPartiRowNew appends a ledger row for a document. CreaFattureAutomatiche walks
' the selected schedule rows for one date and logs each outcome in the msg lists, saving only when
' isFattDirettaTestOk is set.
Imports System.Data.SqlClient

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.

#End Region

#Region " Objects "

#End Region

    ''' <summary>
    ''' Appends one PartiCli row that ties invoice row drF to causal CauID. If CauID is missing from
    ''' TabCauParti it shows a message, adds nothing and returns False. Amounts start at zero, and
    ''' IsManual and IsHidden come from the causal row.
    ''' </summary>
    Private Function SetupPartiRowNew(ByVal drF As DataRow, ByVal CauID As String) As Boolean
        Dim retVal As Boolean = False

        'aggiunge una linea di parti a doc 
        Dim drCau As DataRow = DsFatture1.TabCauParti.FindByID(CauID)
        If drCau Is Nothing Then
            MsgBox("Assertion failed(SetupPartiRowNew): causale '" & CauID & "' not found in TabCauParti!")
        Else

            Dim drParti As DataRow = DsFatture1.PartiCli.NewRow
            drParti("data") = drF("Data")
            drParti("CliForID") = drF("CliID")
            drParti("CauID") = CauID
            drParti("DocID") = drF("ID")
            drParti("DocNumero") = drF("Numero")
            drParti("DocDesc") = ""
            drParti("RifDesc") = ""
            ' RifDesc is set only for distributors whose PoolCliID is non-null and non-zero and
            ' whose pool description is non-null. It is cut to at most 20 characters: a
            ' 35-character description keeps its first 20, and a 12-character one stays whole.
            If IsDistributor And (drF("PoolCliID") IsNot System.DBNull.Value AndAlso CInt(drF("PoolCliID")) <> 0) AndAlso drF("PoolCliDesc") IsNot DBNull.Value Then
                drParti("RifDesc") = CStr(drF("PoolCliDesc")).Substring(0, Math.Min(20, CStr(drF("PoolCliDesc")).Length))
            End If
            drParti("Importo1") = 0
            drParti("Importo2") = 0
            drParti("Importo3") = 0
            drParti("IsManual") = drCau("IsManual")
            drParti("IsHidden") = drCau("IsHidden")
            drParti("IsClosed") = False
            DsFatture1.PartiCli.Rows.Add(drParti)
            retVal = True
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Adds an IntraStat row only when IsIntraStat is set and the table is still empty, so repeated
    ''' calls never add a second row. Fields come from the GetIntraParCess array: index 0 goes to
    ''' NomencComb, 1 to ProvOrig, the first character of 2 to NaturaTrans, and 3 to PaeseOrigine.
    ''' Piva must have at least two characters and aPar(2) must be non-empty, or Substring throws.
    ''' </summary>
    Private Sub SetupNewIntraStat(ByVal drC As DataRow, ByVal drF As DataRow)
        ' The skip box is cleared even when no row is added.
        Me.CheckSkipIntraStat.Checked = False
        If IsIntraStat AndAlso (DsFatture1.IntraStat.Rows.Count = 0) Then
            Dim aPar As Object() = GetIntraParCess()
            Dim drIntra As DataRow = DsFatture1.IntraStat.NewRow
            drIntra("FatturaID") = drF("ID")
            drIntra("Piva") = CType(drC("Piva"), String)
            drIntra("Imponibile") = 0D
            drIntra("Rettifiche") = 0D
            drIntra("NaturaTrans") = CStr(aPar(2)).Substring(0, 1) 'taglio descrizione, lasciando il codice
            drIntra("NomencComb") = CType(aPar(0), String)
            ' For example, a Piva beginning "AT" gives PaeseDest "AT".
            drIntra("PaeseDest") = CType(drC("Piva"), String).Substring(0, 2) 'Solo il CodicePaese
            drIntra("ProvOrig") = CType(aPar(1), String) 'Codice Italia
            drIntra("DataFattura") = drF("Data")
            drIntra("PaeseOrigine") = aPar(3)
            DsFatture1.IntraStat.Rows.Add(drIntra)
        End If
    End Sub
    Private Sub txbDocID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbDocID.TextChanged
        ' Non-numeric text leaves SelectedFatturaID unchanged, so clearing the box keeps the
        ' previous ID.
        If IsNumeric(txbDocID.Text) Then SelectedFatturaID = CInt(txbDocID.Text)
    End Sub
    ''' <summary>
    ''' Returns two strings: the warning text in element 0, empty when there is nothing to report,
    ''' and the dialog caption in element 1. The comparison runs only when both customer and
    ''' document have a non-empty shipping name and the customer's name does not start with "pool#".
    ''' </summary>
    Private Function ChkIndirizzoSpedizione(drCli As DataRow, drDoc As DataRow) As String()
        Dim retVal As String() = New String() {"", "Überprüfung Speditionsadresse"}
        If drCli("SpedNome") IsNot DBNull.Value AndAlso CStr(drCli("SpedNome")) <> "" AndAlso
            Not (CType(drCli("SpedNome"), String).StartsWith("pool#")) AndAlso
            drDoc("SpedNome") IsNot DBNull.Value AndAlso CStr(drDoc("SpedNome")) <> "" Then

            Dim Flds As String() = {"SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv"}
            Dim valDoc As String() = {"", "", "", "", ""}
            Dim valCli As String() = {"", "", "", "", ""}
            Dim found As Boolean = False
            ' Compares the five fields in order after trimming, with null and blank both counting
            ' as "". It stops at the first mismatch, so a document SpedCap of " 39100" matches a
            ' customer value of "39100".
            For i As Integer = 0 To Flds.Length - 1
                If Not (drDoc(Flds(i)) Is DBNull.Value OrElse CStr(drDoc(Flds(i))).Trim = "") Then
                    valDoc(i) = CStr(drDoc(Flds(i))).Trim
                End If

                If Not (drCli(Flds(i)) Is DBNull.Value OrElse CStr(drCli(Flds(i))).Trim = "") Then
                    valCli(i) = CStr(drCli(Flds(i))).Trim
                End If

                If valDoc(i) <> valCli(i) Then
                    found = True
                    Exit For
                End If
            Next

            If found Then
                retVal(0) = "Dokument Speditionsadresse verschieden von Kundenstammdaten Speditionsadresse!" & vbCrLf &
                    "Klicken Sie 'Bestimmungsort ein-ausblenden' um die Kundenstammdaten Speditionsadresse zu übernehmen."
            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Loads the invoice at bmTblMain.Current for editing. It returns False when the customer row
    ''' is not found or when the user declines to continue after a total change, and True otherwise.
    ''' IsLoading is True while the tables are filled and is reset before the caption and total
    ''' check.
    ''' </summary>
    Private Function RetriveFatture() As Boolean
        IsLoading = True

        'Carica Fatture e Detail dalla Query degli ID selezionata
        Dim drMain As DataRow = CType(bmTblMain.Current, System.Data.DataRowView).Row 'riga da EditingNewRow

        TipoFatturaID = CStr(drMain("CauPartiID"))

        'init new Doc, variabili 'optional param' da altri startup
        ChkDocDataNumLibero = True

        SetCurrInsegnaLayout(CStr(drMain("LayoutInsegna")))
        ShowTestoDoc(drMain)

        ' Runs after ChkDocDataNumLibero is set True above. FATRIC documents with the
        ' RicevutaNonFiscale setting therefore end up with it False.
        If TipoFatturaID = "FATRIC" AndAlso CBool(Cfg.ReadCfg("RicevutaNonFiscale")) Then
            ChkDocDataNumLibero = False
        End If

        DsFatture1.Clienti.Clear()

        'query a db qui la riga cliente
        Dim PoolCliID As Integer = 0
        ' A null PoolCliID is passed to GetCliRow as 0.
        If drMain("PoolCliID") IsNot System.DBNull.Value Then PoolCliID = CInt(drMain("PoolCliID")) 'PoolCliID è vuoto per FATVEN
        Dim drC As DataRow = GetCliRow(CInt(drMain("CliID")), PoolCliID)
        If drC Is Nothing Then
            MsgBox("drC is nothing!")
            ' IsLoading is reset before the early return so the form is not left in loading state.
            IsLoading = False
            Return False
        Else
            InitCliValues(drC)
        End If

        'SETUP INDIRIZZO SPEDIZIONE
        Dim MsgErr As String() = ChkIndirizzoSpedizione(drC, drMain)
        ' The warning is informational only: loading continues whichever button is pressed.
        If MsgErr(0) <> "" Then
            Dim result As Integer = MessageBox.Show(MsgErr(0), MsgErr(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'SETUP CODICE IVA OSS
        If drMain("OSS") IsNot DBNull.Value AndAlso Not OssIvaID Is Nothing Then
            ' FindStringExact returns -1 when OssIvaID is not in the list, which leaves the combo
            ' with no selection.
            ComboCodiceIva.SelectedIndex = ComboCodiceIva.FindStringExact(OssIvaID)
        End If

        'INIT IST_RICLINE
        drTPag = DsFatture1.TabPagamenti.FindByID(CStr(drMain("PagamentoID")))
        ' IsScadenze is True only when the payment term exists and at least one of the three due
        ' amounts is non-zero. For example, Scad1=0, Scad2=150 and Scad3=0 gives True.
        If Not (drTPag Is Nothing) AndAlso (drMain("Scad1") <> 0 Or drMain("Scad2") <> 0 Or drMain("Scad3") <> 0) Then IsScadenze = True Else IsScadenze = False

        'INIT INTRASTAT
        Me.CheckSkipIntraStat.Checked = False
        IntraStatTableAdapter1.FillByFatturaID(DsFatture1.IntraStat, CInt(drMain("ID")))
        Dim drIntra As DataRow = Nothing
        ' With more than one IntraStat row, only a message is shown and drIntra stays Nothing. The
        ' invoice is then handled as if it had no IntraStat record, except that no new one is offered.
        If DsFatture1.IntraStat.Rows.Count > 1 Then
            'Errore
            MsgBox("Info(RetriveFatture): IntrastatRows.Count=" & DsFatture1.IntraStat.Rows.Count.ToString)
        ElseIf DsFatture1.IntraStat.Rows.Count = 1 Then
            drIntra = DsFatture1.IntraStat.Rows(0)
            ' A row with a VAT number but zero taxable amount ticks the skip box.
            If drIntra("Piva") IsNot DBNull.Value AndAlso CDec(drIntra("Imponibile")) = 0 Then
                Me.CheckSkipIntraStat.Checked = True
            End If
        End If 'altrimenti drIntra rimane nothing

        Dim IntraChanged As Boolean = False
        ' Splitting on "|" puts the message in element 0 and the caption in element 1. Element 0
        ' is reused later for the total-change warning.
        Dim IntraMsg() As String = ("Die Kundendaten wurden geändert:" & vbCrLf &
                                          "Soll Mwst.Kodex und Intrastat neu berechnet werden?" & vbCrLf &
                                          "|Kontrolle der Kundendaten").Split(CType("|", Char))
        ' With IsIntraStat set and no row, Yes creates one and No turns IsIntraStat off for this
        ' form. Without IsIntraStat, an existing row can be deleted on Yes. Either Yes sets
        ' IntraChanged, which later rewrites the detail VAT codes and enables ToolBarButton1. No
        ' is the default button in both dialogs.
        If IsIntraStat Then
            If drIntra Is Nothing AndAlso DsFatture1.IntraStat.Rows.Count = 0 Then
                '1 chk IVA
                Dim result As Integer = MessageBox.Show(IntraMsg(0), IntraMsg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                If result = DialogResult.Yes Then
                    SetupNewIntraStat(drC, drMain)
                    IntraChanged = True
                Else
                    'se esclusione esplicita di intrastat per customer allora override formMain
                    IsIntraStat = False
                End If
            End If
        ElseIf Not (drIntra Is Nothing) Then
            '1 chk IVA
            Dim result As Integer = MessageBox.Show(IntraMsg(0), IntraMsg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
            If result = DialogResult.Yes Then
                DeleteIntra(drIntra)
                IntraChanged = True
            End If
        End If

        '------------ funzione FILLCLI et INIT
        PartiCliTableAdapter1.FillByCauIDDocID(DsFatture1.PartiCli, CType(drMain("ID"), Integer?), CStr(drMain("CauPartiID")))
        ' Exactly one ledger row is expected. Zero or several rows only produce a message, and
        ' loading continues.
        If DsFatture1.PartiCli.Rows.Count <> 1 Then
            If DsFatture1.PartiCli.Rows.Count = 0 Then
                Dim result As Integer = MessageBox.Show("Info: dieses Dokument ist in der Kundenkartei nicht mehr vorhanden!", "Kundenkartei", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MsgBox("Info(RetriveFatture): PartiRows.Count=" & DsFatture1.PartiCli.Rows.Count.ToString)
            End If
        End If

        'FILLDETAILS e INIT 
        DataGridFattureDetail.Enabled = True
        FattureDetailTableAdapter1.FillByFatturaID(DsFatture1.FattureDetail, CInt(drMain("ID")))
        DataViewDetail.RowFilter = "" 'non necessario ma aiuta a vedere altri associati

        If IntraChanged Then
            ' The handlers are detached while IvaID on every detail row is overwritten with the
            ' combo's value, so the per-column logic does not fire for each row. They are
            ' reattached afterwards. Deleted rows are skipped because writing to them throws.
            RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            For Each drDetail As DataRow In DsFatture1.FattureDetail.Rows
                If drDetail.RowState <> DataRowState.Deleted Then
                    drDetail("IvaID") = ComboCodiceIva.SelectedValue
                End If
            Next
            AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
        End If

        ' Totals are computed only after details are loaded and any VAT code rewrite is done, so
        ' they reflect the codes now in the rows.
        Totali(True) 'Elaborazione dei Totali per piede fattura

        '===================================== FILLBOLLE 
        DsFatture1.BolleDetail.Clear()
        DsFatture1.Bolle.Clear()

        'setup del parametro nella query e della select in memoria
        SqlSelectCommand12.Parameters(0).Value = drMain("ID")
        daBolle.Fill(DsFatture1.Bolle)

        '------------ carico automaticamente i righi ordine già evasi con Bolle o non ancora evasi (e fatturabili)
        Dim DocBolleReference As String = ""
        For Each drX As DataRow In DsFatture1.Bolle.Rows
            SqlSelectCommand5.Parameters(0).Value = drX("ID")
            daBolleDetail.Fill(DsFatture1.BolleDetail)

            ' Notes not yet marked Preparato are listed in the caption. For example, two such
            ' notes with IDs 12 and 15 give "- Auftragsbezug: Nr.12 <date> Nr.15 <date>".
            If Not CBool(drX("Preparato")) Then
                If DocBolleReference = "" Then DocBolleReference = "- Auftragsbezug:"
                DocBolleReference &= " Nr." & CStr(drX("ID")) & " " & CDate(drX("Data")).ToShortDateString
            End If
        Next

        'EVASIONI DI DOC
        DaTipoDocumento = Nothing
        DsFatture1.OfferteDetail.Clear()
        DsFatture1.Offerte.Clear()
        DsFatture1.OrdiniDetail.Clear()
        DsFatture1.Ordini.Clear()
        ' The source document is looked up only when there are no delivery notes. Orders are tried
        ' first and offers only if no order is found; otherwise DaTipoDocumento stays Nothing.
        If DsFatture1.Bolle.Count = 0 Then
            OrdiniTableAdapter1.FillByCliIDBollaID(DsFatture1.Ordini, CInt(drC("ID")), CType(drMain("ID"), Integer?))
            If DsFatture1.Ordini.Count > 0 Then
                DaTipoDocumento = "DaOrdine"
            Else
                OfferteTableAdapter1.FillByCliIDOrdineID(DsFatture1.Offerte, CInt(drC("ID")), CType(drMain("ID"), Integer?))
                If DsFatture1.Offerte.Count > 0 Then DaTipoDocumento = "DaOfferta"
            End If
        End If

        IsLoading = False

        Dim sDesc As String = ""
        Dim drC2 As DataRow = DsFatture1.TabCauParti.FindByID(TipoFatturaID)
        ' The causal description is read from the column named "Cau" followed by CliForLingua, and
        ' is omitted when the causal is not found.
        If Not (drC2 Is Nothing) Then sDesc += drC2("Cau" & CliForLingua) + " "
        DataGridFattureDetail.CaptionText = sDesc & drMain("Numero").ToString & " - " & CDate(drMain("data")).ToShortDateString & DocBolleReference

        'controllo importi 
        Dim drCurr As DataRow = CType(bmTblMain.Current, System.Data.DataRowView).Row 'riga da EditingNewRow

        Dim tNew As Decimal = 0
        Dim tOrig As Decimal = 0
        ' Sums Imponibile1-3 and Iva1-3 for both the original and the current version of the row.
        ' A row without an original version leaves both totals at 0, so no warning appears.
        If drCurr.HasVersion(DataRowVersion.Original) Then
            For i As Short = 1 To 3
                tOrig += CType(drCurr("Imponibile" & i, DataRowVersion.Original), Decimal)
                tOrig += CType(drCurr("Iva" & i, DataRowVersion.Original), Decimal)

                tNew += CType(drCurr("Imponibile" & i), Decimal)
                tNew += CType(drCurr("Iva" & i), Decimal)
            Next
        End If

        ' The 0.0099 threshold means a difference of 0.01 triggers the question, while 0.005 does
        ' not.
        If Math.Abs(tNew - tOrig) > 0.0099D Then '0.01 sarebbe giusto (due cent di diff...) ma stavolta mostro per un importo leggermente maggiore di 0.01
            IntraMsg(0) = "Achtung: der Rechnungsbetrag wird geändert. " & vbCrLf &
                    "Originaler Betrag = " & tOrig.ToString & " neuer Betrag = " & tNew.ToString & ". " &
                    "Möglicherweise wurden die Kundendaten (Preisliste) in der Zwischenzeit geändert." & vbCrLf &
                    "Wollen Sie mit der Bearbeitung trotzdem fortfahren?"

            Dim result As Integer = MessageBox.Show(IntraMsg(0), "Rechnung Bearbeiten", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If result = DialogResult.No Then
                ' Returning here skips SetupControlsEnableState, so this call does not enable
                ' editing. The tables already filled stay in the dataset.
                Return False
            End If
        End If

        SetupControlsEnableState(True)

        ' The due amount and date of each instalment are locked when its RicBanca flag is set.
        txbScad1.Enabled = Not (CBool(drMain("RicBanca1")))
        txbDataScad1.Enabled = Not (CBool(drMain("RicBanca1")))
        txbScad2.Enabled = Not (CBool(drMain("RicBanca2")))
        txbDataScad2.Enabled = Not (CBool(drMain("RicBanca2")))
        txbScad3.Enabled = Not (CBool(drMain("RicBanca3")))
        txbDataScad3.Enabled = Not (CBool(drMain("RicBanca3")))

        If IntraChanged Then
            ToolBarButton1.Enabled = True
        End If

        Return True
    End Function
    ''' <summary>
    ''' Creates invoices for FattureAuto rows selected for FattDirettaDataEsecuzione. Saving,
    ''' linking back and the optional PDF happen only when isFattDirettaTestOk is set; otherwise the
    ''' run is a test. msgAvvisoFattDiretta receives the full log and msgBloccoFattDiretta only the
    ''' blocking errors. Both are recreated at each call.
    ''' </summary>
    Private Sub CreaFattureAutomatiche()
        'FATTURE DIRETTE AUTOMATICHE DA TABELLA FATTUREAUTO

        msgAvvisoFattDiretta = New List(Of String)
        msgBloccoFattDiretta = New List(Of String)
        msgAvviso = New List(Of String)
        msgBlocco = New List(Of String)

        TipoFatturaID = "FAT"
        ChkDocDataNumLibero = True

        isFattDiretta = True
        Dim errMsgN As Integer = 0

        If CurrLayout = "universal" Then
            FattureAutoTableAdapter1.Fill(DsFatture1.FattureAuto) 'carico tutta la tabella
            'compute FattureAutoView: solo record nella data selezionata
            Dim FattureAutoView As New DataView(DsFatture1.FattureAuto)
            ' The date is written in the en-US short pattern inside # delimiters, the
            ' month/day/year literal that DataView filter expressions expect.
            FattureAutoView.RowFilter = "DataEsecuzione = #" & FattDirettaDataEsecuzione.ToString("d", ciEnUs) & "# AND Selezionato = True"
            Dim contr As Integer = 0

            Dim isTest = " --------> TEST."
            If isFattDirettaTestOk Then isTest = " -------->  AUSFÜHRUNG."
            msgAvvisoFattDiretta.Add("> Automatische Fakturierung mit Datum " & FattDirettaDataEsecuzione.ToShortDateString & " am " & Date.Now.ToShortDateString & isTest)
            For Each drV As DataRowView In FattureAutoView '(0 a nrows-1)
                Dim drA As DataRow = drV.Row
                ' Rows that already have a FatturaID are skipped, so a rerun does not invoice them
                ' again.
                If drA("FatturaID") Is DBNull.Value AndAlso CBool(drA("Selezionato")) Then
                    PianoFattDetailTableAdapter1.FillByCliContratto(DsFatture1.PianoFattDetail, CInt(drA("CliID")), CStr(drA("ContrattoID")))
                    If DsFatture1.PianoFattDetail.Count > 0 Then
                        ClearFattureTables(True)
                        ' errMsgN records how many blocking messages existed before creation. In
                        ' test mode a success line is logged only if CreaFatturaAutomatica added
                        ' none. An empty retCF(0) means success, and retCF(1) names the invoice in
                        ' the log.
                        errMsgN = msgBloccoFattDiretta.Count
                        msgAvvisoFattDiretta.Add("> Kunde " & CStr(drA("CliID")) & ", Vertrag " & CStr(drA("ContrattoID")) & ": Erstelle Rechnung ...")
                        Dim retCF As String() = CreaFatturaAutomatica(drA)
                        If retCF(0) = "" Then
                            ' contr counts successes, including test runs. Once it reaches a
                            ' positive MaxAutoFatture the whole run stops; a value of 0 means no
                            ' limit. For example, MaxAutoFatture = 5 stops after the fifth
                            ' success.
                            contr += 1

                            'TEST OK
                            If isFattDirettaTestOk Then
                                If UpdateFatture() Then
                                    'impostazione di fatturaID per la fattura creata in quac
                                    Dim drNew As DataRow = CType(bmTblMain.Current, System.Data.DataRowView).Row 'riga da EditingNewRow
                                    ' The new invoice is read from bmTblMain.Current and the first
                                    ' PartiCli row. The schedule row is saved at once with
                                    ' Selezionato cleared, so it is not picked again.
                                    drA("FatturaID") = drNew("ID")
                                    drA("FatturaNumero") = drNew("Numero")
                                    drA("PartiCliID") = DsFatture1.PartiCli.Rows(0)("ID")
                                    drA("Selezionato") = False
                                    FattureAutoTableAdapter1.Update(DsFatture1.FattureAuto)

                                    ' The PDF is made by showing FattureStampa modally. Its
                                    ' message lists replace msgBlocco and msgAvviso, and any
                                    ' blocking entry logs a PDF failure and copies its warnings
                                    ' into the log.
                                    If CBool(Ctl.CtlRead("BoolAutoFattCreaPdf")) Then
                                        Dim fattStampa As New FattureStampa
                                        fattStampa.FattAccompagna = False
                                        fattStampa.FatturaID = CInt(drNew("ID"))

                                        fattStampa.isFatturaElettronica = isFatturaElettronica
                                        fattStampa.isFattDiretta = True
                                        fattStampa.ShowDialog()

                                        msgBlocco = fattStampa.msgBloccoFattDiretta
                                        msgAvviso = fattStampa.msgAvvisoFattDiretta
                                        fattStampa.Dispose()

                                        If msgBlocco.Count > 0 Then
                                            msgAvvisoFattDiretta.Add("-> " & retCF(1) & " ausgestellt, gespeichert aber PDF-Datei Erzeugung ist gescheitert.")
                                            For Each avMsg As String In msgAvviso
                                                msgAvvisoFattDiretta.Add(avMsg)
                                            Next
                                        Else
                                            msgAvvisoFattDiretta.Add("- " & retCF(1) & " ausgestellt, gespeichert und PDF-Datei erzeugt.")
                                        End If
                                    Else
                                        msgAvvisoFattDiretta.Add("- " & retCF(1) & " ausgestellt, gespeichert und ohne PDF-Datei erzeugt.")
                                    End If
                                Else
                                    ' A save failure is only logged, and the loop goes on to the
                                    ' next schedule row.
                                    msgAvvisoFattDiretta.Add("! " & retCF(1) & " konnte wegen Fehler beim Speichern nicht erstellt werden.")
                                End If

                            ElseIf msgBloccoFattDiretta.Count = errMsgN Then
                                'TEST OK e su test non c'erano errori
                                msgAvvisoFattDiretta.Add("- " & retCF(1) & " Testerstellung ohne Fehler.")
                            End If
                        Else
                            msgAvvisoFattDiretta.Add("! " & retCF(0))
                            msgBloccoFattDiretta.Add("! " & retCF(0))
                        End If
                    Else
                        msgAvvisoFattDiretta.Add("! Kunde " & CStr(drA("CliID")) & ", Vertrag " & CStr(drA("ContrattoID")) & ": keine Rechnungszeilen!")
                        msgBloccoFattDiretta.Add("! Kunde " & CStr(drA("CliID")) & ", Vertrag " & CStr(drA("ContrattoID")) & ": keine Rechnungszeilen!")
                    End If
                End If

                If MaxAutoFatture > 0 AndAlso contr >= MaxAutoFatture Then
                    Exit Sub
                End If
            Next 'drV in View
        Else
            ' The whole run is refused unless CurrLayout is "universal", and the reason goes into
            ' both lists.
            Dim errMsg As String = "! Automatische Fakturierung: Dokumentlayout für diese Firma muss ""universal"" sein - siehe Extras -> Einstellungen -> Allgemein -> Dokumentlayout."
            msgBloccoFattDiretta.Add(errMsg)
            msgAvvisoFattDiretta.Add(errMsg)
        End If
    End Sub
End Class
