' Runs the save-time validation for the invoice being edited and builds a new invoice header row
' from a customer record, with its bank and due dates. TblsError commits or cancels the pending
' detail edit and then runs its checks in a fixed order. It returns True on the first blocking
' problem and moves the detail grid to the offending line. SetupFattureRowNew fills the Fatture
' row with TblMain_ColumnChanged detached, then calls SetupDefaultBanca and SetupScadenze and
' focuses the first field that shows an error. The drTPag, IsScadenze and message lists are form
' fields these methods share with the rest of the form.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Math

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

    ' ========================================================================================================================
    ' ========================================================================================================================
    ' ========================================================================================================================
    Private Function TblsError(ByVal IsFatturaDeleted As Boolean) As Boolean
        ' True means at least one check failed or the user declined a warning. Later checks only
        ' run while the result is still False, so at most one grid-positioning check reports at a
        ' time.
        Dim drErr As DataRow
        TblsError = False

        ' On a deletion there is no detail row being edited, so the pending-edit handling is
        ' skipped.
        If Not IsFatturaDeleted Then
            Try
                ' A detail line whose DescMod is empty has its pending edit discarded rather than
                ' committed. CStr on a DBNull value throws, so a null DescMod, or a missing
                ' current row, ends in the Catch, which also cancels the edit.
                If CStr(CType(Me.BindingContext(DataViewDetail).Current, DataRowView)("DescMod")) = "" Then
                    Me.BindingContext(DataViewDetail).CancelCurrentEdit()
                Else
                    Me.BindingContext(DataViewDetail).EndCurrentEdit()
                End If

            Catch ex As Exception
                Me.BindingContext(DataViewDetail).CancelCurrentEdit()
            End Try
        End If
        ' HasErrors reflects row errors already set on the tables. Both table checks always run,
        ' so both messages can appear together.
        If DsFatture1.Fatture.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInFatture, BelvevikMsg.ErrInFatture, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            TblsError = True
        End If
        If DsFatture1.FattureDetail.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInFattureDetail, BelvevikMsg.ErrInFattureDetailCaption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            TblsError = True
        End If
        If IsIntraStat Then
            ' The IntraStat edit is committed first so that the checks below read the values just
            ' typed.
            Me.BindingContext(DsFatture1, "IntraStat").EndCurrentEdit()
            drErr = DsFatture1.IntraStat.Rows(0)
            If drErr IsNot Nothing Then
                ' Rows that are deleted, or that have no Piva, are not checked for IntraStat data.
                If Not drErr.RowState = DataRowState.Deleted AndAlso Not drErr("Piva") Is DBNull.Value Then
                    ' A net mass is only required for monthly declarations with an 8-character
                    ' NomencComb.
                    If IntraPeriodo = "Mensile" And drErr("MassaNetta") Is DBNull.Value And CType(drErr("NomencComb"), String).Length = 8 Then
                        MessageBox.Show(BelvevikMsg.ErrInIntraMassa, "Fehler im Intrastat", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        TblsError = True
                    End If
                    ' A NomencComb of "0" is allowed, but only after the user confirms; No is the
                    ' default button, so pressing Enter blocks the save.
                    If CStr(drErr("NomencComb")) = "0" Then
                        If MessageBox.Show(BelvevikMsg.ErrInIntraNoCodice, "Intrastat Hinweis", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            TblsError = True
                        End If
                    Else
                        ' Any code other than "0" must be 8, 6 or 5 characters long; for example,
                        ' a 7-character code is rejected.
                        If CType(drErr("NomencComb"), String).Length <> 8 And CType(drErr("NomencComb"), String).Length <> 6 And CType(drErr("NomencComb"), String).Length <> 5 Then
                            MessageBox.Show(BelvevikMsg.ErrInIntraNomenc, "Fehler im Intrastat", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            TblsError = True
                        End If
                    End If
                    Dim intraImpon As Decimal = drErr("Imponibile")
                    Dim drM As DataRow = CType(bmTblMain.Current, DataRowView).Row
                    If drM IsNot Nothing Then
                        Dim mainImpon As Decimal = CDec(drM("Imponibile1")) + CDec(drM("Imponibile2")) + CDec(drM("Imponibile3"))
                    End If
                    ' An IntraStat Imponibile of zero triggers a Yes/No question. The message text
                    ' holds the prompt and the caption separated by "|".
                    If intraImpon = 0 Then
                        Dim m() As String = BelvevikMsg.FatturaEuSenzaIntra.Split("|")
                        If MessageBox.Show(m(0), m(1), MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            TblsError = True
                        End If
                    End If
                End If
            End If
        End If
        If TblsError = False Then
            ' The manager is taken from the grid's own DataSource and DataMember so that the
            ' position CheckPrezzoZero sets is the row the grid highlights.
            Dim bmDetail As BindingManagerBase = Me.BindingContext(DataGridFattureDetail.DataSource, DataGridFattureDetail.DataMember)
            TblsError = CheckPrezzoZero(DsFatture1.FattureDetail.DefaultView, bmDetail)
            If TblsError Then
                ' Puts the cursor on the price column of the line that CheckPrezzoZero stopped at.
                DataGridFattureDetail.CurrentCell = New DataGridCell(bmDetail.Position, PREZZOCOL)
            End If
        End If

        If TblsError = False Then
            ' With mode A or T, every non-text detail line must carry a ContoID; this is a hard
            ' error with no option to continue.
            If TipoAttribIvaConti = "A" Or TipoAttribIvaConti = "T" Then
                Dim bmDetail As BindingManagerBase = Me.BindingContext(DataViewDetail)
                Dim dvr As DataRowView
                For i As Int32 = 0 To DataViewDetail.Count - 1
                    dvr = DataViewDetail.Item(i)
                    ' CodTesto lines are excluded from the account check because they carry no
                    ' account.
                    If Not New Config.CodControl(CStr(dvr("CodControl"))).CodTesto Then
                        If dvr("ContoID") Is DBNull.Value Then
                            MessageBox.Show("Kontozuweisung (" & TipoAttribIvaConti & ") aktiv: geben Sie den Kontenkodex ein!", "Kontozuweisung Kontrolle", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            TblsError = True
                            ' Moving the binding position first makes the row index passed to
                            ' DataGridCell match the offending line.
                            bmDetail.Position = i
                            DataGridFattureDetail.CurrentCell = New DataGridCell(bmDetail.Position, CONTOIDCOL)
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' For these two CurrInsegna values a missing ContoID is only a warning. Answering No stops
        ' the loop at that line and blocks the save.
        If TblsError = False And (CurrInsegna = "SIMO" Or CurrInsegna = "APPART") Then
            Dim bmDetail As BindingManagerBase = Me.BindingContext(DataViewDetail)
            Dim dvr As DataRowView
            For i As Int32 = 0 To DataViewDetail.Count - 1
                dvr = DataViewDetail.Item(i)
                If Not New Config.CodControl(CStr(dvr("CodControl"))).CodTesto Then
                    If dvr("ContoID") Is DBNull.Value Then
                        Dim me1() As String = New String() {"SIMO oder APPART: es wurde eine Zeile ohne Kontobestimmung gefunden!" & vbCrLf & "Trotzdem fortfahren?", "Kontozuweisung Kontrolle"}
                        If MessageBox.Show(me1(0), me1(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            TblsError = True
                            bmDetail.Position = i
                            DataGridFattureDetail.CurrentCell = New DataGridCell(bmDetail.Position, CONTOIDCOL)
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        ' Protects invoices that are already settled: their totals must not drift from the values
        ' loaded from the database.
        If TblsError = False And IsFatturaDeleted = False Then
            Try ' gestisce gli errori nel documento, dataRow incluso
                Dim drF As DataRow = CType(bmTblMain.Current, DataRowView).Row
                If drF IsNot Nothing Then
                    ' Rows without an Original version, such as a newly added invoice, have
                    ' nothing to compare and skip this check.
                    If drF.HasVersion(DataRowVersion.Original) Then
                        ' The Contabilizzato flag only counts when isContabilizza is enabled.
                        Dim contabilizzato As Boolean = isContabilizza And CBool(drF("Contabilizzato"))
                        Dim evaso As Boolean = CBool(drF("Evaso"))
                        Dim esitoeleinvioOK As Boolean = False
                        ' An electronic invoice counts as closed only if it was transmitted and
                        ' its FE_Esito contains "RC_" or "MC_".
                        If isFatturaElettronica And CBool(drF("FE_trasmesso")) Then
                            If Not drF("FE_Esito") Is DBNull.Value AndAlso (CStr(drF("FE_Esito")).IndexOf("RC_") > -1 Or CStr(drF("FE_Esito")).IndexOf("MC_") > -1) Then
                                esitoeleinvioOK = True
                            End If
                        End If
                        ' Values are compared after rounding to 2 decimals. For example, 100.004
                        ' against 100.001 both round to 100.00 and pass, while 100.00 against
                        ' 100.01 fails.
                        If (evaso Or contabilizzato Or esitoeleinvioOK) AndAlso
                        (Math.Round(CDec(drF("Imponibile1")), 2) <> Math.Round(CDec(drF("Imponibile1", DataRowVersion.Original)), 2) Or
                         Math.Round(CDec(drF("Imponibile2")), 2) <> Math.Round(CDec(drF("Imponibile2", DataRowVersion.Original)), 2) Or
                         Math.Round(CDec(drF("Imponibile3")), 2) <> Math.Round(CDec(drF("Imponibile3", DataRowVersion.Original)), 2) Or
                         Math.Round(CDec(drF("Iva1")), 2) <> Math.Round(CDec(drF("Iva1", DataRowVersion.Original)), 2) Or
                         Math.Round(CDec(drF("Iva2")), 2) <> Math.Round(CDec(drF("Iva2", DataRowVersion.Original)), 2) Or
                         Math.Round(CDec(drF("Iva3")), 2) <> Math.Round(CDec(drF("Iva3", DataRowVersion.Original)), 2)) Then
                            TblsError = True
                            Dim me1() As String = New String() {"Ändere geschlossene Rechnungen: die Gesamtbeträge und MwSt. Aufteilung können nicht geändert werden.", "Kontrolle der Rechnungsgesamtbeträge"}
                            MessageBox.Show(me1(0), me1(1), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End If
                    End If
                End If
            Catch ex As Exception
                ' An exception here only shows its message; TblsError keeps its current value.
                MessageBox.Show(ex.Message, "Kontrolle der Rechnungsgesamtbeträge", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Function
    ' =======================================================================================================================
    ' ========================================================================================================================
    Private Function CheckPrezzoZero(ByVal DataViewDetail As System.Data.DataView, ByVal bmDet As System.Windows.Forms.BindingManagerBase) As Boolean
        ' Returns True only when the user refuses to continue past a zero-price line, after
        ' setting bmDet.Position to that line's index in the view.
        Dim drV As DataRowView
        CheckPrezzoZero = False
        For r As Int32 = 0 To DataViewDetail.Count - 1
            drV = DataViewDetail(r)
            ' Lines whose CodControl is CodNoQtyPrezzo, CodNoPrezzo or CodTesto are never checked
            ' for price.
            If Not New Config.CodControl(CStr(drV("CodControl"))).CodNoQtyPrezzo Then
                If Not New Config.CodControl(CStr(drV("CodControl"))).CodNoPrezzo Then ' 31.05.2017 elimina messaggio prezzo = 0
                    If Not New Config.CodControl(CStr(drV("CodControl"))).CodTesto Then
                        ' The scan stops at the first zero-price line whatever the answer, so at
                        ' most one prompt is shown. Yes leaves the result False.
                        If drV("Prezzo") = 0 Then
                            If MessageBox.Show("es wurde eine Zeile mit Preis = 0 gefunden!" & vbCrLf & "Trotzdem fortfahren?", "Preiskontrolle", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                                CheckPrezzoZero = True
                                bmDet.Position = r
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Function
    ' ========================================================================================================================
    ' ========================================================================================================================
    Private Sub SetScrollBarEnable(ByVal aControl As System.Windows.Forms.Control)
        Dim ctrl As System.Windows.Forms.Control


        ' Only direct children of aControl are visited; scroll bars nested deeper are not enabled.
        For Each ctrl In aControl.Controls
            If ctrl.GetType Is GetType(System.Windows.Forms.VScrollBar) Or ctrl.GetType Is GetType(System.Windows.Forms.HScrollBar) Then
                ctrl.Enabled = True
            End If
        Next
    End Sub
    ' ==========================================================================================================================
    Private Sub SetupDataGridFattureDetailCaption(ByVal RagioneSoc As String, ByVal Localita As String, ByVal Telefono As String)
        ' TipoFatturaID is looked up in TabCauParti; if no row is found, the caption starts
        ' directly with the arguments.
        Dim Caption As String = "", drCau As DataRow = DsFatture1.TabCauParti.FindByID(TipoFatturaID)

        If Not drCau Is Nothing Then
            ' The column is chosen by language, "Cau" plus CliForLingua. Callers pass the
            ' arguments with their ": " and " - " separators already attached.
            Caption += drCau("Cau" & CliForLingua)
        End If
        DataGridFattureDetail.CaptionText = Caption & RagioneSoc & Localita & Telefono
    End Sub
    ' ========================================================================================================================
    ' ========================================================================================================================
    Private Sub SetupFattureRowNew(ByVal CliForID As Integer, ByVal PoolCliID As Integer)
        Dim drF As DataRow, drC As DataRow
        Dim userN As String, OperatoreID As String
        Dim arSetupFromClientiForn() As String

        ' The DateTimeA value is set to two days from now before the tables are cleared.
        DateTimeA.Value = System.DateTime.Now.AddDays(2)
        ClearFattureTables(True)
        ' With no customer row the method exits after a message, leaving the tables cleared and no
        ' new row.
        drC = GetCliRow(CliForID, PoolCliID)
        If drC Is Nothing Then
            MsgBox("drC is nothing!")
            Exit Sub
        End If

        ' InitCliValues returns an empty string on success; any other text skips the whole row
        ' setup.
        Dim msgCliInit As String = InitCliValues(drC)
        If msgCliInit = "" Then
            ' The ColumnChanged handler is detached while defaults are assigned, so none of these
            ' assignments reach TblMain_ColumnChanged. IsNewMainRow marks that window and is reset
            ' after Rows.Add.
            RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
            IsNewMainRow = True
            ' controllo nella creazione del nuovo documento se il numero da dare é uno libero (cancellato)
            Dim d As DocDataNumLibero.DocDataNumLibero = New DocDataNumLibero.DocDataNumLibero
            d.TipoFatturaPerNumero(TipoFatturaID)

            userN = Environment.UserName
            ' OperatoreID keeps at most 10 characters of the Windows user name. For example,
            ' "administrator1" becomes "administra", and shorter names are kept whole.
            OperatoreID = userN.Substring(0, Min(10, userN.Length))

            drF = DsFatture1.Fatture.NewRow
            drF("CauPartiID") = TipoFatturaID
            ' Prefix, number and date are set before the customer fields. SetupScadenze later
            ' reads drF("Data") to compute the due dates.
            SetNumeroPrefix(Nothing, drF)
            SetDocNumData(drF)
            drF("CliID") = drC("ID")
            drF("PartiID") = 0
            ' The three total, VAT, account, due-amount and bank-receipt slots start at zero and
            ' the due dates start as null. SetupScadenze relies on RicBanca being 0 to clear a
            ' slot.
            drF("Imponibile1") = 0 : drF("Imponibile2") = 0 : drF("Imponibile3") = 0
            drF("Iva1") = 0 : drF("Iva2") = 0 : drF("Iva3") = 0
            drF("Conto1") = 0 : drF("Conto2") = 0 : drF("Conto3") = 0
            drF("Scad1") = 0 : drF("Scad2") = 0 : drF("Scad3") = 0
            drF("ScadData1") = DBNull.Value : drF("ScadData2") = DBNull.Value : drF("ScadData3") = DBNull.Value
            drF("RicBanca1") = 0 : drF("RicBanca2") = 0 : drF("RicBanca3") = 0
            drF("RicevutaID") = "-"
            drF("OperatoreID") = OperatoreID
            drF("BancaID") = "-"
            SetupDefaultBanca(drF, drC)
            drF("FE_trasmesso") = False
            arSetupFromClientiForn = New String() {"PagamentoID", "AgenteID", "VettoreID", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            For i As Int16 = 0 To arSetupFromClientiForn.Length - 1
                ' A customer value is copied unless it is null or starts with "pool#". In those
                ' cases the four ID-like fields fall back to "-", and the shipping fields stay
                ' unset.
                If Not drC(arSetupFromClientiForn(i)) Is DBNull.Value AndAlso Not CStr(drC(arSetupFromClientiForn(i))).StartsWith("pool#") Then
                    drF(arSetupFromClientiForn(i)) = drC(arSetupFromClientiForn(i))
                ElseIf arSetupFromClientiForn(i) = "PagamentoID" Or arSetupFromClientiForn(i) = "AgenteID" Or arSetupFromClientiForn(i) = "VettoreID" Or arSetupFromClientiForn(i) = "Porto" Then
                    drF(arSetupFromClientiForn(i)) = "-"
                End If
            Next
            ' When a shipping name is present but has no phone number, the customer's phone is
            ' used, unless LabelA5TelNo is set.
            If Not LabelA5TelNo Then
                If Not drF("SpedNome") Is DBNull.Value AndAlso CType(drF("SpedNome"), String) <> "" Then
                    If drF("SpedTel") Is DBNull.Value And Not drC("Telefono") Is DBNull.Value Then
                        drF("SpedTel") = drC("Telefono")
                    End If
                End If
            End If

            ' DefPagamentoID only replaces a payment that is still "-" after the customer copy.
            If drF("PagamentoID") = "-" And Not DefPagamentoID = "-" Then
                drF("PagamentoID") = DefPagamentoID
            End If
            drF("PoolCliID") = PoolCliID
            ' For a distributor, the pool customer's name and address overwrite the shipping
            ' fields copied above. SpedTel and the remaining shipping fields keep the customer's
            ' values.
            If IsDistributor Then
                Dim drPool As DataRow = GetPoolCliRow(PoolCliID)
                If Not drPool Is Nothing Then
                    drF("PoolCliDesc") = drPool("RagioneSoc")
                    drF("PoolCliListino") = drPool("Listino")
                    drF("SpedNome") = drPool("RagioneSoc")
                    drF("SpedInd") = drPool("Indirizzo")
                    drF("SpedLoc") = drPool("Localita")
                    drF("SpedCap") = drPool("Cap")
                    drF("SpedProv") = drPool("Provincia")
                End If
            End If
            drF("RagioneSoc") = drC("RagioneSoc")
            drF("Evaso") = False
            drF("Contabilizzato") = False
            If InsegnaLayoutEnabled Then
                ' With InsegnaLayoutEnabled the value is stored as "insegna;layout", otherwise as
                ' the layout alone.
                drF("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
            Else
                drF("LayoutInsegna") = CurrLayout
            End If
            DsFatture1.Fatture.Rows.Add(drF)
            ' The handler is reattached after the row is added, so the TestoDoc assignment below
            ' does go through TblMain_ColumnChanged.
            AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
            IsNewMainRow = False

            drF("TestoDoc") = SetDefaultTestoDocumento(drF("TestoDoc"), "TestoDocDefaultFattura", drC)

            ShowTestoDoc(drF)

            SetupScadenze(drF)

            ' The IntraStat row, caption, control states and focus are only set up when
            ' SetupPartiRowNew returns True.
            If SetupPartiRowNew(drF, TipoFatturaID) Then
                SetupNewIntraStat(drC, drF)
                SetupDataGridFattureDetailCaption(": " & drC("RagioneSoc"), " - " & drC("Localita"), " - " & drC("Telefono"))
                SetupControlsEnableState(True)
                SetupMainButState(False)
                If Not OssIvaID Is Nothing Then
                    txbOSS.Enabled = True
                End If
                ' Focus goes to the date field first, then to the number field, if ErrorProvider1
                ' flags them; otherwise it goes to the detail grid.
                If Not ErrorProvider1.GetError(txbDocData) = "" Then
                    txbDocData.Focus()
                ElseIf Not ErrorProvider1.GetError(txbDocNum) = "" Then
                    txbDocNum.Focus()
                Else
                    DataGridFattureDetail.Focus()
                End If
            End If
        End If
    End Sub
    '=========================================================================================
    Private Sub SetupDefaultBanca(ByVal drF As DataRow, ByVal drC As DataRow)
        ' The first bank whose BancaNaz equals the customer's Nazione is chosen. Each bank met
        ' before the match that has no country produces its own warning.
        If Not drC("Nazione") Is DBNull.Value Then
            For Each drB As DataRow In DsFatture1.TabBanche.Rows
                If Not drB("BancaNaz") Is DBNull.Value Then
                    If drB("BancaNaz") = drC("Nazione") Then
                        ToolTip1.SetToolTip(ComboBancaID, "Bank wurde nach dem Land des Kunden gewählt")
                        drF("BancaID") = drB("ID")
                        Exit For
                    End If
                Else
                    Dim errBan As String = "Es fehlt die Landangabe im Eintrag '" & drB("ID") & "' der Tabelle Banken!"
                    ' For isFattDiretta, warnings are collected in msgAvvisoFattDiretta instead of
                    ' being shown as dialogs.
                    If isFattDiretta Then
                        msgAvvisoFattDiretta.Add("-> " & errBan)
                    Else
                        MessageBox.Show(errBan, "Bestimmung der Bank", MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning)
                    End If
                End If
            Next
        End If
        ' A CurrInsegnaBanca that exists in TabBanche overrides the country match; an unknown one
        ' is only reported in the tooltip.
        If CurrInsegnaBanca <> "" AndAlso CurrInsegnaBanca <> "-" Then
            If Not DsFatture1.TabBanche.FindByID(CurrInsegnaBanca) Is Nothing Then
                drF("BancaID") = CurrInsegnaBanca
            Else
                ToolTip1.SetToolTip(ComboBancaID, "In den Layout-Firmenschild Kobinationen wurde die BankID '" & CurrInsegnaBanca & "' eingestellt, doch diese konnte nicht gefunden werden.")
            End If
        End If
        ' DefBancaID is the last fallback and only applies while BancaID is still "-". The ElseIf
        ' reports it when it is set but not found in TabBanche.
        If drF("BancaID") = "-" And Not DefBancaID = "-" Then
            If Not DsFatture1.TabBanche.FindByID(DefBancaID) Is Nothing Then
                drF("BancaID") = DefBancaID
            ElseIf DefBancaID <> "-" And DefBancaID > "" Then
                If isFattDiretta Then
                    msgAvvisoFattDiretta.Add("-> Die standard BankID '" & DefBancaID & "' ist nicht vorhanden")
                Else
                    ToolTip1.SetToolTip(ComboBancaID, "Die standard BankID '" & DefBancaID & "' ist nicht vorhanden")
                End If
            End If
        End If
    End Sub
    ' ========================================================================================================================
    ' ========================================================================================================================
    Private Sub SetupScadenze(ByVal drF As DataRow)
        ' datFine starts as Nothing, which is DateTime.MinValue. addGiorni accumulates extra days
        ' across all installments.
        Dim dat As DateTime, datFine As DateTime = Nothing, addGiorni As Int32 = 0
        IsScadenze = False
        ' Due dates are computed only for FAT and FATPRO. Every other type leaves IsScadenze False
        ' and disables GroupScadenze.
        If TipoFatturaID = "FAT" Or TipoFatturaID = "FATPRO" Then
            drF.EndEdit()
            For i As Int16 = 1 To 3
                ' Slots whose RicBanca is 0 are cleared before recomputing. Slots with a bank
                ' receipt keep their stored date and amount.
                If drF("RicBanca" & i) = 0 Then
                    drF("ScadData" & i) = DBNull.Value : drF("Scad" & i) = 0
                End If
            Next
            drF("RicevutaID") = "-"
            drTPag = DsFatture1.TabPagamenti.FindByID(drF("PagamentoID"))
            If Not drF("PagamentoID") = "-" Then
                If Not drTPag Is Nothing Then
                    If drTPag("Scadenze#") > 0 Then
                        For i As Int16 = 1 To drTPag("Scadenze#")
                            ' Each due date is the invoice date plus GiorniScad for that
                            ' installment, plus any days already added to earlier ones.
                            dat = CType(drF("Data"), DateTime).AddDays(drTPag("GiorniScad" & i) + addGiorni)
                            If drTPag("FineMese") Then
                                ' With FineMese, a due date in the same month as the previous one
                                ' is pushed 30 days later, and that shift carries into later
                                ' installments. Example: an invoice dated the 1st with GiorniScad1
                                ' = 0 and GiorniScad2 = 10. The second date falls in the same
                                ' month, gets 30 more days, and moves to the next month.
                                If Not datFine = Nothing Then
                                    If dat.Month = datFine.Month Then
                                        addGiorni += 30
                                        dat = dat.AddDays(30)
                                    End If
                                End If
                                ' The date is then moved to the last day of its month, and that
                                ' end date becomes the reference for the next installment.
                                Dim dayN As Integer = Date.DaysInMonth(dat.Year, dat.Month)
                                dat = New Date(dat.Year, dat.Month, dayN)
                                datFine = dat
                            End If
                            drF("ScadData" & i) = dat
                        Next
                        IsScadenze = True
                        drF("RicevutaID") = drTPag("RicevutaID")
                    End If
                Else
                    ' The customer name is cut to 24 characters for the message. For isFattDiretta
                    ' the message also goes to msgBloccoFattDiretta, and not only to the warning
                    ' list.
                    Dim RagioneSoc As String = drF("RagioneSoc")
                    RagioneSoc = RagioneSoc.Substring(0, Min(24, RagioneSoc.Length))
                    Dim msgError As String = RagioneSoc & ": ZahlungID """ & drF("PagamentoID") & """ in der Tabelle Zahlungen nicht vorhanden!"
                    If isFattDiretta Then
                        msgAvvisoFattDiretta.Add("! " & msgError)
                        msgBloccoFattDiretta.Add("! " & msgError)
                    Else
                        MessageBox.Show(msgError, "Kontrolle der Zahlungsbedingung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        End If

        ' GroupScadenze is enabled only when a payment with at least one installment produced due
        ' dates.
        If IsScadenze Then
            GroupScadenze.Enabled = True
        Else
            GroupScadenze.Enabled = False
        End If
    End Sub
End Class
