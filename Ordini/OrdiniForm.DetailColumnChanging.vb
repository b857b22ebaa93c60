' Drives the order detail grid: one handler moves the cursor past cells that don't apply to the
' current row, and the other completes a row from the article table when its model, size or colour
' key is entered. The two are linked through the grid's current cell. After a lookup,
' TblDetail_ColumnChanging sets the cell where editing should resume, and that raises
' DataGridOrdiniDetail_CurrentCellChanged, which applies its own skip rules. LastCellColNbr and
' NextColNbr keep the direction of movement between calls, so a skipped column is passed in the
' direction the user was already moving. Whenever TblDetail_ColumnChanging writes other columns of
' the same row, it first detaches itself and the ColumnChanged handler and then attaches them
' again, so its own writes don't re-enter it.
Imports System.Data.SqlClient
Imports ClientiFornitori
Imports CliForQuery
Imports Config
Imports ControlsDorribex
Imports EmailPdfDoc
Imports GetPrezzi
Imports PDFCreator.ComWrapper
Imports SelGenericDoc
Imports ShopDataUpdate
Imports Stat
Imports TabVendite
Imports UpdateMagaz

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the last detail column. It is where the cursor is parked once a row is complete,
    ''' and it is the upper bound of the column range that text rows skip.
    ''' </summary>
    Private Const LASTDETAILCOL As Integer = 14
    ''' <summary>
    ''' Index of the evaded quantity column. Only the universal layout skips it.
    ''' </summary>
    Private Const QEVASOCOL As Integer = 11
    ''' <summary>
    ''' Column 10 can hold the cursor only when this is 2 or 4; any other value makes the grid step
    ''' over that column.
    ''' </summary>
    Private ScontoActive As Integer
    ''' <summary>
    ''' Column of the last cell that was accepted rather than skipped. Because no skip updates it,
    ''' every step of a chain of skips is compared with the same starting column. Example: moving
    ''' from 6 to 7 gives 6 &lt; 7, so the step is +1 and the cursor lands on 8; at 8 the comparison
    ''' is still 6 &lt; 8, so the direction holds.
    ''' </summary>
    Private LastCellColNbr As Integer

#Region " eventi datagrid "
    ''' <summary>
    ''' Each redirect here assigns CurrentCell, which raises this event again. A run of columns to
    ''' skip is therefore crossed one column per call, and every call ends with Exit Sub before the
    ''' direction is stored.
    ''' </summary>
    Private Sub DataGridOrdiniDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOrdiniDetail.CurrentCellChanged
        ' CurrentRowIndex of -1 means the grid has no current row, so there is nothing to check.
        If DataGridOrdiniDetail.CurrentRowIndex > -1 Then
            Dim RowIdx As Integer
            Dim ColIdx As Integer
            Dim detailBindMgr As BindingManagerBase
            RowIdx = DataGridOrdiniDetail.CurrentCell.RowNumber
            ColIdx = DataGridOrdiniDetail.CurrentCell.ColumnNumber
            '#######################################################
            '----- gestione salto nelle colonne non editabili ------
            '#######################################################
            Select Case LastCellColNbr
                ' The previous column was to the right, so the user is moving left and skipped
                ' columns are passed with a step of -1.
                Case Is > ColIdx 'provenendo da un colonna successiva allora incremento di 1
                    NextColNbr = -1
                ' The redirect landed on the same column again, so the direction is reversed. A
                ' value of zero or below becomes +1.
                Case Is = ColIdx
                    If NextColNbr > 0 Then 'qualora la colonna sia la stessa dell'ultima cella, allora controllo la direzione
                        NextColNbr = -1
                    Else
                        NextColNbr = 1
                    End If
                Case Is < ColIdx
                    NextColNbr = 1
            End Select
            ' A "-" in the size or colour column marks an article that has no size or no colour
            ' (TblDetail_ColumnChanging writes it), so there is nothing to edit there.
            If ColIdx = 1 Or ColIdx = 2 Then
                If DataGridOrdiniDetail.Item(RowIdx, ColIdx) IsNot DBNull.Value Then
                    If DataGridOrdiniDetail.Item(RowIdx, ColIdx) = "-" Then
                        DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, DataGridOrdiniDetail.CurrentCell.ColumnNumber + NextColNbr)
                        Exit Sub
                    End If
                End If
            End If
            ' The quantity column and every column after it are reachable only when model, size
            ' and colour are all filled. If any of them is null, the cursor goes back to column 0.
            If ColIdx > 2 Then 'se sono gia sulla colonna quantita o oltre allora controllo che ModID e MisID non siano vuoti
                If DataGridOrdiniDetail.Item(RowIdx, 0) Is DBNull.Value Or DataGridOrdiniDetail.Item(RowIdx, 1) Is DBNull.Value Or DataGridOrdiniDetail.Item(RowIdx, 2) Is DBNull.Value Then 'ModID 
                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, 0)
                    Exit Sub
                End If
            End If
            ' When the default quantity feature is on, a new (still detached) row that already has
            ' a nonzero price is complete, so the cursor goes to column 0 of the next row.
            If ColIdx = 8 Then  'colonna prezzo
                If VenditeQdefArt Then  'se c'e' gestione inserimento quantita predefinita con tasto invio
                    Dim rowCurr As DataRowView = CType(BindingContext.Item(DataGridOrdiniDetail.DataSource, DataGridOrdiniDetail.DataMember).Current, DataRowView)
                    If rowCurr.Row.RowState = DataRowState.Detached Then
                        If rowCurr.Item("Prezzo") IsNot DBNull.Value Then
                            If rowCurr.Item("Prezzo") <> 0 Then
                                DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber + 1, 0)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            ' The universal layout does not edit columns 4, 5, QEVASOCOL and 12, so the cursor
            ' steps over them in the current direction.
            If CurrLayout = "universal" Then
                If ColIdx = 4 Or ColIdx = 5 Or ColIdx = QEVASOCOL Or ColIdx = 12 Then  'salta colonne indicate
                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, DataGridOrdiniDetail.CurrentCell.ColumnNumber + NextColNbr)
                    Exit Sub
                End If
            End If
            ' Column 7 is never edited, whatever the layout.
            If ColIdx = 7 Then 'salta colonna qta+sconto
                DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, DataGridOrdiniDetail.CurrentCell.ColumnNumber + NextColNbr)
                Exit Sub
            End If
            If ColIdx = 10 Then 'salta la qta preparata 
                If ScontoActive <> 2 And ScontoActive <> 4 Then
                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, DataGridOrdiniDetail.CurrentCell.ColumnNumber + NextColNbr)
                    Exit Sub
                End If
            End If
            ' The remaining rules depend on the article type stored in CodControl of the bound
            ' current row. A row without CodControl skips all of them.
            detailBindMgr = CType(BindingContext.Item(DataGridOrdiniDetail.DataSource, DataGridOrdiniDetail.DataMember), BindingManagerBase)
            If detailBindMgr.Count > 0 Then
                'SI SUPPONE CHE IL ROWSTATE SIA UNCHANGED O ADDED
                Dim rowCurr As DataRowView = CType(detailBindMgr.Current, DataRowView)
                If rowCurr.Item("CodControl") IsNot DBNull.Value Then
                    Dim cod As String = CType(rowCurr.Item("CodControl"), String)
                    ' Text-only rows have nothing to edit from column 4 to the column before
                    ' LASTDETAILCOL, so the cursor moves on to column 0 of the next row.
                    If ColIdx >= 4 And ColIdx < LASTDETAILCOL Then
                        If New CodControl(cod).CodTesto Then
                            If ColIdx < LASTDETAILCOL Then
                                DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber + 1, 0)
                                Exit Sub
                            End If
                        ElseIf New CodControl(cod).CodManualDesc Then ' se si tratta di descrizione privata pulita in colonna 3 (Desc)
                            If rowCurr.Item(DescFldName) IsNot DBNull.Value Then
                                If CType(rowCurr.Item(DescFldName), String) = "" Then
                                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, 3)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                    ' In the price column, an article type without quantity or price steps past
                    ' the column, and a type without price jumps to the next row. Neither branch
                    ' exits, so if both apply the second assignment wins, and column 8 is still
                    ' recorded below.
                    If ColIdx = 8 Then 'colonna prezzo
                        If New CodControl(cod).CodNoQtyPrezzo Then
                            DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, DataGridOrdiniDetail.CurrentCell.ColumnNumber + NextColNbr)
                        End If
                        If New CodControl(cod).CodNoPrezzo Then
                            DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber + 1, 0)
                        End If
                    End If
                End If
            End If
            ' Recorded only when the cell was accepted, or after the price column redirect above.
            LastCellColNbr = ColIdx
            '------------------- end -------------------------
            ChkCodiceReadOnly(DataGridOrdiniDetail.CurrentCell.ColumnNumber)
        End If
    End Sub
