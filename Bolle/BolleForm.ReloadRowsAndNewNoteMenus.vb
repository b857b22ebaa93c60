' Reloads the header row under bmTblMain together with its customer, PartiCli rows, detail lines
' and linked orders or offers, and drives editing of the detail lines. Lines can be copied and
' pasted, moved, or imported from other documents. Menu handlers start new headers of several
' types. All of this works on the shared DsBolle1 dataset and on form-level state such as
' TipoBollaID, DaTipoDocumento, TblCopiaRighe and SelectedBollaID. CopiaRighe must fill
' TblCopiaRighe before IncollaRighe can paste it; ToolBarButton7 is enabled by the first and
' disabled by the second. Bulk row writes detach the BolleDetail ColumnChanging/ColumnChanged
' handlers and reattach them before Sconto is set, so the handlers run only for that column.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports ClientiFornitori
Imports Config
Imports GetPrezzi
Imports Ordini
Imports UpdateMagaz
Imports StampaEtichette
Imports PackageList
Imports Impostazioni
Imports SelGenericDoc
Imports TabVendite
Imports DocDataNumLibero

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When ToolBarButton3 is disabled, only BolleDetail is refilled and the function returns
    ''' RetVal, which stays False. Otherwise it rebuilds customer, PartiCli, detail, order/offer
    ''' data and the grid caption, then returns True. It returns False early when no customer row is
    ''' found.
    ''' </summary>
    Private Function RetriveBolle() As Boolean

        'True: nessun errore
        'False: errore

        Dim RetVal As Boolean = False

        'Non riesco a tenere altro nome che BolleRow e PartiRows 
        'che sono i rows necessari al DataBinding
        Dim BollaRow As DataRow = CType(bmTblMain.Current, DataRowView).Row


        'Modificando/Inserendo una Riga, la "Sub BollaRowCurChange" 
        '(associata a "CurrentChanged" del BindManager bmTblMain)
        'aggiorna le variabili per gestire il reload della riga-bolla.

        If Not Me.ToolBarButton3.Enabled Then
            'SONO NEl Detail

            Dim OldSelectorCommand As String = Me.SqlSelectCommand3.CommandText

            ' The WHERE and ORDER BY are appended to the base select text and the base is restored
            ' afterwards, so every call appends to a clean base; e.g. header ID 57 gives "...
            ' WHERE (BollaID = 57) ORDER BY ID".
            Me.SqlSelectCommand3.CommandText &= " WHERE " _
                & "(BollaID = " & CStr(BollaRow("ID")) & ") ORDER BY ID"

            Try
                ' In this branch BolleDetail is not cleared before the fill, so rows already in
                ' the table stay there.
                Me.daBolleDetail.Fill(Me.DsBolle1.BolleDetail)
            Catch ex As Exception
                ' The error is only shown; because the Catch swallows it, the restore below still
                ' runs.
                MsgBox(ex.Message)
            End Try

            Me.SqlSelectCommand3.CommandText = OldSelectorCommand


        Else

            ' The CauPartiID value sets the document type used by SetTipoBollaFlag and, further
            ' down, by the TabCauParti lookup for the caption prefix.
            TipoBollaID = BollaRow("CauPartiID")

            SetTipoBollaFlag(TipoBollaID)
            SetCurrInsegnaLayout(BollaRow("LayoutInsegna"))
            ShowTestoDoc(BollaRow)


            ' Clienti is emptied so it holds only this header's customer; butAnaSpedizione_Click
            ' later reads row 0 of this table.
            Me.DsBolle1.Clienti.Clear()

            ' A null PoolCliID is passed to GetCliRow as 0.
            Dim IDPoolCli As Integer = 0

            If Not BollaRow("PoolCliID") Is DBNull.Value Then
                IDPoolCli = BollaRow("PoolCliID")
            End If

            Dim CliRow As DataRow =
                GetCliRow(BollaRow("CliID"), IDPoolCli)

            ' A missing customer stops the reload before PartiCli, the detail lines, the orders
            ' and the caption are touched, so they keep their previous contents.
            If CliRow Is Nothing Then
                MsgBox("drC is nothing!")
                Return False
            End If

            InitCliValues(CliRow)

            ' Index 0 holds the message and index 1 the caption; an empty message means nothing to
            ' report, and in either case the reload goes on.
            Dim CheckRes() As String = ChkIndirizzoSpedizione(CliRow, BollaRow)
            If CheckRes(0) <> "" Then
                MessageBox.Show(CheckRes(0),
                    CheckRes(1), MessageBoxButtons.OK, _
                       MessageBoxIcon.Exclamation)
            End If

            Me.DsBolle1.PartiCli.Clear()

            ' The PartiCli query is keyed on both the header ID and its CauPartiID.
            Me.SqlSelectCommand16.Parameters("@DocID").Value =
                BollaRow("ID")
            Me.SqlSelectCommand16.Parameters("@CauID").Value =
                BollaRow("CauPartiID")


            Me.daPartiCli.Fill(Me.DsBolle1.PartiCli)

            Dim NumPartiRows As Integer = Me.DsBolle1.PartiCli.Rows.Count

            ' Only counts of 1 or 3 pass silently; any other count, 0 included, shows a warning
            ' but the reload continues.
            Select Case NumPartiRows
                Case 1, 3 'ok
                Case Else
                    MessageBox.Show("(RetriveBolle): PartiRows.Count=" & _
                        Me.DsBolle1.PartiCli.Rows.Count.ToString, _
                        "Check PartiRows", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
            End Select

            Me.DataGridBolleDetail.Enabled = True
            Me.DsBolle1.BolleDetail.Clear()

            Dim OldSelectorCommand1 As String = Me.SqlSelectCommand3.CommandText


            ' Same append-and-restore as above, but with Try/Finally, so the base text is restored
            ' even when Fill throws; that exception then leaves RetriveBolle.
            Me.SqlSelectCommand3.CommandText &= " WHERE " _
                & "(BollaID = " & CStr(BollaRow("ID")) & ") ORDER BY ID"


            Try
                Me.daBolleDetail.Fill(Me.DsBolle1.BolleDetail)
            Finally
                Me.SqlSelectCommand3.CommandText = OldSelectorCommand1
            End Try

            ' Totali(True) runs on the freshly loaded detail lines, before any order data are
            ' read.
            Totali(True)

            'Gestione Documento da Ordine o Offerta:
            'Se "Ordini.Rows.Count>0" "DaOrdine" altrimenti "DaOffe...".
            DaTipoDocumento = Nothing
            ' Both tables are emptied so that the Ordini count tested below reflects only orders
            ' referenced by this header's lines.
            Me.DsBolle1.OrdiniDetail.Clear()  'serve a CausaleCheck
            Me.DsBolle1.Ordini.Clear()  'serve a CausaleCheck


            Try

                ' The connection is opened once for all order fills, and the Finally closes it
                ' even when a fill throws.
                SqlConn.Open()

                For i As Integer = 0 To DsBolle1.BolleDetail.Count - 1

                    ' An OrdID of 0 marks a line with no order; FindByID below keeps each order
                    ' from being filled twice.
                    Dim CurrOrdID As Integer = DsBolle1.BolleDetail.Rows(i)("OrdID")

                    If CurrOrdID = 0 Then Continue For

                    'Vedo se ho già caricato l'Ordine
                    If Me.DsBolle1.Ordini.FindByID(CurrOrdID) Is Nothing Then

                        'setto il valore nella select
                        Me.SqlSelectCommand13.Parameters(0).Value = DsBolle1.BolleDetail.Rows(i)("OrdID")

                        'Filla Table Ordini in DataSet:  Fill
                        Me.daOrdini.Fill(Me.DsBolle1.Ordini)

                    End If

                Next

                ' Each loaded order then gets its own lines; e.g. detail OrdIDs 5, 5, 8, 0 load
                ' orders 5 and 8 once each, then the lines of both.
                For Each OrdRow As DataRow In DsBolle1.Ordini.Rows

                    Me.SqlSelectCommand12.Parameters(0).Value = OrdRow("ID")

                    Me.daOrdiniDetail.Fill(Me.DsBolle1.OrdiniDetail)

                Next

            Catch eee As Exception
                ' An error here is only shown, so Ordini may be partly filled, and DaTipoDocumento
                ' below is derived from whatever was loaded.
                MsgBox(eee.Message)
            Finally

                SqlConn.Close()

            End Try

            ' An order link wins: offers are only queried when no order was found, and
            ' DaTipoDocumento stays Nothing when neither exists.
            If Me.DsBolle1.Ordini.Rows.Count > 0 Then

                DaTipoDocumento = "DaOrdine"

            Else

                ' Offers are matched on the customer ID and this header's ID.
                Me.OfferteTableAdapter1.FillByCliIDOrdineID(
                    Me.DsBolle1.Offerte,
                    CliRow("ID"),
                    BollaRow("ID"))

                If Me.DsBolle1.Offerte.Rows.Count > 0 Then
                    DaTipoDocumento = "DaOfferta"
                End If
            End If

            Dim LabelText As String = ""


            ' The prefix comes from the TabCauParti column named "Cau" plus CliForLingua, so the
            ' language suffix selects the column; an unknown type leaves the prefix empty.
            Dim TipoParteRow As DataRow =
              DsBolle1.TabCauParti.FindByID(TipoBollaID)

            If Not TipoParteRow Is Nothing Then
                LabelText += TipoParteRow("Cau" & CliForLingua) + " "
            End If

            ' The caption reads prefix, header ID, short date and company name, each separated by
            ' " - ".
            Me.DataGridBolleDetail.CaptionText = LabelText +
                BollaRow("ID").ToString + " - " +
                CDate(BollaRow("data")).ToShortDateString + " - " +
                BollaRow("RagioneSoc")

            ' butDisplayOrd is enabled after this general step, and only for headers linked to an
            ' order.
            SetupControlsEnableState(True)

            If DaTipoDocumento = "DaOrdine" Then
                Me.butDisplayOrd.Enabled = True
            End If

            Me.DataGridBolleDetail.Focus()

            Return True

        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Opens SelOrdini in Display mode for the bound customer. DsBolle1 is passed in, so the dialog
    ''' works on the same dataset instance that holds the orders loaded by RetriveBolle.
    ''' </summary>
    Private Sub butDisplayOrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDisplayOrd.Click

        Dim BindingClientiManager As BindingManagerBase
        Dim CliRow As DataRow
        Dim DRowTav As DataRow

        BindingClientiManager = Me.BindingContext(Me.DsBolle1, "Clienti")

        ' Nothing happens when no customer is bound.
        If BindingClientiManager.Count <= 0 Then Exit Sub

        CliRow = CType(BindingClientiManager.Current, DataRowView).Row

        DRowTav = CType(bmTblMain.Current, DataRowView).Row

        Dim ForcePoolCli As Boolean = False

        ' The pool description is forced in three cases: the customer has a pool, a distributor's
        ' header carries a non-zero PoolCliID, or the customer is the configured distributor.
        ' AndAlso keeps the <> 0 test from running on DBNull; the plain Or/And operands are all
        ' evaluated.
        If IsCliWithPool Or
          (IsDistributor And
           (Not (DRowTav("PoolCliID") Is DBNull.Value) AndAlso
            DRowTav("PoolCliID") <> 0)) Or
            CInt(CliRow("ID")) = CfgDistributorID Then
            ForcePoolCli = True
        End If

        Dim SelOrdini1 As New SelOrdini(Me.DsBolle1)

        SelOrdini1.CliRow = CliRow
        SelOrdini1.ShowPoolCliDesc = ForcePoolCli
        SelOrdini1.FormatPrezziTot = FormatPrezziTot
        SelOrdini1.Mode = "Display"
        SelOrdini1.ShowDialog()



    End Sub

    ''' <summary>
    ''' Snapshots detail lines into TblCopiaRighe, a schema clone of BolleDetail made on first use
    ''' and cleared on later calls, so each copy replaces the previous one. If any grid row is
    ''' selected, only selected rows are copied; otherwise every row of DataViewDetail is. Paste is
    ''' enabled even when nothing was copied.
    ''' </summary>
    Private Sub CopiaRighe()


        If TblCopiaRighe Is Nothing Then
            TblCopiaRighe = Me.DsBolle1.BolleDetail.Clone
        Else
            TblCopiaRighe.Clear()
        End If

        Dim BindingDetailManager As BindingManagerBase
        Dim MultiSelFlag As Boolean = False


        BindingDetailManager = Me.BindingContext(Me.DataViewDetail)

        'Verifico se è stata fatta una seleziona multipla
        'mediante l'header nella prima colonna del DataGrid
        For i As Integer = 0 To BindingDetailManager.Count - 1
            ' Selection is tested by binding position, which matches the DataViewDetail index used
            ' below.
            If Me.DataGridBolleDetail.IsSelected(i) Then
                MultiSelFlag = True
                Exit For
            End If
        Next


        For i As Integer = 0 To BindingDetailManager.Count - 1

            Dim ArtRow As DataRow = Me.DataViewDetail(i).Row

            ' And binds tighter than OrElse, so with no selection every row qualifies and with a
            ' selection only selected rows do. Detached rows are skipped.
            If Not MultiSelFlag OrElse
              MultiSelFlag And Me.DataGridBolleDetail.IsSelected(i) Then
                'CopiaMultipla o Singola

                If ArtRow.RowState <> DataRowState.Detached Then

                    Dim CurrItemArray As System.Object = ArtRow.ItemArray


                    ' The values at positions 15, 16, 20 and 21 are reset to 0 in the copy only;
                    ' this depends on BolleDetail's column order.
                    CurrItemArray(15) = 0.0F
                    CurrItemArray(16) = 0.0F
                    CurrItemArray(20) = 0.0F
                    CurrItemArray(21) = 0.0F

                    Dim NewRow As DataRow = TblCopiaRighe.NewRow


                    'si inseriscono in coda e saranno "attende"
                    'l'handler sul "RowChanged"

                    NewRow.ItemArray = CurrItemArray

                    ' The row goes into the separate cloned table, which does not carry
                    ' BolleDetail's event handlers.
                    TblCopiaRighe.Rows.Add(NewRow)


                End If
            End If
        Next

        ToolBarButton7.Enabled = True


    End Sub


    ''' <summary>
    ''' Appends each clipboard row to BolleDetail as a new line of the current document and keeps
    ''' TblCopiaRighe. The handlers are detached during the bulk add and reattached before Sconto is
    ''' set from txbSconto on each added row, so they fire only for that column. Afterwards
    ''' ChkPrezziRiportati may run and paste is disabled.
    ''' </summary>
    Private Sub IncollaRighe()

        If TblCopiaRighe IsNot Nothing Then

            RemoveHandler Me.DsBolle1.BolleDetail.ColumnChanging,
                New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanging)
            RemoveHandler Me.DsBolle1.BolleDetail.ColumnChanged,
                New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanged)

            Dim AddedRows As New ArrayList()

            For Each RowSrc As DataRow In TblCopiaRighe.Rows

                Dim CurrItemArray As Object = RowSrc.ItemArray

                Dim NuovaRiga As DataRow = Me.DsBolle1.BolleDetail.NewRow

                ' Position 0 takes the new row's own default ID and position 1 the current
                ' SelectedBollaID, so the source row's ID and owner are not carried over; this
                ' relies on those columns being first.
                CurrItemArray(0) = NuovaRiga("ID")
                CurrItemArray(1) = SelectedBollaID

                NuovaRiga.ItemArray = CurrItemArray

                Me.DsBolle1.BolleDetail.Rows.Add(NuovaRiga)
                AddedRows.Add(NuovaRiga)

            Next

            AddHandler Me.DsBolle1.BolleDetail.ColumnChanging,
                New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanging)
            AddHandler Me.DsBolle1.BolleDetail.ColumnChanged,
                New DataColumnChangeEventHandler(AddressOf TblDetail_ColumnChanged)

            For Each DRow As DataRow In AddedRows
                DRow("Sconto") = txbSconto.Text
            Next


            AddedRows = Nothing


            ' And evaluates both operands; the price check runs only when the flag is set and the
            ' layout is not "universal".
            If IsToChkPrezziRiportati And CurrLayout <> "universal" Then

                ChkPrezziRiportati()

            End If

        End If

        ' Paste is disabled even when TblCopiaRighe was Nothing.
        ToolBarButton7.Enabled = False

    End Sub

    ''' <summary>
    ''' Moves the current detail line up (Direction -1) or down (1) by swapping the contents of it
    ''' and its neighbour through SubSpostaRiga; the row objects stay in place. The grid selection
    ''' then follows the moved content. Exactly one grid row must be selected, otherwise an
    ''' information box is shown. At the first or last position, or for a detached row, nothing
    ''' happens.
    ''' </summary>
    Private Sub SpostaRiga(ByVal Direction As Integer)

        Dim BindingDetailManager As BindingManagerBase
        BindingDetailManager = Me.BindingContext(Me.DataViewDetail)

        Dim CurrPos As Integer = BindingDetailManager.Position
        Dim DRow As DataRow = CType(BindingDetailManager.Current, DataRowView).Row

        'verifico se è stata selezionata 1 sola riga
        Dim SelCount As Integer = 0
        For i As Integer = 0 To BindingDetailManager.Count - 1
            If Me.DataGridBolleDetail.IsSelected(i) Then
                SelCount += 1
            End If
        Next

        If SelCount = 1 Then
            If Direction = -1 AndAlso CurrPos > 0 AndAlso
              DRow.RowState <> DataRowState.Detached Then


                'SPOSTA IN SU
                'copia la riga precedente e ri-incollala in quella attuale
                'idem vicev.

                'salvo i valori di entrambe le righe
                Dim FirstArr As Object = CType(BindingDetailManager.Current, DataRowView).Row.ItemArray

                'punto al nuovo DataRow precendente
                BindingDetailManager.Position -= 1

                ' After the position change, Current is the neighbour. Example: A at 3, B at 2,
                ' moving up: the row at 2 receives A's values, the row at 3 receives B's, and the
                ' selection moves from 3 to 2.
                Dim FirstRow As DataRow = CType(BindingDetailManager.Current, DataRowView).Row
                Dim SecondArr As Object = CType(BindingDetailManager.Current, DataRowView).Row.ItemArray

                ' Both arrays are captured before either write, so neither copy reads values
                ' already overwritten.
                SubSpostaRiga(FirstRow, FirstArr)
                SubSpostaRiga(DRow, SecondArr)

                ' The old position is unselected and the new one selected, so the single selection
                ' stays on the moved content and a repeated move passes the one-selection check.
                Me.DataGridBolleDetail.UnSelect(BindingDetailManager.Position + 1)
                Me.DataGridBolleDetail.Select(BindingDetailManager.Position)


            ElseIf Direction = 1 AndAlso
              CurrPos < BindingDetailManager.Count - 1 AndAlso
                   DRow.RowState <> DataRowState.Detached Then

                'SPOSTA IN GIU

                Dim FirstArr As Object = CType(BindingDetailManager.Current, DataRowView).Row.ItemArray
                ' Same swap as above toward the next row; the end check is Count - 1.
                BindingDetailManager.Position += 1
                Dim FirstRow As DataRow = CType(BindingDetailManager.Current, DataRowView).Row
                Dim SecondArr As Object = CType(BindingDetailManager.Current, DataRowView).Row.ItemArray

                SubSpostaRiga(FirstRow, FirstArr)
                SubSpostaRiga(DRow, SecondArr)

                Me.DataGridBolleDetail.UnSelect(BindingDetailManager.Position - 1)
                Me.DataGridBolleDetail.Select(BindingDetailManager.Position)
            End If
        Else
            ' The message asks the user to select exactly one row via the row header.
            Dim ErrMsgList() As String =
      {"Zum verschieben von Zeilen muss jeweils eine Zeile gewählt werden (klicke im Zeilenkopf).",
        "Zeilen verschieben"}


            MessageBox.Show(ErrMsgList(0), ErrMsgList(1),
         MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    'serve a evitare il trigger dei controlli sugli id.
    Private Sub SubSpostaRiga(ByRef dr As DataRow, _
         ByVal SourceArr As Object())

        ' Copies from index 1 on, so each row keeps its own column-0 key and only the other values
        ' move. The handlers are detached for the duration and reattached afterwards.
        RemoveHandler Me.DsBolle1.BolleDetail.ColumnChanging,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanging)
        RemoveHandler Me.DsBolle1.BolleDetail.ColumnChanged,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanged)

        For i As Integer = 1 To SourceArr.Length - 1
            dr(i) = SourceArr(i)
        Next

        AddHandler Me.DsBolle1.BolleDetail.ColumnChanging,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanging)
        AddHandler Me.DsBolle1.BolleDetail.ColumnChanged,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanged)

    End Sub

    ''' <summary>
    ''' Lets the user pick lines from other documents in SelGenericForm, filtered to the current
    ''' customer when txbClienteID has text. The picked lines are appended as new lines of this
    ''' header, using the same detach/reattach pattern as IncollaRighe. Returns early when the
    ''' dialog yields Nothing.
    ''' </summary>
    Private Sub ImportaRigheDaAltriDocumenti()

        Cursor.Current = Cursors.WaitCursor

        Dim SelGenForm As New SelGenericDoc.SelGenericForm

        If txbClienteID.Text <> "" Then
            SelGenForm.SelectedCliID = txbClienteID.Text
        End If

        SelGenForm.ShowDialog()

        Dim dtRowsDaAltriDoc As DataTable = SelGenForm.SelectedDocumentiDetail

        If dtRowsDaAltriDoc Is Nothing Then Exit Sub

        RemoveHandler Me.DsBolle1.BolleDetail.ColumnChanging,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanging)
        RemoveHandler Me.DsBolle1.BolleDetail.ColumnChanged,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanged)

        Dim AddedRows As New ArrayList()

        For Each RowSrc As DataRow In dtRowsDaAltriDoc.Rows

            Dim NuovaRiga As DataRow = Me.DsBolle1.BolleDetail.NewRow

            With NuovaRiga

                ' Columns 2 to 14 are copied by position, so the source table's first columns must
                ' line up with BolleDetail's. Source column 15 goes to CodControl. ID keeps the
                ' NewRow default.
                .Item("BollaID") = SelectedBollaID

                For i As Integer = 2 To 14
                    .Item(i) = RowSrc(i)
                Next

                ' Quantities are reset and the order links zeroed, so RetriveBolle's order loading
                ' skips these lines.
                .Item("QEvaso") = 0
                .Item("QPreparato") = 0
                .Item("CodControl") = RowSrc(15)
                .Item("OrdDetailID") = 0
                .Item("OrdID") = 0

            End With

            Me.DsBolle1.BolleDetail.Rows.Add(NuovaRiga)
            AddedRows.Add(NuovaRiga)

        Next

        AddHandler Me.DsBolle1.BolleDetail.ColumnChanging,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanging)
        AddHandler Me.DsBolle1.BolleDetail.ColumnChanged,
            New DataColumnChangeEventHandler(AddressOf Me.TblDetail_ColumnChanged)

        ' Sconto is set only after the handlers are back, so they run for it on each imported
        ' line.
        For Each DRow As DataRow In AddedRows
            DRow("Sconto") = txbSconto.Text
        Next

        AddedRows = Nothing

        ' Same price-check condition as in IncollaRighe.
        If IsToChkPrezziRiportati And CurrLayout <> "universal" Then

            ChkPrezziRiportati()

        End If


    End Sub

    ''' <summary>
    ''' Toggles the header's shipping fields. If SpedNome is null or empty, each of the eight Sped
    ''' columns is copied from customer row 0 where the values differ or either side is null;
    ''' otherwise all of them are set to DBNull. BeginEdit/EndEdit commit the changes once. A loaded
    ''' customer and a current header are required.
    ''' </summary>
    Private Sub butAnaSpedizione_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) _
              Handles butAnaSpedizione.Click

        If DsBolle1.Clienti.Rows.Count > 0 AndAlso
         bmTblMain.Count > 0 Then
            Dim SpedColsName() As String = {"SpedNome", "SpedInd", "SpedLoc",
                 "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
            Dim DRow As DataRowView = bmTblMain.Current
            Dim CliDRow As DataRow = DsBolle1.Clienti.Rows(0)
            Dim SpedExists As Boolean = False

            If Not DRow.Item("SpedNome") Is DBNull.Value AndAlso
             CType(DRow.Item("SpedNome"), String) <> "" Then SpedExists = True

            DRow.BeginEdit()

            If Not SpedExists Then

                'scrive indirizzo cliente se c'è una diff
                'con ind in testata
                For i As Integer = 0 To SpedColsName.Length - 1
                    ' (A Or B) OrElse C: the comparison runs only when neither side is null.
                    ' Example: a null header SpedLoc is copied; equal non-null values are left
                    ' alone; a null customer value writes DBNull.
                    If DRow.Item(SpedColsName(i)) Is DBNull.Value Or
                         CliDRow.Item(SpedColsName(i)) Is DBNull.Value OrElse
                         DRow.Item(SpedColsName(i)) <>
                         CliDRow.Item(SpedColsName(i)) Then

                        DRow.Item(SpedColsName(i)) = CliDRow.Item(SpedColsName(i))
                    End If
                Next

            Else

                For i As Integer = 0 To SpedColsName.Length - 1
                    If Not DRow.Item(SpedColsName(i)) Is DBNull.Value Then
                        DRow.Item(SpedColsName(i)) = DBNull.Value
                    End If
                Next
            End If

            DRow.EndEdit()


        End If


    End Sub


    Private Sub LinkTestoDoc_LinkClicked(ByVal sender As System.Object,
       ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
       Handles LinkTestoDoc.LinkClicked
        ' Passing Nothing makes ShowTestoDoc toggle the panel.
        ShowTestoDoc(Nothing)
    End Sub


    ''' <summary>
    ''' With a row, the panel is shown only when TestoDoc has non-blank text; with Nothing, the
    ''' panel's visibility flips. Whenever the panel is shown, focus goes to txbTestoDoc only
    ''' outside edit mode.
    ''' </summary>
    Private Sub ShowTestoDoc(ByVal drMain As DataRow)

        If drMain IsNot Nothing Then

            If drMain.Item("TestoDoc") IsNot DBNull.Value AndAlso
                CStr(drMain.Item("TestoDoc")).Trim > "" Then
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then
                    Me.txbTestoDoc.Focus()
                End If
            Else
                PanelTestoDoc.Visible = False
            End If

        Else

            If PanelTestoDoc.Visible Then
                PanelTestoDoc.Visible = False
            Else
                PanelTestoDoc.Visible = True
                If Not IsInEditMode Then
                    Me.txbTestoDoc.Focus()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Keeps the current text when it is non-blank and TestoDocRiportaAuto is true. Otherwise the
    ''' config value for ConfigKey is split on ";". Each non-empty ID is looked up in Modelli, and
    ''' the Desc plus CliForLingua texts found are joined with CRLF. The result is DBNull when
    ''' nothing applies; e.g. "A;;B" with both found gives the two texts on two lines, skipping the
    ''' empty entry.
    ''' </summary>
    Private Function SetDefaultTestoDocumento(ByVal CurrTestoDoc As Object,
                                              ByVal ConfigKey As String) As Object

        'Se "Automatico" con ConfigKey (TestoDocCash o TestoDocCommissione) non "", 
        'carica da query i Modelli ricercando i codici inseriti nel Config,
        'inserisce il "DescXXX" di ogni record.


        Dim RetVal As Object = DBNull.Value

        ' The config value is converted to Boolean here, so it must hold a convertible value.
        Dim TestoDocRiportaAuto As Boolean = Cfg.ReadCfg("TestoDocRiportaAuto")

        Dim TestoDocConfig As String = Cfg.ReadCfg(ConfigKey)

        Dim TestoDocRiportaVal As String = ""

        If Not CurrTestoDoc Is DBNull.Value AndAlso
            CStr(CurrTestoDoc).Trim <> "" AndAlso
            TestoDocRiportaAuto = True Then
            RetVal = CurrTestoDoc
        End If

        If RetVal Is DBNull.Value AndAlso
            Not String.IsNullOrEmpty(TestoDocConfig) Then


            Dim ItemID As String = ""

            ' The connection is opened before the Try; the Finally closes both the reader and the
            ' connection.
            SqlConn.Open()

            Dim reader As SqlDataReader = Nothing

            Try


            Dim ArrTestoDoc() As String = TestoDocConfig.Split(";")


            For i As Integer = 0 To ArrTestoDoc.Length - 1

                If ArrTestoDoc(i) <> "" Then

                    ' Create the command and the reader.
                    ItemID =
                     "SELECT Desc" & CliForLingua & " " & _
                     "FROM Modelli " & _
                     "WHERE ID = @ID"

                    Dim command As New SqlCommand(ItemID, SqlConn)
                    command.Parameters.AddWithValue("@ID", ArrTestoDoc(i))

                    ' Only the first matching row is read; an ID with no Modelli row adds nothing.
                    reader = command.ExecuteReader(CommandBehavior.SingleRow)

                    reader.Read()

                    If reader.HasRows Then

                        If TestoDocRiportaVal <> "" Then
                            TestoDocRiportaVal &= vbCrLf
                        End If

                        TestoDocRiportaVal &= CStr(reader("Desc" & CliForLingua))

                    End If

                    ' Each reader is closed before the next command runs on the same connection.
                    reader.Close()

                End If


            Next

            Finally
                ' This covers an exception thrown between ExecuteReader and the Close inside the
                ' loop.
                If reader IsNot Nothing Then reader.Close()
                SqlConn.Close()
            End Try

            If TestoDocRiportaVal <> "" Then
                RetVal = TestoDocRiportaVal
            End If

        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Starts a header of type "PREDIST" for the customer in CliDistinta. The price list is
    ''' preselected from the ListinoCash config and the operator from the Windows user name. The
    ''' language comes from VarCulture. When the customer cannot be found, a message naming the type
    ''' is shown instead.
    ''' </summary>
    Private Sub MenuDistinta_Click(ByVal sender As System.Object,
         ByVal e As System.EventArgs) Handles MenuDistinta.Click

        Cursor.Current = Cursors.WaitCursor

        ControlsShiftUp(True)

        TipoBollaID = "PREDIST"

        SetTipoBollaFlag(TipoBollaID)


        Dim ComboSetVal As String

        ComboSetVal = Cfg.ReadCfg("ListinoCash")

        If ComboSetVal <> "" Then
            Me.ComboListino.SelectedIndex =
                Me.ComboListino.FindString(ComboSetVal)
        End If


        Dim ClienteRow As DataRow =
            Me.GetCliRow(CliDistinta, 0)

        If Not ClienteRow Is Nothing Then

            Me.SetupControlsEnableState(False)

            Me.SetupMainButState(False)
            Me.GroupCommessa.Enabled = True


            Dim usrname As String = System.Environment.UserName

            ' Math.Min keeps Substring in range: a 6-character name is used whole, longer names
            ' are cut to 10 characters.
            Dim Operat As String = usrname.Substring(0,
                    Math.Min(10, usrname.Length))

            ' FindString returns -1 when no item starts with the text, which leaves the combo with
            ' no selection.
            Me.ComboOperatore1.SelectedIndex =
                Me.ComboOperatore1.FindString(Operat)

            Me.ComboLingua.SelectedIndex =
                Me.ComboLingua.FindString(VarCulture)

            Me.butPrezziOK.Focus()

        Else
            MsgBox(TipoBollaID & " nicht konfiguriert!")

        End If


    End Sub


    ''' <summary>
    ''' Starts a "PRECOMM" header for a customer chosen in CliForQ1. A CliForID of 0 or less, e.g. a
    ''' cancelled dialog, stops after the type flag is set. When the dialog returns a distributor,
    ''' the header is built for the distributor with the chosen customer as pool; notes open for the
    ''' chosen customer.
    ''' </summary>
    Private Sub MenuCommessa_Click(ByVal sender As System.Object,
                    ByVal e As System.EventArgs) Handles MenuCommessa.Click
        Cursor.Current = Cursors.WaitCursor

        ControlsShiftUp(False)
        TipoBollaID = "PRECOMM"

        SetTipoBollaFlag(TipoBollaID)


        Dim CliForQueryForm As New CliForQuery.CliForQ1(PKGNAME)
        CliForQueryForm.ChkLingua = True
        CliForQueryForm.ChkListino = True
        CliForQueryForm.ShowQueryPoolCli = IsDistributor
        CliForQueryForm.CurrInsegna = CurrInsegna

        CliForQueryForm.ShowDialog()

        Dim ClienteId As Integer = CliForQueryForm.CliForID
        Dim CliPoolId As Integer = 0

        If ClienteId > 0 Then

            DistributorID = CliForQueryForm.DistributorID
            SetCurrLayout(CliForQueryForm.CurrInsegna)


            Dim BaseCliID As Integer = ClienteId

            ' Example: chosen 120 with distributor 7 gives SetupBolleRowNew(7, 120); with
            ' distributor 0 it gives (120, 0).
            If DistributorID <> 0 Then
                CliPoolId = ClienteId
                ClienteId = DistributorID
            End If

            Me.IsPwdCli = CliForQueryForm.IsPwd

            Me.SetupBolleRowNew(ClienteId, CliPoolId)

            Me.DataGridBolleDetail.Focus()

            If CliForQueryForm.ShowBloccoNote Then
                Me.ApriBloccoNote(BaseCliID, CliForQueryForm.CliForName)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same flow as MenuCommessa_Click for type "PRETRASP", except IsPwdCli is always False and
    ''' focus goes to the first field that has an error.
    ''' </summary>
    Private Sub MenuTrasporto_Click(ByVal sender As System.Object,
                    ByVal e As System.EventArgs) _
                        Handles MenuTrasporto.Click

        Cursor.Current = Cursors.WaitCursor
        ControlsShiftUp(False)
        TipoBollaID = "PRETRASP"

        SetTipoBollaFlag(TipoBollaID)

        Dim CliForQueryForm As New CliForQuery.CliForQ1(PKGNAME)
        CliForQueryForm.ChkLingua = True
        CliForQueryForm.ChkListino = True
        CliForQueryForm.ShowQueryPoolCli = IsDistributor
        CliForQueryForm.CurrInsegna = CurrInsegna

        CliForQueryForm.ShowDialog()

        Dim ClienteId As Integer = CliForQueryForm.CliForID
        Dim CliPoolId As Integer = 0

        If ClienteId > 0 Then

            DistributorID = CliForQueryForm.DistributorID

            SetCurrLayout(CliForQueryForm.CurrInsegna)

            Dim BaseCliID As Integer = ClienteId

            If DistributorID <> 0 Then
                CliPoolId = ClienteId
                ClienteId = DistributorID
            End If

            Me.IsPwdCli = False


            Me.SetupBolleRowNew(ClienteId, CliPoolId)
            ' Focus order: a date error first, then a number error, otherwise the detail grid.
            If Me.ErrorProvider1.GetError(Me.txbDocData) <> "" Then
                Me.txbDocData.Focus()
            ElseIf ErrorProvider1.GetError(Me.txbDocNum) <> "" Then
                Me.txbDocNum.Focus()
            Else
                Me.DataGridBolleDetail.Focus()
            End If


            If CliForQueryForm.ShowBloccoNote Then
                Me.ApriBloccoNote(BaseCliID, CliForQueryForm.CliForName)
            End If

        End If


    End Sub

    'Crea un DDT dai dati di un ORDINE:
    Private Sub MenuCommDaOrdine_Click(ByVal sender As System.Object,
                    ByVal e As System.EventArgs) Handles MenuCommDaOrdine.Click

        ' Like MenuCommessa_Click, but the header is built by SetupBolleRowDaDocumento, and focus
        ' and notes follow only when that returns True; this handler makes no SetCurrLayout call.
        Cursor.Current = Cursors.WaitCursor
        ControlsShiftUp(False)
        TipoBollaID = "PRECOMM"

        SetTipoBollaFlag(TipoBollaID)

        Dim CliForQueryForm As New CliForQuery.CliForQ1(PKGNAME)
        CliForQueryForm.ChkLingua = True
        CliForQueryForm.ChkListino = True
        CliForQueryForm.ShowQueryPoolCli = IsDistributor
        CliForQueryForm.CurrInsegna = CurrInsegna

        CliForQueryForm.ShowDialog()


        Dim ClienteId As Integer = CliForQueryForm.CliForID
        Dim CliPoolId As Integer = 0

        If ClienteId > 0 Then

            DistributorID = CliForQueryForm.DistributorID


            Dim BaseCliID As Integer = ClienteId

            If DistributorID <> 0 Then
                CliPoolId = ClienteId
                ClienteId = DistributorID
            End If

            Me.IsPwdCli = CliForQueryForm.IsPwd

            If SetupBolleRowDaDocumento(ClienteId, CliPoolId) Then
                Me.DataGridBolleDetail.Focus()

                If CliForQueryForm.ShowBloccoNote Then
                    Me.ApriBloccoNote(BaseCliID,
                                      CliForQueryForm.CliForName)
                End If
            End If

        End If


    End Sub

    Private Sub MenuTraspDaOrdine_Click(ByVal sender As System.Object,
                    ByVal e As System.EventArgs) Handles MenuTraspDaOrdine.Click

        ' Same as MenuCommDaOrdine_Click for type "PRETRASP", with IsPwdCli set False and the
        ' error-driven focus order of MenuTrasporto_Click.
        Cursor.Current = Cursors.WaitCursor
        ControlsShiftUp(False)
        TipoBollaID = "PRETRASP"

        SetTipoBollaFlag(TipoBollaID)

        Dim CliForQueryForm As New CliForQuery.CliForQ1(PKGNAME)
        CliForQueryForm.ChkLingua = True
        CliForQueryForm.ChkListino = True
        CliForQueryForm.ShowQueryPoolCli = IsDistributor
        CliForQueryForm.CurrInsegna = CurrInsegna

        CliForQueryForm.ShowDialog()


        Dim ClienteId As Integer = CliForQueryForm.CliForID
        Dim CliPoolId As Integer = 0

        If ClienteId > 0 Then

            DistributorID = CliForQueryForm.DistributorID

            Dim BaseCliID As Integer = ClienteId

            If DistributorID <> 0 Then
                CliPoolId = ClienteId
                ClienteId = DistributorID
            End If

            Me.IsPwdCli = False

            If SetupBolleRowDaDocumento(ClienteId, CliPoolId) Then
                If Me.ErrorProvider1.GetError(Me.txbDocData) <> "" Then
                    Me.txbDocData.Focus()
                ElseIf ErrorProvider1.GetError(Me.txbDocNum) <> "" Then
                    Me.txbDocNum.Focus()
                Else
                    Me.DataGridBolleDetail.Focus()
                End If

                If CliForQueryForm.ShowBloccoNote Then
                    Me.ApriBloccoNote(
                        BaseCliID, CliForQueryForm.CliForName)
                End If
            End If
        End If


    End Sub


End Class
