' Validates the header fields of the document being edited, passes a header discount down to the
' detail lines, builds the context menus of the list and the detail grid, and runs the save path.
' Editing starts through Edita or Cancella, which load the current header row with RetriveBolle
' before enabling controls or deleting. Salva checks how many VAT codes and accounts the document
' uses, then checks table errors and writes changes with UpdateBolle. After that it may print and
' may close the customer's open parts. SaveSconto, GetP, MagActive and ArchActive are form state
' shared between these handlers and other parts of the class.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.Math

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Previous header discount as a fraction (10% is 0.1). Detail lines whose Sconto still equals
    ''' it are treated as following the header, and they are updated when the header discount
    ''' changes.
    ''' </summary>
    Private SaveSconto As Single ' 16.4.08
    ''' <summary>
    ''' Cleared when CheckMagaz is ticked and reloaded from the configuration when it is unticked.
    ''' </summary>
    Private ArchActive As Boolean
    ''' <summary>
    ''' Set to True once Edita or Cancella has loaded a document.
    ''' </summary>
    Private IsInEditInputMode As Boolean
    ''' <summary>
    ''' Toggled together with ArchActive by CheckMagaz.
    ''' </summary>
    Private MagActive As Boolean ' 15.2.2011
    ''' <summary>
    ''' "A" takes both the VAT code and the account from the Modelli row of each article. "T" looks
    ''' the account up in TabAttribConti by model, then supplier, then group, and finally the "-"
    ''' default row.
    ''' </summary>
    Private TipoAttribIvaConti As String ' 31.07.2020 Attribuzione Iva e ContoID per TipoDoc
#Region "Component"
    Friend WithEvents ContextMenuBolle As System.Windows.Forms.ContextMenu
#End Region

#Region "Variables"
    ''' <summary>
    ''' Customer whose open parts may be closed after saving; -1 means there is none, so Salva asks
    ''' nothing.
    ''' </summary>
    Private PartiCliID As Integer ' 05.02.2010
#End Region

    ''' <summary>
    ''' Rejects text that is not a date, then keeps the date within the DateTimeDa–DateTimeA range.
    ''' When the date falls outside, it restores the stored row date and shows a message. For
    ''' PRETRASP documents it also checks the number/date pair through DocNumLibero.
    ''' </summary>
    Private Sub txbDocData_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbDocData.Validating
        If IsDate(txbDocData.Text) Then
            '-----------------------------------------
            Dim drfC As DataRow = CType(bmTblMain.Current, DataRowView).Row
            ' Extra text appended to the error when a new document collides with an existing one.
            Dim MsgMagazAggiorn As String = ""
            '-----------------------------------------------
            ' Controllo se data comunque inserita è compresa tra data Da-A
            '-----------------------------------------------
            ' Attenzione:
            ' riprendendo un documento archiviato, la data di questo è quella presente sul db archiviato
            ' oppure sul db principale se non è archiviato
            '------------------------------------------------------------------------------------------------------------
            Dim NewDate As Date = txbDocData.Text
            ' Compare below zero means earlier than the lower bound, and above zero means later
            ' than the upper bound, so both ends are accepted.
            If DateTime.Compare(NewDate, DateTimeDa.Value) < 0 Or DateTime.Compare(NewDate, DateTimeA.Value) > 0 Then
                Dim Msg() As String = {"Die Eingabe muss zwischen " & DateTimeDa.Value.ToShortDateString & " und " _
                    & DateTimeA.Value.ToShortDateString & " liegen!", "Datumkontrolle"}
                e.Cancel = True
                ' Reverts the textbox to the value still held in the bound row, so the cancelled
                ' focus change leaves the original date visible.
                txbDocData.Text = CDate(drfC("Data")).ToString
                MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            '----------------------------------
            ' Se numerazione/data libera
            '----------------------------------
            If TipoBollaID = "PRETRASP" Then ' 15.2.08
                Dim DocNumLibero As DocDataNumLibero.DocDataNumLibero
                DocNumLibero = New DocDataNumLibero.DocDataNumLibero(SqlConn.ConnectionString, "Bolle")
                DocNumLibero.VarCulture = VarCulture
                DocNumLibero.DescDocumento = labDocTipo.Text
                ' Result 0 clears the date error, 1 marks the number field, and 2 to 4 report an
                ' existing document.
                Select Case DocNumLibero.ChkNumDataLibero(drfC.RowState, CInt(txbDocNum.Text), CDate(txbDocData.Text), "", True, FattProgUnivoco)
                    Case 0
                        ErrorProvider1.SetError(txbDocData, "")
                    Case 1 ' Non esiste la data
                        ErrorProvider1.SetError(txbDocNum, DocNumLibero.ErrMessage)
                    Case 2, 3, 4 ' Esiste già il documento 
                        ' A row with an Original version already exists in the database, so the
                        ' conflicting date is refused. A new row only gets a warning, since its
                        ' date is changed automatically on save.
                        If drfC.HasVersion(DataRowVersion.Original) Then
                            e.Cancel = True
                            txbDocData.Text = CDate(drfC("Data")).ToString
                        Else
                            MsgMagazAggiorn = VB.vbCrLf & "Wenn Sie fortfahren, wird das Datum beim Speichern autom.geändert"
                        End If
                        ErrorProvider1.SetError(txbDocData, DocNumLibero.ErrMessage & MsgMagazAggiorn)
                End Select
                ' Warnings are shown on the number field only when no error message was produced.
                If DocNumLibero.ErrMessage = "" Then
                    ErrorProvider1.SetError(txbDocNum, DocNumLibero.WarnMessage)
                End If
                '--------------------------------------------------------------------------------------------------------------
            End If
        Else
            ' Cancelling keeps focus in the date box until a valid date is typed.
            e.Cancel = True
            MsgBox("kein Dokumentdatum")
        End If
        '-----------------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Text that is not numeric keeps focus in the box. When the detail grid is editable, each
    ''' non-deleted priced line whose discount equals the previous header discount takes the new
    ''' discount, and its amount is recomputed.
    ''' </summary>
    Private Sub txbSconto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbSconto.Validating
        If Not IsNumeric(txbSconto.Text) Then
            e.Cancel = True
        Else
            If DataGridBolleDetail.Enabled Then
                '-------------------------------------------------------------
                RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                RemoveHandler DsBolle1.BolleDetail.RowChanged, AddressOf TblDetail_RowChanged
                '----------------------------------------
                Dim dr As DataRow
                For Each dr In DsBolle1.BolleDetail.Rows
                    If dr.RowState <> DataRowState.Deleted Then
                        ' Lines with a zero price keep their discount.
                        If dr("Prezzo") <> 0 Then
                            If CSng(dr("Sconto")) = SaveSconto Then
                                dr("Sconto") = CSng(txbSconto.Text) / 100
                                ' Example: Prezzo 20, Quantita 3 and a new Sconto of 15 give 20 ×
                                ' 0.85 × 3 = 51.00, rounded to two decimals.
                                dr("Importo") = CDec(Math.Round(dr("Prezzo") * (1 - CDbl(dr("Sconto"))) * CDbl(dr("Quantita")), 2))
                            End If
                        End If
                    End If
                Next
                AddHandler DsBolle1.BolleDetail.RowChanged, AddressOf TblDetail_RowChanged
                AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                Totali(True)
            End If
            ' Stored after the loop so the comparison above still uses the old discount; the text
            ' 15 is saved as 0.15.
            SaveSconto = CSng(txbSconto.Text) / 100
        End If
    End Sub

    ''' <summary>
    ''' Ticking suspends warehouse and archive updates. Unticking restores the configured flags,
    ''' which are read as strings and converted with CBool.
    ''' </summary>
    Private Sub CheckMagaz_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckMagaz.CheckedChanged
        If CheckMagaz.Checked Then
            MagActive = False
            ArchActive = False
        Else
            MagActive = CBool(Cfg.ReadCfg("MagActive"))
            ArchActive = CBool(Cfg.ReadCfg("ArchActive"))
        End If
    End Sub

    Private Sub LinkLabCliente_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabCliente.LinkClicked
        ApriBloccoNote()
    End Sub

    ''' <summary>
    ''' Uses the customer ID in the textbox and the link caption. An empty ID passes zero, which the
    ''' overload ignores.
    ''' </summary>
    Private Sub ApriBloccoNote()
        Dim BloccoNoteCliForID As Integer = 0
        Dim BloccoNoteLabCliente As String = ""
        If txbClienteID.Text <> "" Then
            BloccoNoteCliForID = txbClienteID.Text
            BloccoNoteLabCliente = LinkLabCliente.Text
        End If
        ApriBloccoNote(BloccoNoteCliForID, BloccoNoteLabCliente)
    End Sub

    ''' <summary>
    ''' Opens the customer notes window non-modally, and only when the ID is not zero.
    ''' </summary>
    Private Sub ApriBloccoNote(ByVal BloccoNoteCliForID As Integer, ByVal BloccoNoteLabCliente As String)
        If BloccoNoteCliForID <> 0 Then
            Dim ClientiBloccoNote As New CliForQuery.CliForNote(PKGNAME)
            ClientiBloccoNote.CliForTyp = "Clienti"
            ClientiBloccoNote.CliForCaption = ""
            ClientiBloccoNote.CliForID = BloccoNoteCliForID
            ClientiBloccoNote.CliForName = BloccoNoteLabCliente
            ClientiBloccoNote.Show()
        End If
    End Sub

    Private Sub ContextMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuBolle.Popup
        ' The menu is rebuilt on every popup, so it always holds the three document commands.
        ContextMenuBolle.MenuItems.Clear()
        ContextMenuBolle.MenuItems.Add("Dokument anzeigen", New System.EventHandler(AddressOf Edita))
        ContextMenuBolle.MenuItems.Add("Dokument löschen", New System.EventHandler(AddressOf Cancella))
        ContextMenuBolle.MenuItems.Add("Etikettendruck", New System.EventHandler(AddressOf StampaEtichette))
        If bmTblMain.Count = 0 Then Exit Sub
        Dim dr As DataRow = CType(bmTblMain.Current, DataRowView).Row
    End Sub

    Private Sub butEnableEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butEnableEdit.Click
        Edita(sender, e)
    End Sub

    Private Sub butDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butDelete.Click
        Call Cancella(sender, e)
    End Sub
    Private Sub butClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

    Private Sub ContextBolleDetail_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextBolleDetail.Popup
        ContextBolleDetail.MenuItems.Clear()
        ' The current row of the detail grid decides which entries appear.
        Dim drv As DataRowView = BindingContext(DataViewDetail).Current
        Dim dr As DataRow = drv.Row
        ' A detached row is a new line not yet added to the table. For such a line only the model
        ' search is offered, and only when ModID is filled.
        If dr.RowState = DataRowState.Detached Then
            If dr("ModID") IsNot DBNull.Value Then
                ContextBolleDetail.MenuItems.Add("Alle Artikel '" & dr("ModID") & "' anzeigen", New System.EventHandler(AddressOf CercaSubSelArt))
            End If
        Else
            ' HasErrors with an empty RowError means only column errors are set, such as a price
            ' mismatch on Prezzo, and the price choices resolve it. Item order matters, because
            ' the handlers tell a single line from all lines by Index 1 and 3.
            If dr.HasErrors And dr.RowError = "" Then
                ContextBolleDetail.MenuItems.Add("Listenpreis anwenden", New System.EventHandler(AddressOf SetPrezzoListino))
                ContextBolleDetail.MenuItems.Add("Listenpreis anwenden (alle Zeilen)", New System.EventHandler(AddressOf SetPrezzoListino))
                ContextBolleDetail.MenuItems.Add("Bestellpreis beibehalten", New System.EventHandler(AddressOf SetPrezzoOrdine))
                ContextBolleDetail.MenuItems.Add("Bestellpreis beibehalten (alle Zeilen)", New System.EventHandler(AddressOf SetPrezzoOrdine))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the articles of the current new line's model through CercaSubArt. When that returns
    ''' True, it cancels the pending edit of the new line.
    ''' </summary>
    Private Sub CercaSubSelArt(ByVal sender As Object, ByVal e As System.EventArgs)
        '---------------------------------
        ' Si riferisce al DataGrid Detail
        '-----------------------------------------------------------------------------
        Dim bm As BindingManagerBase = BindingContext(DataViewDetail)
        Dim dr As DataRow = CType(bm.Current, DataRowView).Row
        If CercaSubArt(CStr(dr("ModID")), "") Then
            bm.CancelCurrentEdit()
        End If
    End Sub

    Private Sub SetPrezzoListino(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dr As DataRow
        Dim All As Boolean
        ' Index 1 is the "(alle Zeilen)" entry added by ContextBolleDetail_Popup, so it reprices
        ' every line in DataViewDetail; index 0 reprices only the current line.
        All = (CType(sender, MenuItem).Index = 1)
        '
        GetP = New GetPrezzi.GetPrezzi
        GetP.ConnStr = SqlConn.ConnectionString
        GetP.ChkZeroInSammel = True ' 06.05.2010
        If All Then
            For Each drv As DataRowView In DataViewDetail
                dr = drv.Row
                dr("Prezzo") = GetPrezzoListino(dr)
                ' Clearing the column error also removes the price choices from that line's menu.
                dr.SetColumnError("Prezzo", "")
            Next
        Else ' Prendo solo il Prezzo della colonna attiva
            dr = CType(BindingContext(DataViewDetail).Current, DataRowView).Row
            dr("Prezzo") = GetPrezzoListino(dr)
            dr.SetColumnError("Prezzo", "")
        End If
    End Sub

    ''' <summary>
    ''' Fills the GetP keys from the line and the customer price list CliForListino, then runs the
    ''' lookup. It returns the A1 price when either A1 checkbox is ticked, otherwise the normal
    ''' price. GetP must exist first, as SetPrezzoListino ensures.
    ''' </summary>
    Private Function GetPrezzoListino(ByVal dr As DataRow) As Decimal
        Dim PrezzoListino As Decimal

        GetP.PrezziKeys.CodControl = dr("CodControl").ToString
        GetP.PrezziKeys.TabID = CliForListino
        GetP.PrezziKeys.ModID = dr("ModID").ToString
        GetP.PrezziKeys.MisID = dr("MisID").ToString
        GetP.PrezziKeys.ColID = dr("ColID").ToString
        GetP.ChkCompoInAllMisure = CompoInAllMisure
        '
        GetP.Prezzi()
        '
        If CheckPrezziA1_Comm.Checked Or CheckPrezziA1_Cash.Checked Then
            PrezzoListino = GetP.PrezziImporti.PrezzoA1
        Else
            PrezzoListino = GetP.PrezziImporti.Prezzo
        End If
        GetPrezzoListino = PrezzoListino
    End Function

    ''' <summary>
    ''' Keeps the order price already in the line and only clears the Prezzo error; Index 3 is the
    ''' "(alle Zeilen)" entry.
    ''' </summary>
    Private Sub SetPrezzoOrdine(ByVal sender As Object, ByVal e As System.EventArgs)
        '
        Dim All As Boolean
        All = (CType(sender, MenuItem).Index = 3)
        '
        If All Then
            For Each drv As DataRowView In DataViewDetail
                drv.Row.SetColumnError("Prezzo", "")
            Next
        Else ' Devo riuscire a prendere solo il Prezzo della colonna attiva
            Dim drv As DataRowView = BindingContext(DataViewDetail).Current
            drv.Row.SetColumnError("Prezzo", "")
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the form may close. The header edit is committed first, but only detail
    ''' changes trigger the confirmation. No is the default button, and answering No returns False,
    ''' which keeps the form open.
    ''' </summary>
    Private Function Esci() As Boolean
        Dim MsgPrompt As String
        Dim MsgCaption As String

        Esci = True
        bmTblMain.EndCurrentEdit()
        If DsBolle1.BolleDetail.GetChanges() IsNot Nothing Then
            Select Case VarCulture
                Case "Ita"
                    MsgPrompt = "Le modifiche andranno perse! Continuare?"
                    MsgCaption = "chiudi " & Me.Text
                Case "Deu"
                    MsgPrompt = "Änderungen gehen verloren, fortfahren?"
                    MsgCaption = Me.Text & " schliessen"
                Case Else
                    MsgPrompt = "Changes will be lost! Continue?"
                    MsgCaption = "Close " & Me.Text
            End Select
            If MessageBox.Show(MsgPrompt, MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Esci = False
            End If
        End If
    End Function

#Region "BolleModulo Events"
    '***** Editing Functions *****
    Private Sub Edita(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing happens on an empty list or when RetriveBolle does not load the document.
        If bmTblMain.Count > 0 Then
            If RetriveBolle() Then
                IsInEditInputMode = True
                SetupControlsEnableState(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the current document first so that DeleteBolle works on its rows, then returns the
    ''' controls to list mode.
    ''' </summary>
    Private Sub Cancella(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            '-----------------------------------------------------------------------------------------------------
            If RetriveBolle() Then
                IsInEditInputMode = True
                DeleteBolle()
                SetupControlsEndEdit()
            End If
            '-----------------------------------------------------------------------------------------------------
        End If
    End Sub

    Private Sub StampaEtichette(ByVal sender As Object, ByVal e As System.EventArgs)
        If bmTblMain.Count > 0 Then
            ' The label form receives the ID of the current header row and is shown modally.
            Dim iDocID As Integer = CType(bmTblMain.Current, DataRowView).Row("ID")
            Dim EtiForm As New Global.StampaEtichette.StampaEtiForm
            EtiForm.DocumentoTipo = "Bolle"
            EtiForm.DocumentoID = iDocID
            EtiForm.ShowDialog()
        End If
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Walks the non-deleted detail lines that are not text lines and works out each line's VAT
    ''' code and account according to TipoAttribIvaConti. SubEccedenzaIvaConti then counts the
    ''' distinct values and marks lines that go past the limit.
    ''' </summary>
    Private Function EccedenzaIvaIDConti() As Boolean
        Dim ContoIDAttrib As Object = DBNull.Value
        Dim drD As DataRow
        Dim drM As DataRow
        Dim swError As Boolean = False
        Dim Hash As New Hashtable
        Dim ArrIvaID, ArrContoID As ArrayList
        Dim sSELECT As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim DefIvaID, DefNoIvaID As String
        '
        ' 31.07.2020 Attribuzione Iva e ContoID per TipoDoc
        If TipoAttribIvaConti = "T" Then
            '------------------------------------------------
            ' Gestione tramite TipoDoc  6.10.04
            '------------------------------------------------
            For Each drM In DsBolle1.TabAttribConti.Rows
                ' The "-" row supplies the fallback account; if several exist, the last one read
                ' is kept.
                If drM("TipoAttrib") = "-" Then
                    ContoIDAttrib = drM("ContoID")
                End If
            Next
        End If
        '
        Hash.Add("F", "ForID")
        Hash.Add("M", "ModID")
        Hash.Add("G", "Gruppo")
        ArrIvaID = New ArrayList
        ArrContoID = New ArrayList
        DefIvaID = Cfg.ReadCfg("DefIvaID")
        DefNoIvaID = Cfg.ReadCfg("DefNoIvaID")
        sSELECT = "SELECT Gruppo, ForID, IvaID, ContoID FROM Modelli WHERE (ID = @ID)"
        cmd = New SqlCommand(sSELECT, SqlConn)
        cmd.Parameters.Add("@ID", SqlDbType.NVarChar)
        ' The connection stays open for the whole loop. Each reader is closed before the next
        ' ExecuteReader, because a connection cannot run another command while a reader is open on
        ' it.
        SqlConn.Open()
        For Each drD In DsBolle1.BolleDetail.Rows
            ' Deleted rows are skipped and their row error is cleared, so an earlier error does
            ' not linger.
            If drD.RowState = DataRowState.Deleted Then
                drD.RowError = ""
                Continue For
            End If
            '
            Dim CodControl As String = drD("CodControl")
            Dim gcc As New Config.CodControl(CodControl)
            ' Text-only lines carry no VAT code or account.
            If gcc.CodTesto Then Continue For
            Dim Gruppo, ForID, IvaID, ContoID As Object
            IvaID = DBNull.Value
            Gruppo = DBNull.Value
            ForID = DBNull.Value
            ContoID = DBNull.Value
            ' 31.07.2020 Attribuzione Iva e ContoID per TipoDoc
            If TipoAttribIvaConti = "T" Then ContoID = GetContoByModForGruppo(Hash, "M", drD("ModID"))
            If ContoID Is DBNull.Value Then
                cmd.Parameters(0).Value = drD("ModID")
                dr = cmd.ExecuteReader(CommandBehavior.SingleRow)
                dr.Read()
                ' When ModID is not found in Modelli, Gruppo, ForID and IvaID stay DBNull, and the
                ' default VAT code applies later.
                If dr.HasRows Then
                    Gruppo = dr("Gruppo")
                    ForID = dr("ForID")
                    If TipoAttribIvaConti = "A" Then ' 31.07.2020 Attribuzione Iva e ContoID per TipoDoc
                        IvaID = dr("IvaID")
                        ContoID = dr("ContoID")
                    End If
                End If
                dr.Close()
            End If

            ' 31.07.2020 Attribuzione Iva e ContoID per TipoDoc
            If ContoID Is DBNull.Value And TipoAttribIvaConti = "T" Then
                If ContoID Is DBNull.Value And ForID IsNot DBNull.Value Then
                    ContoID = GetContoByModForGruppo(Hash, "F", ForID)
                End If
                If ContoID Is DBNull.Value And Gruppo IsNot DBNull.Value Then
                    ContoID = GetContoByModForGruppo(Hash, "G", Gruppo)
                End If
                If ContoID Is DBNull.Value Then
                    ContoID = ContoIDAttrib
                End If
            End If
            swError = SubEccedenzaIvaConti(drD, ArrIvaID, ArrContoID, IvaID, ContoID, CodControl, DefIvaID, DefNoIvaID)
        Next
        SqlConn.Close()
    End Function

    ''' <summary>
    ''' Returns the ContoID of the first TabAttribConti row that has the given type and whose mapped
    ''' column equals the value, or DBNull when no row matches.
    ''' </summary>
    Private Function GetContoByModForGruppo(ByVal hashTipoAttrib As Hashtable, ByVal TipoAttrib As String, ByVal ValueAttrib As Object) As Object
        '-----------------------------------------------------------------------------------------------------------
        Dim drg As DataRow
        For Each drg In DsBolle1.TabAttribConti.Rows
            If drg("TipoAttrib") = TipoAttrib Then
                If drg(CStr(hashTipoAttrib(TipoAttrib))) = ValueAttrib Then
                    GetContoByModForGruppo = drg("ContoID")
                    Exit Function
                End If
            End If
        Next
        GetContoByModForGruppo = DBNull.Value
    End Function

    ''' <summary>
    ''' Adds the line's VAT code and account to lists shared across all lines, and returns True when
    ''' either one is past the third distinct value. The lists keep the order in which values were
    ''' first seen, so only the fourth and later distinct values flag a line.
    ''' </summary>
    Private Function SubEccedenzaIvaConti(ByRef drD As DataRow _
                                          , ByRef ArrIvaID As ArrayList _
                                          , ByRef ArrContoID As ArrayList _
                                          , ByVal IvaID As Object _
                                          , ByVal ContoID As Object _
                                          , ByVal CodControl As String _
                                          , ByVal DefIvaID As String _
                                          , ByVal DefNoIvaID As String _
                                          ) As Boolean
        SubEccedenzaIvaConti = False
        Dim I As Integer = 0
        ' Index limit: three distinct values, at indexes 0 to 2, are allowed.
        Dim MaxIva As Integer = 2

        ' A missing VAT code falls back to the configured default, or to the no-VAT default for
        ' articles excluded from VAT.
        If IvaID Is DBNull.Value Then
            If New Config.CodControl(CodControl).ArticoloEsclusoIva Then
                IvaID = DefNoIvaID
            Else
                IvaID = DefIvaID
            End If
        End If
        '
        I = 0
        If Not ArrIvaID.Contains(IvaID) Then
            ArrIvaID.Add(IvaID)
            I = ArrIvaID.Count - 1
        Else
            I = ArrIvaID.IndexOf(IvaID)
        End If
        ' Example: codes seen in the order 10, 22, 4, 0 give the fourth one index 3, so that
        ' line's RowError lists all four codes.
        If I > MaxIva Then
            Dim sb As New StringBuilder
            For Each IvaID In ArrIvaID
                sb.Append(VB.vbCrLf & IvaID)
            Next
            drD.RowError = BelvevikMsg.ErrMaxIva & sb.ToString
            SubEccedenzaIvaConti = True
        End If
        '-----------------------------------

        I = 0
        If Not ContoID Is DBNull.Value Then
            If Not ArrContoID.Contains(ContoID) Then
                ArrContoID.Add(ContoID)
                I = ArrContoID.Count - 1
            Else
                I = ArrContoID.IndexOf(ContoID)
            End If
        End If
        If I > MaxIva Then
            Dim sb As New StringBuilder
            For Each ContoID In ArrContoID
                sb.Append(VB.vbCrLf & ContoID)
            Next
            ' When both limits are exceeded, this message replaces the VAT one.
            drD.RowError = BelvevikMsg.ErrMaxConti & sb.ToString
            SubEccedenzaIvaConti = True
        End If
    End Function

    ''' <summary>
    ''' Saves the current document, and lines with errors stop the save through TblsError. After a
    ''' successful UpdateBolle the document may be printed and the customer's open parts closed,
    ''' then the controls return to list mode.
    ''' </summary>
    Private Sub Salva()
        Dim Msg() As String
        ' The VAT and account check runs only for PRECOMM and PRETRASP documents with attribution
        ' mode "A" or "T".
        If TipoBollaID = "PRECOMM" Or TipoBollaID = "PRETRASP" Then ' 31.07.2020 Attribuzione Iva e ContoID per TipoDoc
            If TipoAttribIvaConti = "A" Or TipoAttribIvaConti = "T" Then
                If EccedenzaIvaIDConti() Then Exit Sub
            End If
        End If
        '
        If TblsError() Then Exit Sub
        If UpdateBolle() Then

            ' Printing follows every save unless BolNoPrtAfterSave is set, and PREDIST documents
            ' print regardless of that setting.
            If Not CBool(Cfg.ReadCfg("BolNoPrtAfterSave")) Or TipoBollaID = "PREDIST" Then
                Dim frx As New Bolle.BolleStampa()
                If TipoBollaID = "PRETRASP" Then
                    '----------------------------------------
                    ' Stampa 
                    '----------------------------------------
                    frx.BollaID = SelectedBollaID
                    frx.ShowDialog()
                Else
                    ' Other document types print directly from copies of the in-memory header and
                    ' detail tables merged into the print form.
                    frx.DsBolle1.Merge(DsBolle1.Bolle)
                    frx.DsBolle1.Merge(DsBolle1.BolleDetail)
                    frx.PrintDirect(SelectedBollaID)
                End If
            End If
            '-------------------------------------------------------------------------------------------------
            If PartiCliID <> -1 And DocImporto > 0 Then ' 05.02.2010
                Msg = ("Dokument des Kunden Nr. " & PartiCliID & ", Betrag " & DocImporto.ToString(FormatPrezziTot) & " abschliessen?|" & "Abschlusskontrolle").Split("|")
                If MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    Try 'Determinazione della effettiva chiusura delle parti
                        ' Constraints are off while the parts rows are set up. Turning them back
                        ' on validates all rows and throws when any constraint fails, which lands
                        ' in the Catch and is shown.
                        DsBolle1.EnforceConstraints = False
                        SetupAndClosePartiRows()
                        DsBolle1.EnforceConstraints = True
                        ToolBar1.Focus()
                    Catch Exp As Exception
                        MsgBox(Exp.Message)
                    End Try
                End If
            End If
            '-------------------------------------------------------------------------------------------------
            SetupControlsEndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Passes only the changed detail rows to the overload, or Nothing when there are none, then
    ''' disposes the copy returned by GetChanges.
    ''' </summary>
    Private Function UpdateBolle() As Boolean
        Dim dt As DataTable
        dt = DsBolle1.BolleDetail.GetChanges()
        UpdateBolle = UpdateBolle(Nothing, dt)
        If dt IsNot Nothing Then dt.Dispose()
    End Function

#End Region

End Class