#End Region
#Region "eventi tabelle"
    ''' <summary>
    ''' Attached and detached with AddHandler and RemoveHandler instead of Handles. An exception
    ''' thrown here makes the DataTable reject the proposed value, and this is how an unknown model
    ''' or article is refused.
    ''' </summary>
    Private Sub TblDetail_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        ' Lookup key in the order model, size, colour, group. It is passed whole to
        ' SelArt.Rows.Find, so its order has to match the primary key of SelArt.
        Dim vals(3) As Object
        Dim arr() As String
        Dim cod As String
        Dim rowA As DataRow
        Dim leftMostDefaultColIndex As Short
        ' Only the three key columns start a lookup. A null proposed value is accepted with no
        ' checks.
        If e.Column.ColumnName = "ModID" Or e.Column.ColumnName = "MisID" Or e.Column.ColumnName = "ColID" Then
            If e.ProposedValue IsNot DBNull.Value Then 'se non e' null

                ' Column where editing resumes after a successful lookup: 5 by default, 3 in the
                ' universal layout. It is adjusted further below according to the article type.
                leftMostDefaultColIndex = 5
                If CurrLayout = "universal" Then
                    leftMostDefaultColIndex = 3
                End If
                Select Case e.Column.ColumnName
                    Case "ModID"
                        ' Upper-cased before it is stored, so the key matches the codes in the
                        ' article table.
                        e.ProposedValue = CType(e.ProposedValue, String).ToUpper()
                        vals(0) = e.ProposedValue
                        vals(1) = e.Row("MisID") 'current value 
                        vals(2) = e.Row("ColID") 'current value 
                        'qualora in ModID sia l'unico campo cambiato allora faccio il suggerimento della descrizione gruppo modello
                        arr = GetDatiModello(CType(vals(0), String))
                        ' GetDatiModello returns the suggested group in element 0 and the article
                        ' type code in element 1. A non-empty group is written with the handlers
                        ' detached, so that write does not come back into this method.
                        If arr(0) <> "" Then
                            'suggerisce il gruppo modello SE introdotto dall'utente ha il cod articolo corrispondente
                            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            e.Row("Gruppo") = arr(0)
                            AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            vals(3) = e.Row("Gruppo") 'current value 
                        Else
                            vals(3) = e.Row("Gruppo") 'current value 
                        End If
                        ' An empty type code means the model is unknown, which leads to the Else
                        ' branch that rejects the value.
                        cod = arr(1)
                        If cod <> "" Then
                            'ordinariForm è anche scritto come standard quindi non so se i controlli devono esser fatti qui di seguito
                            e.Row.RowError = ""
                            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            ' An article without sizes gets "-" as its size. An article with sizes
                            ' has a leftover "-" cleared to null, so the user must pick a real
                            ' size. Colour follows the same rule below.
                            If New CodControl(cod).ArtMisura Then
                                If Not e.Row("MisID") Is DBNull.Value Then
                                    If e.Row("MisID") = "-" Then
                                        vals(1) = System.DBNull.Value
                                        e.Row("MisID") = System.DBNull.Value
                                    End If
                                End If
                            Else
                                vals(1) = "-"
                                e.Row("MisID") = "-"
                            End If
                            If New CodControl(cod).ArtColore Then
                                If Not e.Row("ColID") Is DBNull.Value Then
                                    If e.Row("ColID") = "-" Then
                                        vals(2) = System.DBNull.Value
                                        e.Row("ColID") = System.DBNull.Value

                                    End If
                                End If
                            Else
                                vals(2) = "-"
                                e.Row("ColID") = "-"
                            End If
                            AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

                        Else
                            ' Unknown model: CercaSubArt receives the message. When it returns
                            ' True the pending edit is cancelled; otherwise the message becomes
                            ' the row error. In both cases the throw rejects the new ModID.
                            Dim mess As String
                            mess = "Kodex " + CType(vals(0), String) + " nicht vorhanden!"
                            If CercaSubArt(CType(vals(0), String), mess) Then
                                CType(Me.BindingContext.Item(DataViewOrdiniDetail), BindingManagerBase).CancelCurrentEdit()
                            Else
                                e.Row.RowError = mess
                            End If

                            Throw New System.Exception()
                        End If
                        ' In the universal layout, a model that needs both a size and a colour
                        ' leaves both null after the rules above. It only gets a row error and is
                        ' not rejected.
                        If CurrLayout = "universal" And (vals(1) Is DBNull.Value And vals(2) Is DBNull.Value) Then
                            Dim mess As String
                            mess = "Im Dokumentlayout " + Chr(34) + "universal" + Chr(34) + " ist der Kodex " + CType(vals(0), String) + " nicht erlaubt!"
                            e.Row.RowError = mess
                        End If
                    ' Size codes are upper-cased only in the sportswear layout. Colour codes are
                    ' never changed.
                    Case "MisID"
                        If CurrLayout = "sportswear" Then
                            e.ProposedValue = CType(e.ProposedValue, String).ToUpper()
                        End If
                        vals(0) = e.Row("ModID") 'current value 
                        vals(1) = e.ProposedValue
                        vals(2) = e.Row("ColID") 'current value 
                        vals(3) = e.Row("Gruppo") 'current value 
                    Case "ColID"
                        vals(0) = e.Row("ModID") 'current value 
                        vals(1) = e.Row("MisID") 'current value 
                        vals(2) = e.ProposedValue
                        vals(3) = e.Row("Gruppo") 'current value 
                End Select

                ' The lookup needs all four parts. For example, entering a model while the size is
                ' still null changes nothing more here, because the row is completed later when
                ' the last missing key is typed.
                If vals(0) IsNot DBNull.Value AndAlso vals(1) IsNot DBNull.Value AndAlso vals(2) IsNot DBNull.Value AndAlso vals(3) IsNot DBNull.Value Then
                    'se modello-misura-colore-gruppo è valido cioe' son stati riempiti i 4 campi 
                    rowA = DsOrdini1.SelArt.Rows.Find(vals)
                    ' When the key is not in SelArt, ReadArtDetail is called with it and the
                    ' search is repeated. If that also fails, the group suggested for the model
                    ' replaces vals(3) and a last Find is made.
                    If rowA Is Nothing Then
                        'se non trovo l'articolo vado a vedere se il modello e NON codiceLeverable esiste nella tabella articoli ben sapendo che ti è permesso inserire solo il codiceLeverable della colonna in ingrosso
                        'torno con un articolo selezionato
                        ReadArtDetail(vals)

                        'verifico se il modello esiste 
                        rowA = DsOrdini1.SelArt.Rows.Find(vals)
                        If rowA Is Nothing Then
                            arr = GetDatiModello(CType(vals(0), String))
                            If arr(0) <> "" Then
                                'suggerisce il gruppo modello
                                RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                                RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                                e.Row("Gruppo") = arr(0)
                                AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                                AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                                vals(3) = e.Row("Gruppo") 'current value 
                            End If
                        End If
                        rowA = DsOrdini1.SelArt.Rows.Find(vals)
                    End If
                    ' Still no article. For a new detached row, a True from CercaSubArt cancels
                    ' the edit and parks the cursor on the last column, or on column 0 when that
                    ' assignment fails. A False leaves the value accepted and changes nothing. For
                    ' an existing row, the throw rejects the value.
                    If rowA Is Nothing Then
                        Dim mess As String
                        mess = "Artikel " + CType(vals(0), String) + "/" + CType(vals(1), String) + "/" + CType(vals(2), String) + " nicht vorhanden!"
                        If CType(CType(Me.BindingContext.Item(DataViewOrdiniDetail), BindingManagerBase).Current, DataRowView).Row.RowState = DataRowState.Detached Then
                            If CercaSubArt(CType(vals(0), String), "") Then
                                'annullo le modifiche perche sennò il rowstate e' modified
                                CType(Me.BindingContext.Item(DataViewOrdiniDetail), BindingManagerBase).CancelCurrentEdit()
                                Try
                                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                                Catch ex As Exception
                                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, 0)

                                End Try

                            End If
                        Else
                            CercaSubArt(CType(vals(0), String), mess)
                            'qualora il gruppo modello non sia inserito completamente
                            Throw New System.Exception(mess)
                        End If
                    Else

                        ' The article was found, so any row error from earlier attempts is
                        ' cleared.
                        e.Row.RowError = "" 'meglio sempre cancellare cosi lo status riga torna corretto

                        Dim prezzoName As String
                        prezzoName = "Prezzo"

                        ' The checkbox chooses which price field is requested from GetPrezzi, and
                        ' below it also chooses which result is read back.
                        If CheckPrezziA1.Checked Then prezzoName = "PrezzoA1"

                        ' Price lookup keyed on the found article's type code, key and the
                        ' customer's price list.
                        GetP = New GetPrezzi.GetPrezzi
                        GetP.ConnStr = SqlConn.ConnectionString
                        GetP.PrezziKeys.CodControl = rowA.Item("CodControl").ToString()
                        GetP.PrezziKeys.TabID = CliForListino
                        GetP.PrezziKeys.ModID = rowA.Item("ModID").ToString()
                        GetP.PrezziKeys.MisID = rowA.Item("MisID").ToString()
                        GetP.PrezziKeys.ColID = rowA.Item("ColID").ToString()
                        GetP.ChkZeroInSammel = True
                        GetP.ChkPrezzoAnno = prezzoName
                        GetP.ChkCompoInAllMisure = CompoInAllMisure
                        GetP.Prezzi()
                        'GetP.PrezziImporti restituisce maggiorato
                        If GetP.GPMessage <> "" Then
                            'visualizzo il messaggio
                            If GetP.GPReturn <> 0 Then
                                ' A nonzero GPReturn shows the message as an error and zero shows
                                ' it as a warning. Either way the returned price is still used.
                                MessageBox.Show(CType(rowA.Item("Desc" + CliForLingua) + ":" + vbCrLf + GetP.GPMessage, String), "Preis", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show(CType(rowA.Item("Desc" + CliForLingua) + ":" + vbCrLf + GetP.GPMessage, String), "Preis", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If
                        Dim prezzo As Decimal
                        'GetP.PrezziImporti restituisce maggiorato senza arrotondare
                        If CheckPrezziA1.Checked Then
                            prezzo = GetP.PrezziImporti.PrezzoA1
                        Else
                            prezzo = GetP.PrezziImporti.Prezzo
                        End If

                        'sovrascrivo
                        'questa operazione causa un'altro schedute validate che porta a sovrascrivere - non solo qta e prezzi anche le note sulla riga (da pensare).
                        'prima della versione 1.6.386 veniva fatta ma i dati manuali erano solo alcuni nei dati ora ce ne sono di più rischio perdite contenuto
                        'per adess riaggiungo solo alcuni valori ecc qta
                        cod = CType(rowA.Item("CodControl"), String)
                        ' An existing row keeps its current quantity and amount, so entering the
                        ' key again does not overwrite values typed by hand.
                        Dim qty As Object
                        Dim perc As Object
                        Dim Importo As Object
                        Dim qtaMagaz As Object
                        qty = e.Row("Quantita")
                        ' The header discount is typed as a percentage and stored as a fraction:
                        ' "10" gives 0.1.
                        perc = CSng(txbSconto.Text) / 100
                        Importo = e.Row("Importo")
                        qtaMagaz = System.DBNull.Value
                        ' Stock quantity is read only when stock management is on and the article
                        ' type manages stock. Otherwise it stays null, and that null also
                        ' suppresses the stock indicator below.
                        If MagActive Then
                            If New CodControl(cod).GestMagazzino Then
                                qtaMagaz = GetQtaMagazzino(vals)
                            End If
                        End If

                        ' A new row starts from the type's default quantity. With the default
                        ' quantity feature on, a normal article uses the value of VenditeQdefArt
                        ' instead.
                        If e.Row.RowState = DataRowState.Detached Then
                            qty = CSng(New CodControl(cod).QDefault)
                            If VenditeQdefArt Then
                                If New CodControl(cod).CodNormale Then
                                    qty = VenditeQdefArt
                                End If
                            End If
                        End If
                        ' Text rows carry no quantity, discount or amount.
                        If New CodControl(cod).CodTesto Then
                            qty = 0.0F
                            perc = 0.0F
                            Importo = Decimal.Zero
                        ElseIf Not New CodControl(cod).CodImmMisure Then
                            ' For types without quantity and price, the price is moved into the
                            ' amount and then zeroed: a price of 15 becomes Importo 15 and Prezzo
                            ' 0, so the recalculation further down is skipped. When the price is
                            ' zero, the amount comes from ImportoPercentSuSomma.
                            If New CodControl(cod).CodNoQtyPrezzo Then
                                qty = CSng(New CodControl(cod).QDefault)
                                perc = 0.0F
                                If prezzo <> Decimal.Zero Then
                                    Importo = prezzo
                                    prezzo = Decimal.Zero
                                Else
                                    Importo = ImportoPercentSuSomma(cod)
                                End If
                            End If
                        End If

                        ' Every write below would otherwise start this handler again, and the
                        ' Sconto rule at the end would divide perc a second time. The Finally
                        ' block reattaches both handlers even if a write throws.
                        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        Try
                        e.Row("OrdineID") = SelectedOrdineID
                        'ma nn posso modificare prezzo quantita e sconto?
                        e.Row("ModID") = rowA.Item("ModID")
                        e.Row("MisID") = rowA.Item("MisID")
                        e.Row("ColID") = rowA.Item("ColID")
                        e.Row("DescMod") = rowA.Item("Desc" + CliForLingua)
                        e.Row("DescMis") = rowA.Item(CliForMisDesc)
                        e.Row("DescCol") = rowA.Item("Col" + CliForLingua)
                        ' The universal layout shows no size or colour descriptions.
                        e.Row("DescUnica") = ""
                        If CurrLayout = "universal" Then
                            e.Row("DescMis") = ""
                            e.Row("DescCol") = ""
                        End If

                        e.Row("Quantita") = qty
                        e.Row("Prezzo") = prezzo
                        e.Row("Sconto") = perc
                        e.Row("Importo") = Importo
                        ' Only new rows get their links and counters reset. An existing row keeps
                        ' its notes, commission and evaded or prepared quantities.
                        If e.Row.RowState = DataRowState.Detached Then
                            e.Row("Note") = System.DBNull.Value
                            e.Row("Provvigione") = 0
                            e.Row("QEvaso") = 0
                            e.Row("QPreparato") = 0
                            e.Row("OffDetailID") = 0
                            e.Row("OffID") = 0
                            e.Row("OrdiniForID") = 0
                        End If
                        e.Row("CodControl") = cod
                        e.Row("QtaMagaz") = qtaMagaz
                        ' Stock indicator from the row quantity compared with the stock quantity,
                        ' set only when a stock quantity was read.
                        If qtaMagaz IsNot System.DBNull.Value Then e.Row("ImaIdx") = GetSemaforoMagaz(CSng(e.Row("Quantita")), CSng(qtaMagaz))
                        ' Chooses the resume column by type. Text rows go to 0, or to the last
                        ' column once a description exists. Manual descriptions go to 0.
                        ' Immediate-size types go one column left. No-quantity types go one right,
                        ' or to the last column when an amount is set. Normal articles go one
                        ' right under the skip setting. Example: a no-quantity type goes from 5 to
                        ' 6, or from 3 to 4 in universal.
                        If New CodControl(cod).CodTesto Then
                            leftMostDefaultColIndex = 0
                            If e.Row(DescFldName) IsNot DBNull.Value Then
                                If CType(e.Row(DescFldName), String) <> "" Then
                                    leftMostDefaultColIndex = LASTDETAILCOL
                                End If
                            End If
                        ElseIf New CodControl(cod).CodManualDesc Then
                            leftMostDefaultColIndex = 0
                        ElseIf New CodControl(cod).CodImmMisure Then
                            leftMostDefaultColIndex = leftMostDefaultColIndex - 1
                        ElseIf New CodControl(cod).CodNoQtyPrezzo Then
                            leftMostDefaultColIndex = leftMostDefaultColIndex + 1
                            If CType(e.Row("Importo"), Decimal) <> Decimal.Zero Then
                                leftMostDefaultColIndex = LASTDETAILCOL
                            End If
                        Else
                            If SkipVenditeQdefArt Then
                                If New CodControl(cod).CodNormale Then
                                    If VenditeQdefArt Then
                                        leftMostDefaultColIndex = leftMostDefaultColIndex + 1
                                        If e.Row("Importo") IsNot DBNull.Value Then
                                            If CType(e.Row("Importo"), Decimal) <> Decimal.Zero Then
                                                leftMostDefaultColIndex = LASTDETAILCOL
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' Amount = price × (1 − discount) × quantity, rounded to 2 decimals with
                        ' Math.Round's default to-even rule at midpoints. Example: 12.50 × 0.9 × 3
                        ' = 33.75.
                        If e.Row("Prezzo") <> 0 Then
                            'qty ora è single
                            e.Row("Importo") = CDec(Math.Round(e.Row("Prezzo") * (1 - CType(e.Row("Sconto"), Double)) * e.Row("Quantita"), 2))
                        Else
                            ' With a zero price, the amount already set stays as it is, and only a
                            ' null amount becomes zero.
                            If e.Row("Importo") Is DBNull.Value Then
                                e.Row("Importo") = Decimal.Zero
                            End If
                        End If
                        Finally
                        AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End Try
                        ' Runs after the handlers are attached again, and only for a found
                        ' article.
                        LoadPibFoto(rowA, pibFoto)

                        ' The cursor is moved only when the target column is not 0 and only while
                        ' IsSkipToField is still False. The flag is set before the move, and this
                        ' handler never clears it.
                        If leftMostDefaultColIndex <> 0 And Not IsSkipToField Then 'salta anche al primo campo utile
                            IsSkipToField = True
                            DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, leftMostDefaultColIndex)
                        End If
                    End If
                End If
            End If
        End If
        'quanto riscontro in quantita e importo prezzi e sconto siano numerici
        'piuttosto che modificare le property in design mode per lo Status Mode (che bloccherebbe le altri colonne) e quindi l'utilizzo di celle numeriche
        'tutto a stringa con scopo di mantenere l'importo non modificabile - testo sempre allineato a sx + l'id nascosta
        If e.Column.ColumnName = "Sconto" Then
            ' A discount typed as a percentage is stored as a fraction: 20 becomes 0.2. The write
            ' of perc above runs with this handler detached, so it is not divided again.
            If e.ProposedValue IsNot DBNull.Value Then e.ProposedValue = e.ProposedValue / 100
        End If

    End Sub

#End Region
End Class
