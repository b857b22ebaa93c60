' Handles the order form's context menus, carrying the header discount into the detail rows,
' choosing between list and order prices, and checking and saving an order. Saving runs in this
' order: Salva checks the VAT codes and accounts, optionally reorders the detail rows, then
' persists through UpdateOrdini and may print. UpdateRiferimentoOfferta keeps linked offers and
' their lines in step with the order's row states. The methods share the DsOrdini1 dataset and
' SqlConn, together with the three form fields declared here.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports TabVendite.TabVenduto
Imports GetPrezzi.GetPrezzi
Imports CliForQuery
Imports EmailPdfDoc.EmailPdfDoc

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Language code for prompts: "Ita" and "Deu" pick Italian or German text, and any other value
    ''' falls back to English.
    ''' </summary>
    Private VarCulture As String
    ''' <summary>
    ''' The previous header discount as a fraction (20% is stored as 0.2), used to tell which detail
    ''' rows still carry the old header discount.
    ''' </summary>
    Private SaveSconto As Single
    ''' <summary>
    ''' VAT and account mode: "A" takes the values from the Modelli record, "T" resolves the account
    ''' through TabAttribConti, and any other value skips the check in Salva.
    ''' </summary>
    Private TipoAttribIvaConti As String

    ''' <summary>
    ''' Rejecting non-numeric text cancels validation, so focus stays in the box and neither the
    ''' detail rows nor SaveSconto change.
    ''' </summary>
    Private Sub txbSconto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbSconto.Validating
        '-------------------------------------------------------------------------
        ' gestione immissione solo valori numerici
        '-------------------------------------------------------------------------
        If Not IsNumeric(txbSconto.Text) Then
            e.Cancel = True
            Exit Sub
        End If

        '-------------------------------------------------------------------------
        ' riporto lo sconto nelle righe dell'ordine
        '-------------------------------------------------------------------------
        If DataGridOrdiniDetail.Enabled Then
            ' The detail handlers are detached so that the bulk update below does not fire
            ' per-column recalculation; they are attached again once the loop ends.
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanging)
            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanged)
            RemoveHandler DsOrdini1.OrdiniDetail.RowChanged, New DataRowChangeEventHandler(AddressOf TblDetail_RowChanged)

            For Each rDetail As DataRow In DsOrdini1.OrdiniDetail.Rows
                ' il row state non puo' essere delete
                If rDetail.RowState <> DataRowState.Deleted Then
                    ' se il prezzo è impostato a 0 non posso calcolare lo sconto
                    If rDetail("Prezzo") <> 0 Then
                        ' se il valore originale dello sconto e' uguale a quello salvato nell'ex-textbox
                        ' allora modifico lo sconto e l'importo
                        If CSng(rDetail("Sconto")) = SaveSconto Then
                            ' Only rows whose discount still equals the old header value are
                            ' updated, so discounts edited by hand on a single row are kept.
                            ' Example: Prezzo 10, Quantita 3 and input "20" give Sconto 0.2 and
                            ' Importo Round(10 * 0.8 * 3, 2) = 24.00.
                            rDetail("Sconto") = CType(txbSconto.Text, Single) / 100
                            rDetail("Importo") = CType(Math.Round(rDetail("Prezzo") * (1 - CType(rDetail("Sconto"), Double)) * rDetail("Quantita"), 2), Decimal)
                        End If
                    End If
                End If
            Next

            AddHandler DsOrdini1.OrdiniDetail.RowChanged, New DataRowChangeEventHandler(AddressOf TblDetail_RowChanged)
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanged)
            AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanging)

            ' Totals are recomputed once after all the rows are updated, and the toolbar button is
            ' enabled because the order now has changes.
            Totali(True)
            ToolBarButton1.Enabled = True
        End If

        ' SaveSconto is updated even when the grid is disabled, so the next edit compares rows
        ' against the value just entered.
        SaveSconto = CType(txbSconto.Text, Single) / 100
    End Sub

    Private Sub LinkLabCliente_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabCliente.LinkClicked
        ApriBloccoNote()
    End Sub

    ''' <summary>
    ''' An empty client box leaves the ID at 0, and the overload then opens nothing.
    ''' </summary>
    Private Sub ApriBloccoNote()
        Dim CliForID As Integer = 0
        Dim CliForName As String = ""

        If txbClienteID.Text <> "" Then
            CliForID = CInt(txbClienteID.Text)
            CliForName = LinkLabCliente.Text
        End If

        ApriBloccoNote(CliForID, CliForName)
    End Sub

    Private Sub ApriBloccoNote(ByVal BloccoNoteCliForID As Integer, ByVal BloccoNoteLabCliente As String)
        If BloccoNoteCliForID <> 0 Then
            ' The notes window is created late-bound as Object and shown without an owner; the
            ' "Clienti" type selects client notes.
            Dim obj As Object = New CliForQuery.CliForNote("Elriren") With {
                .CliForTyp = "Clienti",
                .CliForCaption = "",
                .CliForID = BloccoNoteCliForID,
                .CliForName = BloccoNoteLabCliente
            }
            obj.Show()
        End If
    End Sub

    ''' <summary>
    ''' The menu is rebuilt on every popup. The "mark as done" item appears only for an order that
    ''' is not yet Evaso and has a non-null BollaID greater than 0.
    ''' </summary>
    Private Sub ContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuOrdini.Popup
        Dim drv As DataRowView = CType(bmTblMain.Current, DataRowView)

        ContextMenuOrdini.MenuItems.Clear()
        ContextMenuOrdini.MenuItems.Add("Bestellung anzeigen", New EventHandler(AddressOf Edita))
        ContextMenuOrdini.MenuItems.Add("Bestellung löschen", New EventHandler(AddressOf Cancella))
        If drv IsNot Nothing Then
            If Not CBool(drv("Evaso")) Then
                If drv("BollaID") IsNot DBNull.Value Then
                    If drv("BollaID") > 0 Then
                        ContextMenuOrdini.MenuItems.Add("Bestellung als erledigt markieren", New EventHandler(AddressOf ChiudiOrdine))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ContextDetail_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextDetail.Popup
        ContextDetail.MenuItems.Clear()
        ' A detached row offers the article search for its ModID. An attached row offers the price
        ' choices only when it has column errors but no row error, which is the state price
        ' checking leaves on the Prezzo column.
        Dim drView As DataRowView = CType(Me.BindingContext(DataViewOrdiniDetail).Current, DataRowView)
        Dim dr As DataRow = drView.Row

        If dr.RowState = DataRowState.Detached Then
            If dr("ModID") IsNot DBNull.Value Then
                Dim ModID As String = CStr(dr("ModID"))
                ContextDetail.MenuItems.Add("Alle Artikel '" & ModID & "' anzeigen", New EventHandler(AddressOf CercaSubSelArt))
            End If
        Else
            If dr.HasErrors And dr.RowError = "" Then
                ContextDetail.MenuItems.Add("Listenpreis anwenden", New EventHandler(AddressOf SetPrezzoListino))
                ContextDetail.MenuItems.Add("Listenpreis anwenden (alle Zeilen)", New EventHandler(AddressOf SetPrezzoListino))
                ContextDetail.MenuItems.Add("Bestellpreis beibehalten", New EventHandler(AddressOf SetPrezzoOrdine))
                ContextDetail.MenuItems.Add("Bestellpreis beibehalten (alle Zeilen)", New EventHandler(AddressOf SetPrezzoOrdine))
            End If
        End If
    End Sub

    Private Sub CercaSubSelArt(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bmDetail As BindingManagerBase = Me.BindingContext(DataViewOrdiniDetail)
        Dim drView As DataRowView = CType(bmDetail.Current, DataRowView)
        Dim dr As DataRow = drView.Row
        Dim ModID As String = CStr(dr("ModID"))

        ' When the article search reports True, the pending edit of the current detail row is
        ' cancelled.
        If CercaSubArt(ModID, "") Then
            'Annullo le modifiche apportate al record
            bmDetail.CancelCurrentEdit()
        End If
    End Sub

    Private Sub SetPrezzoListino(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim SetTuttiPrezzi As Boolean = False

        ' The menu index depends on the order in which ContextDetail_Popup adds its items: index 1
        ' is the "all rows" list-price item, and index 0 applies to the current row only.
        If CType(sender, MenuItem).Index = 1 Then
            SetTuttiPrezzi = True
        End If

        ' A fresh price engine is set up here; GetPrezzoListino relies on GetP being configured
        ' before it is called.
        GetP = New GetPrezzi.GetPrezzi
        GetP.ConnStr = SqlConn.ConnectionString
        GetP.ChkZeroInSammel = True

        If SetTuttiPrezzi Then
            For Each drv As DataRowView In DataViewOrdiniDetail
                Dim dr As DataRow = drv.Row
                dr("Prezzo") = GetPrezzoListino(dr)
                ' Clearing the Prezzo column error removes the condition that makes
                ' ContextDetail_Popup offer the price choices for this row.
                dr.SetColumnError("Prezzo", "")
            Next
        Else
            Dim drView As DataRowView = CType(Me.BindingContext(DataViewOrdiniDetail).Current, DataRowView)
            Dim dr As DataRow = drView.Row
            dr("Prezzo") = GetPrezzoListino(dr)
            dr.SetColumnError("Prezzo", "")
        End If
    End Sub

    ''' <summary>
    ''' The lookup key comes from the row's control code, model, measure and colour together with
    ''' the client's price list. The A1 price is returned when CheckPrezziA1 is checked, and the
    ''' normal price otherwise.
    ''' </summary>
    Private Function GetPrezzoListino(ByVal dr As DataRow) As Decimal
        Dim Prezzo As Decimal

        GetP.PrezziKeys.CodControl = dr("CodControl").ToString
        GetP.PrezziKeys.TabID = CliForListino
        GetP.PrezziKeys.ModID = dr("ModID").ToString
        GetP.PrezziKeys.MisID = dr("MisID").ToString
        GetP.PrezziKeys.ColID = dr("ColID").ToString
        GetP.ChkCompoInAllMisure = CompoInAllMisure
        GetP.Prezzi()

        If CheckPrezziA1.Checked Then
            Prezzo = GetP.PrezziImporti.PrezzoA1
        Else
            Prezzo = GetP.PrezziImporti.Prezzo
        End If

        Return Prezzo
    End Function

    Private Sub SetPrezzoOrdine(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim SetTuttiPrezzi As Boolean = False

        ' Index 3 is the "all rows" keep-order-price item. Keeping the order price only clears the
        ' Prezzo column errors and leaves the stored price unchanged.
        If CType(sender, MenuItem).Index = 3 Then
            SetTuttiPrezzi = True
        End If

        If SetTuttiPrezzi Then
            For Each drv As DataRowView In DataViewOrdiniDetail
                Dim dr As DataRow = drv.Row()
                dr.SetColumnError("Prezzo", "")
            Next
        Else
            Dim drView As DataRowView = CType(Me.BindingContext(DataViewOrdiniDetail).Current, DataRowView)
            Dim dr As DataRow = drView.Row
            dr.SetColumnError("Prezzo", "")
        End If
    End Sub

    ''' <summary>
    ''' Each action needs at least one order in the list, and it proceeds only if RetriveOrdine
    ''' loads the current one.
    ''' </summary>
    Private Sub Edita(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            If RetriveOrdine() Then
                IsInEditInputMode = True
                SetupControlsEnableState(True)
            End If
        End If
    End Sub

    Private Sub Cancella(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            If RetriveOrdine() Then
                IsInEditInputMode = True
                If DeleteOrdini() Then
                    SetupControlsEndEdit()
                End If
            End If
        End If
    End Sub

    Private Sub ChiudiOrdine(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            ' Closing an order is allowed only while the "all" filter is selected; otherwise a
            ' warning is shown and nothing changes.
            If Not RadioAll.Checked Then
                Dim Caption As String = "Bestellung schließen"
                Dim ErrMessage As String = "Um eine Bestellung als erledigt zu markieren, müssen Sie die Option ""alle"" wählen"
                MessageBox.Show(ErrMessage, Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If RetriveOrdine() Then
                IsInEditInputMode = True
                If ChiusoOrdini() Then
                    SetupControlsEndEdit()
                End If
            End If
        End If
    End Sub

    Private Function Esci() As Boolean
        Dim EsciRisp As Boolean = True

        ' Committing the pending edit first lets GetChanges see a half-finished edit. Only
        ' OrdiniDetail changes trigger the prompt.
        bmTblMain.EndCurrentEdit()

        If DsOrdini1.OrdiniDetail.GetChanges() IsNot Nothing Then
            Dim Message As String
            Dim Caption As String

            Select Case VarCulture
                Case "Ita"
                    Message = "Le modifiche andranno perse! Continuare?"
                    Caption = "chiudi " & Text
                Case "Deu"
                    Message = "Änderungen gehen verloren, fortfahren?"
                    Caption = Text & " schliessen"
                Case Else
                    Message = "Changes will be lost! Continue?"
                    Caption = "Close " & Text
            End Select

            ' No is the default button, and answering No returns False so the caller keeps the
            ' form open.
            If MessageBox.Show(Message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                EsciRisp = False
            End If
        End If

        Return EsciRisp
    End Function

    ''' <summary>
    ''' Returns True when any detail row would push the order past its limit of distinct VAT codes
    ''' or accounts; each offending row receives a RowError.
    ''' </summary>
    Private Function EccedenzaIvaIDConti() As Boolean
        Dim ErrIva As Boolean = False
        Dim drAttribConto As DataRow
        Dim ContoIvaID As Object = DBNull.Value

        ' In mode "T", the TabAttribConti row with TipoAttrib "-" supplies the fallback account.
        ' If several such rows exist, the last one wins.
        If TipoAttribIvaConti = "T" Then
            For Each drAttribConto In DsOrdini1.TabAttribConti.Rows
                If drAttribConto("TipoAttrib") = "-" Then
                    ContoIvaID = drAttribConto("ContoID")
                End If
            Next
        End If


        Dim ArrIvaID As New ArrayList
        Dim ArrContoID As New ArrayList
        Dim DefIvaID As String = Cfg.ReadCfg("DefIvaID")
        Dim DefNoIvaID As String = Cfg.ReadCfg("DefNoIvaID")

        Dim QueryModelli As String = "SELECT Gruppo, ForID, IvaID, ContoID " & _
                        "FROM Modelli " & _
                        "WHERE (ID = @ID)"

        Dim sqlcmd As New SqlCommand(QueryModelli, SqlConn)
        sqlcmd.Parameters.Add("@ID", SqlDbType.NVarChar)

        Dim HashTipoAttrib As New Hashtable
        HashTipoAttrib.Add("F", "ForID")
        HashTipoAttrib.Add("M", "ModID")
        HashTipoAttrib.Add("G", "Gruppo")

        ' The connection stays open for the whole loop and each row's reader is closed right away,
        ' because a connection can have only one open reader.
        SqlConn.Open()
        For Each drD As DataRow In DsOrdini1.OrdiniDetail.Rows
            If drD.RowState = DataRowState.Deleted Then
                ' Deleted rows have their old error cleared and are not counted. Rows whose
                ' control code marks them as text are skipped too.
                drD.RowError = ""
            Else
                Dim CodControl As String = CStr(drD("CodControl"))
                Dim CodC As New Config.CodControl(CodControl)

                If Not CodC.CodTesto Then
                    Dim IvaID As Object = DBNull.Value
                    Dim Gruppo As Object = DBNull.Value
                    Dim ForID As Object = DBNull.Value
                    Dim ContoID As Object = DBNull.Value

                    If TipoAttribIvaConti = "T" Then
                        ' In mode "T", an account assigned to the model ("M") takes priority. The
                        ' Modelli lookup runs only when no such account is found.
                        ContoID = GetContoByModForGruppo(HashTipoAttrib, "M", drD("ModID"))
                    End If

                    If ContoID Is DBNull.Value Then
                        sqlcmd.Parameters(0).Value = drD("ModID")

                        Dim sqldr As SqlDataReader = sqlcmd.ExecuteReader(CommandBehavior.SingleRow)
                        sqldr.Read()

                        If sqldr.HasRows Then
                            Gruppo = sqldr("Gruppo")
                            ForID = sqldr("ForID")

                            If TipoAttribIvaConti = "A" Then
                                IvaID = sqldr("IvaID")
                                ContoID = sqldr("ContoID")
                            End If
                        End If
                        sqldr.Close()
                    End If

                    ' If the model gives no account in mode "T", the code tries the supplier
                    ' ("F"), then the group ("G"), then the "-" fallback. The first non-null
                    ' account is kept.
                    If ContoID Is DBNull.Value And TipoAttribIvaConti = "T" Then

                        If ContoID Is DBNull.Value And ForID IsNot DBNull.Value Then
                            ContoID = GetContoByModForGruppo(HashTipoAttrib, "F", ForID)
                        End If

                        If ContoID Is DBNull.Value Then
                            ContoID = GetContoByModForGruppo(HashTipoAttrib, "G", Gruppo)
                        End If

                        If ContoID Is DBNull.Value Then
                            ContoID = ContoIvaID
                        End If
                    End If

                    ' ErrIva is ORed after the call, so every row is still checked and marked
                    ' after the first error.
                    ErrIva = SubEccedenzaIvaConti(drD, ArrIvaID, ArrContoID, IvaID, ContoID, CodControl, DefIvaID, DefNoIvaID) Or ErrIva
                End If
            End If
        Next

        SqlConn.Close()

        Return ErrIva
    End Function

    ''' <summary>
    ''' The hashtable maps the attribute letter to the TabAttribConti column to compare against. The
    ''' first matching row's ContoID is returned, or DBNull if none matches.
    ''' </summary>
    Private Function GetContoByModForGruppo(ByVal hashTipoAttrib As Hashtable, ByVal TipoAttrib As String, ByVal ValueAttrib As Object) As Object
        For Each drM As DataRow In DsOrdini1.TabAttribConti.Rows
            If drM("TipoAttrib") = TipoAttrib Then
                If drM(CStr(hashTipoAttrib.Item(TipoAttrib))) = ValueAttrib Then
                    Return drM("ContoID")
                End If
            End If
        Next

        Return DBNull.Value
    End Function

    Private Function SubEccedenzaIvaConti(ByRef drD As DataRow, ByRef ArrIvaID As ArrayList, ByRef ArrContoID As ArrayList, ByVal IvaID As Object, ByVal ContoID As Object, ByVal CodControl As String, ByVal DefIvaID As String, ByVal DefNoIvaID As String) As Boolean
        Dim ErrIva As Boolean = False
        Dim PosIvaID As Integer
        Dim PosContoID As Integer
        Dim MaxIva As Integer = 2
        Dim MaxConto As Integer = 2

        ' A missing VAT code defaults to DefNoIvaID for VAT-exempt articles and to DefIvaID
        ' otherwise, so every row counts toward the VAT limit.
        If IvaID Is DBNull.Value Then
            Dim CodC As New Config.CodControl(CodControl)
            If CodC.ArticoloEsclusoIva Then
                IvaID = DefNoIvaID
            Else
                IvaID = DefIvaID
            End If
        End If

        'Aggiungo IvaID all'ArrIvaID se già non è presente
        If Not ArrIvaID.Contains(IvaID) Then
            ArrIvaID.Add(IvaID)
            PosIvaID = ArrIvaID.Count - 1
        Else
            PosIvaID = ArrIvaID.IndexOf(IvaID)
        End If

        ' ArrIvaID and ArrContoID collect distinct values across all the rows of one check, so at
        ' most three distinct values (positions 0 to 2) are accepted. Example: codes A, B, C and D
        ' put D at position 3, and that row receives an error listing A to D on separate lines. A
        ' later row reusing D also gets position 3 and is flagged.
        If PosIvaID > MaxIva Then
            Dim IvaIDMsg As New Text.StringBuilder
            For Each IvaI As String In ArrIvaID
                IvaIDMsg.Append(Chr(13) & Chr(10) & IvaI)
            Next

            drD.RowError = BelvevikMsg.ErrMaxIva & IvaIDMsg.ToString
            ErrIva = True
        End If

        ' A null account leaves the position at 0, so rows without an account never raise the
        ' account error.
        PosContoID = 0
        If ContoID IsNot DBNull.Value Then
            'Aggiungo ContoID all'ArrContoID se già non è presente
            If Not ArrContoID.Contains(ContoID) Then
                ArrContoID.Add(ContoID)
                PosContoID = ArrContoID.Count - 1
            Else
                PosContoID = ArrContoID.IndexOf(ContoID)
            End If
        End If

        If PosContoID > MaxConto Then
            Dim ContoIDMsg As New Text.StringBuilder
            For Each ContoI As String In ArrContoID
                ContoIDMsg.Append(Chr(13) & Chr(10) & ContoI)
            Next

            drD.RowError = BelvevikMsg.ErrMaxConti & ContoIDMsg.ToString
            ErrIva = True
        End If

        Return ErrIva
    End Function

    Private Sub Salva()
        Dim EsciRisp As Boolean
        ' A failed VAT or account check aborts the save before anything is reordered or written.
        If TipoAttribIvaConti = "A" Or TipoAttribIvaConti = "T" Then
            If EccedenzaIvaIDConti() Then
                Exit Sub
            End If
        End If

        ' The configuration flag only enables the question; the default answer is No, which skips
        ' the reordering.
        EsciRisp = CBool(Cfg.ReadCfg("OrdLikeIxsatra"))
        If EsciRisp Then
            Dim Message As String = "Die Einstellung ""Zeilen einordnen wie in Simo Ixsatra"" ist aktiviert. Soll diese Einstellung angewendet werden?"
            Dim Caption As String = "Bestellung Speichern"
            If MessageBox.Show(Message, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                EsciRisp = False
            End If
        End If

        If Not IsInEditMode And EsciRisp Then
            ' For a new order, the rows are rebuilt from a copy. Rows with both a measure and a
            ' colour come first, sorted by colour, measure, group and model, and all other rows
            ' follow in ID order. Every rebuilt row enters the table in the Added state.
            Dim myTbl As DataTable = DsOrdini1.OrdiniDetail.Copy()
            DsOrdini1.OrdiniDetail.Clear()
            myTbl.DefaultView.Sort = "ColID, MisID, Gruppo, ModID"
            For Each drv As DataRowView In myTbl.DefaultView

                Dim CodC As New Config.CodControl(CStr(drv("CodControl")))
                If CodC.ArtMisura AndAlso CodC.ArtColore Then
                    Dim drGrouped As DataRow = DsOrdini1.OrdiniDetail.NewRow
                    drGrouped.ItemArray = drv.Row.ItemArray
                    DsOrdini1.OrdiniDetail.Rows.Add(drGrouped)
                End If
            Next

            myTbl.DefaultView.Sort = "ID"
            For Each drv As DataRowView In myTbl.DefaultView
                Dim CodC As New Config.CodControl(CStr(drv("CodControl")))
                If Not (CodC.ArtMisura And CodC.ArtColore) Then
                    Dim drNotGrouped As DataRow = DsOrdini1.OrdiniDetail.NewRow
                    drNotGrouped.ItemArray = drv.Row.ItemArray
                    DsOrdini1.OrdiniDetail.Rows.Add(drNotGrouped)
                End If
            Next

            myTbl.Dispose()
        End If

        If Not TblsError() Then
            If UpdateOrdini() Then
                Dim OrdNoPrtAfterSave As Boolean = CBool(Cfg.ReadCfg("OrdNoPrtAfterSave"))
                Dim OrdCreatePDFonSave As Boolean = CBool(Cfg.ReadCfg("OrdCreatePDFonSave"))

                ' The order is printed unless printing after save is turned off, but creating a
                ' PDF on save forces the print path anyway. The print form gets its own merged
                ' copy of the order and its lines.
                If Not OrdNoPrtAfterSave Or OrdCreatePDFonSave Then
                    Dim obj As New OrdiniStampa()
                    obj.DsOrdini1.Merge(CType(DsOrdini1.Ordini, DataTable))
                    obj.DsOrdini1.Merge(CType(DsOrdini1.OrdiniDetail, DataTable))
                    obj.PrintDirect(SelectedOrdineID)
                End If

                ' The form leaves edit mode only after a successful update. A failed check or
                ' update keeps the edit open.
                SetupControlsEndEdit()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each changed order line links to its offer line: an added line sets the offer line's RifID
    ''' to the order ID, a deleted line resets it to 0, and a modified line leaves it unchanged.
    ''' </summary>
    Private Sub SettaPosizioniOffertaRifID(ByVal TblOrdiniDetailChanges As DataTable, ByVal OrdineID As Integer)
        For Each drOD As DataRow In TblOrdiniDetailChanges.Rows
            Dim drOffD_ID As Integer

            If drOD.RowState = DataRowState.Deleted Then
                ' Deleted rows expose their values only through the Original version.
                drOffD_ID = CInt(drOD("OffDetailID", DataRowVersion.Original))
            Else
                drOffD_ID = CInt(drOD("OffDetailID", DataRowVersion.Current))
            End If

            If drOffD_ID > 0 Then
                Dim drOffD As DataRow = DsOrdini1.OfferteDetail.FindByID(drOffD_ID)

                If drOffD IsNot Nothing Then
                    If drOD.RowState = DataRowState.Added Then
                        drOffD("RifID") = OrdineID
                    ElseIf drOD.RowState = DataRowState.Deleted Then
                        drOffD("RifID") = 0
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' An offer counts as done when the number of order lines taken from it equals the number of
    ''' its lines with RifID 0, and that number is greater than zero. Example: 3 order lines from
    ''' offer 12 and 3 offer lines with RifID 0 mark it done.
    ''' </summary>
    Private Sub SettaOffertaEvasa(ByVal drOff As DataRow, ByVal drMainRowState As DataRowState)
        Dim OffID As Integer = CInt(drOff("ID"))
        Dim OffEvasa As Boolean = False

        Dim FilterO As String
        FilterO = "OffID = " & OffID
        Dim dvO As New DataView(DsOrdini1.OrdiniDetail)
        dvO.RowFilter = FilterO

        Dim FilterOD As String = "OffertaID = " & OffID & " AND " & _
                "RifID = 0"
        Dim dvOD As New DataView(DsOrdini1.OfferteDetail)
        dvOD.RowFilter = FilterOD

        If dvO.Count = dvOD.Count Then
            If dvOD.Count > 0 Then
                OffEvasa = True
            End If
        End If

        ' Evaso is written only when it differs, so unchanged offers are not flagged as modified.
        If CBool(drOff("Evaso")) <> OffEvasa Then
            drOff("Evaso") = OffEvasa
        End If
    End Sub

    Private Function UpdateRiferimentoOfferta(ByVal drMain As DataRow, ByVal TblOrdiniDetailChanges As DataTable, ByVal drMainRowState As DataRowState) As String
        Dim ErrMessage As String = ""
        Dim MainID As Integer = -1
        If drMainRowState = DataRowState.Deleted Then
            ' A deleted order's ID can only be read from its Original version.
            MainID = CInt(drMain("ID", DataRowVersion.Original))
        Else
            MainID = CInt(drMain("ID"))
        End If

        If MainID > -1 Then

            If DsOrdini1.Offerte.Rows.Count > 0 Then
                Try
                    ' For a new order, the done state is computed before the line links are set.
                    ' For a deleted order, the links are reset first and the done state is
                    ' computed afterwards.
                    If drMainRowState = DataRowState.Added Then
                        For Each drOff As DataRow In DsOrdini1.Offerte.Rows
                            drOff("OrdineID") = MainID

                            SettaOffertaEvasa(drOff, drMainRowState)
                        Next

                        SettaPosizioniOffertaRifID(TblOrdiniDetailChanges, MainID)
                    ElseIf drMainRowState = DataRowState.Deleted Then
                        SettaPosizioniOffertaRifID(TblOrdiniDetailChanges, MainID)

                        For Each drOff As DataRow In DsOrdini1.Offerte.Rows
                            drOff("OrdineID") = 0

                            SettaOffertaEvasa(drOff, drMainRowState)
                        Next
                    Else
                        For Each drOff As DataRow In DsOrdini1.Offerte.Rows
                            SettaOffertaEvasa(drOff, drMainRowState)
                        Next

                        SettaPosizioniOffertaRifID(TblOrdiniDetailChanges, MainID)
                    End If

                    ' Both offer tables are saved here. Any exception is turned into text appended
                    ' to the result, so an empty string means success.
                    OfferteTableAdapter1.Update(DsOrdini1.Offerte)
                    OfferteDetailTableAdapter1.Update(DsOrdini1.OfferteDetail)
                Catch ex As Exception
                    ErrMessage &= vbNewLine & "UpdateRiferimentoOfferta(): " & ex.Message
                End Try
            End If
        End If

        Return ErrMessage
    End Function

    Private Function UpdateOrdini() As Boolean
        Dim UpdateRisp As Boolean
        ' GetChanges returns Nothing when there are no detail changes, which is why the copy is
        ' disposed only when it exists.
        Dim TblOrdiniDetailChanges As DataTable = DsOrdini1.OrdiniDetail.GetChanges

        UpdateRisp = UpdateOrdini(Nothing, TblOrdiniDetailChanges)

        If TblOrdiniDetailChanges IsNot Nothing Then
            TblOrdiniDetailChanges.Dispose()
        End If

        Return UpdateRisp
    End Function

End Class
