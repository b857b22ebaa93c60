' Keeps the rows of the offer detail grid consistent while the user edits them. The ColumnChanging
' handler reacts to edits of the three article key columns (ModID, MisID, ColID). It normalises
' the keys, finds the article in the SelArt table (loading it through ReadArtDetail on a miss),
' asks GetPrezzi for a price, fills the rest of the row and moves the grid cursor to a follow-up
' column. The ColumnChanged handler recalculates the amount after edits to quantity, price,
' discount or amount, keeps the stock indicator aligned and moves the cursor forward on new rows.
' Both handlers detach themselves from the OfferteDetail table events around each of their own
' writes and reattach afterwards, so those writes do not re-enter them; every RemoveHandler pair
' must stay matched by its AddHandler pair. A third handler makes the toolbar buttons follow the
' grid's enabled state.
Imports System.Data.SqlClient
Imports ControlsDorribex
Imports Config
Imports GetPrezzi
Imports SelGenericDoc
Imports CliForQuery
Imports PDFCreator.ComWrapper
Imports EmailPdfDoc
Imports Impostazioni
Imports System.Net.Mail

Partial Public Class OfferteForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds rows copied for pasting; here it only decides whether the paste button may be enabled,
    ''' which it is only while this is not Nothing.
    ''' </summary>
    Dim TblCopiaRighe As DataTable

    ''' <summary>
    ''' Fires before a detail column value is stored, so throwing here rejects the proposed value.
    ''' At the end, any non-null Sconto proposal is divided by 100 for every column edit, so a typed
    ''' 10 is stored as 0.1, the fraction that the amount formulas in both handlers expect.
    ''' </summary>
    Private Sub TblDetail_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        ' Only the three key columns start an article lookup; every other column falls straight
        ' through to the discount scaling at the end.
        If e.Column.ColumnName = "ModID" Or e.Column.ColumnName = "MisID" Or e.Column.ColumnName = "ColID" Then

            ' A null key proposal, such as clearing a cell, is accepted without any lookup or row
            ' change.
            If e.ProposedValue IsNot DBNull.Value Then

                ' CurrentKeys holds ModID, MisID, ColID and Gruppo in that order, because it is
                ' passed to SelArt.Rows.Find and must follow that table's primary key order.
                ' ColIdx is the column the cursor jumps to after a successful fill: 5 by default
                ' and 3 in the universal layout.
                Dim CurrentKeys(3) As Object, Tx As String
                Dim ColIdx As Short = 5

                If CurrLayout = "universal" Then ColIdx = 3

                Select Case e.Column.ColumnName
                    Case "ModID"
                        ' The model code is upper-cased before use, so both the lookup and the
                        ' stored value are in upper case.
                        e.ProposedValue = CStr(e.ProposedValue).ToUpper

                        CurrentKeys(0) = e.ProposedValue : CurrentKeys(1) = e.Row.Item("MisID") : CurrentKeys(2) = e.Row.Item("ColID")
                        ' GetDatiModello returns an array: element 0 becomes the row's Gruppo, and
                        ' element 1 feeds CodControl, where an empty value means the model code is
                        ' unknown.
                        Dim DatiModello() As String = GetDatiModello(CurrentKeys(0)) 'GRUPPO
                        If DatiModello(0) <> "" Then
                            ' Writing Gruppo would otherwise raise this handler again for that
                            ' column.
                            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            e.Row.Item("Gruppo") = DatiModello(0)
                            AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            CurrentKeys(3) = e.Row.Item("Gruppo")
                        End If

                        ' For an unknown code, CercaSubArt gets the message text; if it returns
                        ' False the row shows the error, otherwise the grid edit is cancelled. In
                        ' both cases the exception rejects the proposed model code.
                        If DatiModello(1) = "" Then
                            Tx = "Kodex " & CurrentKeys(0) & " nicht vorhanden!"
                            If Not CercaSubArt(CurrentKeys(0), Tx) Then
                                e.Row.RowError = Tx
                            Else
                                OfferteDetailBindingSource.CancelEdit()
                            End If
                            Throw New Exception   'Avoid default MessageBox
                        Else
                            ' The article flags decide whether size and colour are entered. A
                            ' dimension the article uses has a "-" placeholder cleared to null, so
                            ' the user must type it; an unused dimension is filled with "-". For
                            ' example, an article with neither flag gets MisID "-" and ColID "-",
                            ' so all four keys are set and the lookup below runs at once.
                            Dim ArtCtrl As New CodControl(DatiModello(1))
                            e.Row.RowError = ""
                            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            If ArtCtrl.ArtMisura Then
                                If Not e.Row.Item("MisID") Is DBNull.Value AndAlso e.Row.Item("MisID") = "-" Then
                                    CurrentKeys(1) = DBNull.Value
                                    e.Row.Item("MisID") = DBNull.Value
                                End If
                            Else
                                CurrentKeys(1) = "-"
                                e.Row.Item("MisID") = "-"
                            End If
                            If ArtCtrl.ArtColore Then
                                If Not e.Row.Item("ColID") Is DBNull.Value AndAlso e.Row.Item("ColID") = "-" Then
                                    CurrentKeys(2) = DBNull.Value
                                    e.Row.Item("ColID") = DBNull.Value
                                End If
                            Else
                                CurrentKeys(2) = "-"
                                e.Row.Item("ColID") = "-"
                            End If
                            AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End If

                        ' In the universal layout, a code that still needs both size and colour is
                        ' marked with a row error, but the change is not rejected.
                        If CurrLayout = "universal" AndAlso (CurrentKeys(1) Is DBNull.Value AndAlso CurrentKeys(2) Is DBNull.Value) Then
                            Tx = "Im Dokumentlayout ""universal"" ist der Kodex " & CurrentKeys(0) & " nicht erlaubt!"
                            e.Row.RowError = Tx
                        End If

                        ' A text-block code only triggers an information box; the row keeps the
                        ' code and processing continues.
                        If DatiModello(1) <> "" Then
                            Dim ArtCtrl As New CodControl(DatiModello(1))
                            If ArtCtrl.CodBloccoTesto Then
                                Dim Mex() As String = {"Dieser Kodex entspricht einem Textblock und ist nur für die Dokument Nachricht bestimmt!" & vbCrLf & vbCrLf & "Wählen Sie den Kodex im ""suche Artikel"" Fenster, um den Textblock in die Dokumentnachricht autom. einzufügen.", "Artikelkodex Kontrolle"}
                                MessageBox.Show(Mex(0), Mex(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If

                    Case "MisID"
                        ' Size codes are upper-cased only in the sportswear layout; in other
                        ' layouts they are stored as typed.
                        If CurrLayout = "sportswear" Then e.ProposedValue = CStr(e.ProposedValue).ToUpper
                        CurrentKeys(0) = e.Row.Item("ModID") : CurrentKeys(1) = e.ProposedValue : CurrentKeys(2) = e.Row.Item("ColID")
                        CurrentKeys(3) = e.Row.Item("Gruppo")
                    Case "ColID"
                        ' For size and colour edits, the other keys come from the row and the new
                        ' value from the proposal, so the lookup sees the row as it will be after
                        ' the change.
                        CurrentKeys(0) = e.Row.Item("ModID") : CurrentKeys(1) = e.Row.Item("MisID") : CurrentKeys(2) = e.ProposedValue
                        CurrentKeys(3) = e.Row.Item("Gruppo")
                End Select

                '*** Lettura del prezzo di listino e assegnazione dei campi della riga di dettaglio
                If Not CurrentKeys(0) Is DBNull.Value AndAlso Not CurrentKeys(1) Is DBNull.Value AndAlso Not CurrentKeys(2) Is DBNull.Value AndAlso Not CurrentKeys(3) Is DBNull.Value Then
                    ' First tries the local SelArt cache, then loads the article with
                    ' ReadArtDetail and retries. If that also misses, it refreshes Gruppo from
                    ' GetDatiModello and tries once more, because a different Gruppo changes the
                    ' search key. The lookup runs only when all four keys are set; until then the
                    ' user simply keeps filling keys.
                    Dim ArtRif As DataRow = DsOfferte1.SelArt.Rows.Find(CurrentKeys)
                    If ArtRif Is Nothing Then
                        ReadArtDetail(CurrentKeys)
                        ArtRif = DsOfferte1.SelArt.Rows.Find(CurrentKeys)
                        If ArtRif Is Nothing Then
                            Dim DatiModello() As String = GetDatiModello(CurrentKeys(0))
                            If DatiModello(0) <> "" Then
                                RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                                RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                                e.Row.Item("Gruppo") = DatiModello(0)
                                AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                                AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                                CurrentKeys(3) = e.Row.Item("Gruppo")
                            End If
                        End If
                        ArtRif = DsOfferte1.SelArt.Rows.Find(CurrentKeys)
                    End If
                    ' The behaviour for a missing article depends on whether the grid's current
                    ' row is still new (detached). For a new row, CercaSubArt runs without a
                    ' message, and if it returns True the edit is cancelled and the cursor moves
                    ' to the last detail column, or to column 0 if that move throws. For an
                    ' existing row, the message is shown through CercaSubArt and the exception
                    ' rejects the key.
                    If ArtRif Is Nothing Then
                        Tx = "Artikel " & CurrentKeys(0) & "/" & CurrentKeys(1) & "/" & CurrentKeys(2) & " nicht vorhanden!"
                        If DirectCast(OfferteDetailBindingSource.Current, DataRowView).Row.RowState = DataRowState.Detached Then
                            If CercaSubArt(CurrentKeys(0), "") Then
                                OfferteDetailBindingSource.CancelEdit()
                                Try
                                    DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                                Catch ex As Exception
                                    DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, 0)
                                End Try
                            End If
                        Else
                            CercaSubArt(CurrentKeys(0), Tx)
                            Throw New Exception(Tx) 'Avoid default MessageBox
                        End If
                    Else
                        ' The Finally block reattaches the handlers even if the price lookup or a
                        ' conversion throws. The exception still propagates and rejects the key
                        ' change.
                        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        Try
                        e.Row.RowError = ""
                        ' ColID here names the price column to read, not the colour key. It
                        ' becomes PrezzoA1 when the checkbox is ticked and is passed to GetPrezzi
                        ' as ChkPrezzoAnno.
                        Dim ColID As String = "Prezzo"
                        If CheckPrezziA1.Checked Then ColID = "PrezzoA1"

                        ' A fresh GetPrezzi instance is built for every lookup and stored in the
                        ' form-level GetP. Its keys come from the found article row plus the
                        ' customer price list CliForListino.
                        GetP = New GetPrezzi.GetPrezzi
                        GetP.ConnStr = SqlConn.ConnectionString
                        GetP.PrezziKeys.CodControl = ArtRif.Item("CodControl").ToString
                        GetP.PrezziKeys.TabID = CliForListino
                        GetP.PrezziKeys.ModID = ArtRif.Item("ModID").ToString
                        GetP.PrezziKeys.MisID = ArtRif.Item("MisID").ToString
                        GetP.PrezziKeys.ColID = ArtRif.Item("ColID").ToString
                        GetP.ChkZeroInSammel = True
                        GetP.ChkPrezzoAnno = ColID
                        GetP.ChkCompoInAllMisure = CompoInAllMisure
                        GetP.Prezzi()
                        ' A price message is shown with an error icon when GPReturn is True and
                        ' with a warning icon otherwise; neither case stops the row from being
                        ' filled.
                        If GetP.GPMessage <> "" Then
                            If GetP.GPReturn Then
                                MessageBox.Show(ArtRif.Item("Desc" & CliForLingua) & ":" & vbCrLf & GetP.GPMessage, "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show(ArtRif.Item("Desc" & CliForLingua) & ":" & vbCrLf & GetP.GPMessage, "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If

                        Dim Prezzo As Decimal
                        ' Reads the same price column that was requested through ChkPrezzoAnno.
                        If CheckPrezziA1.Checked Then
                            Prezzo = GetP.PrezziImporti.PrezzoA1
                        Else
                            Prezzo = GetP.PrezziImporti.Prezzo
                        End If

                        Dim CodCtrlRef As String = ArtRif.Item("CodControl")
                        ' The header discount box is read as a percentage and turned into a
                        ' fraction, so "10" gives 0.1. Non-numeric text makes CSng throw, which
                        ' rejects the change. Imp keeps the row's current amount unless a rule
                        ' below replaces it.
                        Dim Qta As Object = e.Row.Item("Quantita"), Sco As Object = CSng(txbSconto.Text) / 100
                        ' ImpMagaz stays null unless the stock module is active and the article
                        ' code is stock-managed, in which case GetQtaMagazzino fills it.
                        Dim Imp As Object = e.Row.Item("Importo"), ImpMagaz As Object = DBNull.Value

                        '*** Aggiunge Qta magaz
                        If MagActive AndAlso New CodControl(CodCtrlRef).GestMagazzino Then ImpMagaz = GetQtaMagazzino(CurrentKeys)

                        '*** Se articolo nuovo assegna di default la quantità presente sull'anagrafica articolo 
                        If e.Row.RowState = DataRowState.Detached Then
                            ' A new row starts with the article's default quantity; for normal
                            ' codes a nonzero VenditeQdefArt replaces it.
                            Qta = CType(New CodControl(CodCtrlRef).QDefault, Single)
                            If VenditeQdefArt <> 0 AndAlso New CodControl(CodCtrlRef).CodNormale Then Qta = VenditeQdefArt
                        End If

                        ' Text codes carry no quantity, discount or amount. Codes flagged
                        ' CodNoQtyPrezzo (unless also CodImmMisure) take their default quantity
                        ' and no discount, and their price is moved into the amount. For example,
                        ' a price of 25 becomes Importo 25 with Prezzo 0, so the recalculation
                        ' below leaves it alone. With no price, ImportoPercentSuSomma supplies the
                        ' amount.
                        If New CodControl(CodCtrlRef).CodTesto Then
                            Qta = CType(0, Single) : Sco = CType(0, Single) : Imp = CDec(0)
                        Else
                            If Not New CodControl(CodCtrlRef).CodImmMisure AndAlso New CodControl(CodCtrlRef).CodNoQtyPrezzo Then
                                Qta = CType(New CodControl(CodCtrlRef).QDefault, Single)
                                Sco = CType(0, Single)
                                If Prezzo <> 0 Then
                                    Imp = CDec(Prezzo)
                                    Prezzo = CDec(0)
                                Else
                                    Imp = ImportoPercentSuSomma(CodCtrlRef)
                                End If
                            End If
                        End If

                        Dim CurrentDataRow As DataRowView = OfferteBindingSource.Current
                        ' The detail is tied to the current offer header row. The keys are
                        ' rewritten from the found article row, descriptions are read from
                        ' language-suffixed columns, and the size description column name comes
                        ' from CliForMisDesc.
                        e.Row.Item("OffertaID") = CurrentDataRow.Item("ID")
                        e.Row.Item("ModID") = ArtRif.Item("ModID")
                        e.Row.Item("MisID") = ArtRif.Item("MisID")
                        e.Row.Item("ColID") = ArtRif.Item("ColID")
                        e.Row.Item("DescMod") = ArtRif.Item("Desc" & CliForLingua)
                        e.Row.Item("DescMis") = ArtRif.Item(CliForMisDesc)
                        e.Row.Item("DescCol") = ArtRif.Item("Col" & CliForLingua)
                        ' The universal layout shows no size or colour descriptions.
                        If CurrLayout = "universal" Then : e.Row.Item("DescMis") = "" : e.Row.Item("DescCol") = "" : End If
                        e.Row.Item("Quantita") = Qta
                        e.Row.Item("Prezzo") = Prezzo
                        e.Row.Item("Sconto") = Sco
                        e.Row.Item("Importo") = Imp

                        If e.Row.RowState = DataRowState.Detached Then
                            ' Only new rows get these defaults, so editing a key on an existing
                            ' row keeps its notes, commission, processed quantities and
                            ' references.
                            e.Row.Item("Note") = DBNull.Value
                            e.Row.Item("Provvigione") = 0
                            e.Row.Item("QEvaso") = 0
                            e.Row.Item("QPreparato") = 0
                            e.Row.Item("RifDetailID") = 0
                            e.Row.Item("RifID") = 0
                        End If

                        e.Row.Item("CodControl") = CodCtrlRef
                        e.Row.Item("QtaMagaz") = ImpMagaz

                        ' Amount equals price times (1 − discount) times quantity, rounded to 2
                        ' decimals. For example, 12.50 × 0.9 × 3 gives 33.75. With a zero price
                        ' the current amount is kept, and a null amount becomes 0.
                        If e.Row.Item("Prezzo") <> 0 Then
                            e.Row.Item("Importo") = CDec(Math.Round(e.Row.Item("Prezzo") * (1 - CType(e.Row.Item("Sconto"), Double)) * e.Row.Item("Quantita"), 2))
                        Else
                            If e.Row.Item("Importo") Is DBNull.Value Then e.Row.Item("Importo") = 0D
                        End If

                        ' Picks the next cursor column. Text codes and manual-description codes
                        ' use 0, which means no jump, except that a text code with a filled
                        ' description goes to the last column. CodImmMisure moves one column back.
                        ' CodNoQtyPrezzo, and normal codes when SkipVenditeQdefArt and a default
                        ' quantity apply, move one column forward, or to the last column once the
                        ' amount is nonzero. For example, in the standard layout with a zero
                        ' amount, 5 becomes 6.
                        If New CodControl(CodCtrlRef).CodTesto Then
                            ColIdx = 0
                            If Not e.Row.Item("DescMod") Is DBNull.Value AndAlso CStr(e.Row.Item("DescMod")) <> "" Then
                                ColIdx = LASTDETAILCOL
                            End If
                        ElseIf New CodControl(CodCtrlRef).CodManualDesc Then
                            ColIdx = 0
                        Else
                            If Not New CodControl(CodCtrlRef).CodImmMisure Then
                                If New CodControl(CodCtrlRef).CodNoQtyPrezzo Then
                                    ColIdx += 1
                                    If CDec(e.Row.Item("Importo")) <> 0 Then
                                        ColIdx = LASTDETAILCOL
                                    End If
                                Else
                                    If SkipVenditeQdefArt AndAlso New CodControl(CodCtrlRef).CodNormale AndAlso VenditeQdefArt <> 0 Then
                                        ColIdx += 1
                                        If Not e.Row.Item("Importo") Is DBNull.Value AndAlso CDec(e.Row.Item("Importo")) <> 0 Then
                                            ColIdx = LASTDETAILCOL
                                        End If
                                    End If
                                End If
                            Else
                                ColIdx -= 1
                            End If
                        End If

                        Finally
                        ' Always reattaches, matching the RemoveHandler pair before the Try.
                        AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End Try

                        ' The article photo is loaded after the handlers are back, whatever cursor
                        ' rule applied.
                        LoadPibFoto(ArtRif, pibFoto)

                        ' A ColIdx of 0 counts as False and leaves the cursor where it is.
                        ' IsSkipToField allows a single jump until ColumnChanged clears it.
                        If ColIdx Then
                            If Not IsSkipToField Then
                                IsSkipToField = True
                                DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, ColIdx)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        'Patch bug datagrid!!!
        If e.Column.ColumnName = "Sconto" AndAlso e.ProposedValue IsNot DBNull.Value Then e.ProposedValue /= 100

    End Sub

    ''' <summary>
    ''' Fires after a detail column value is stored, and recalculates fields derived from it. Every
    ''' call clears IsSkipToField, re-arming the cursor jump in ColumnChanging.
    ''' </summary>
    Private Sub TblDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        IsSkipToField = False

        ' A null value leaves all derived fields as they are.
        If Not e.ProposedValue Is DBNull.Value Then
            If e.Column.ColumnName = "Quantita" Or e.Column.ColumnName = "Prezzo" Or e.Column.ColumnName = "Importo" Or e.Column.ColumnName = "Sconto" Then
                ' Codes flagged CodNoQtyPrezzo always keep quantity 1, so a typed 4 is reset to 1
                ' before the amount is recalculated.
                If e.Column.ColumnName = "Quantita" AndAlso New CodControl(e.Row.Item("CodControl")).CodNoQtyPrezzo = True Then
                    If e.ProposedValue <> 1 Then
                        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row.Item("Quantita") = 1
                        AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End If
                End If

                '*** Allinea Qta magazzino
                If e.Column.ColumnName = "Quantita" AndAlso MagActive AndAlso Not e.Row.Item("QtaMagaz") Is DBNull.Value AndAlso New CodControl(e.Row.Item("CodControl")).GestMagazzino Then
                    ' The stock indicator index is derived from quantity and stock quantity, and
                    ' is written only when it changes, which avoids a needless row change.
                    Dim ImaIdx As Integer = GetSemaforoMagaz(e.Row.Item("Quantita"), e.Row.Item("QtaMagaz"))
                    If e.Row.Item("ImaIdx") <> ImaIdx Then
                        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row.Item("ImaIdx") = ImaIdx
                        AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End If
                End If

                ' Any edit to quantity, price, discount or amount recomputes the amount from the
                ' price whenever the price is nonzero, so a typed amount on a priced row is
                ' overwritten.
                If e.Row.Item("Prezzo") <> 0 Then
                    RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    e.Row.Item("Importo") = CDec(Math.Round(e.Row.Item("Prezzo") * (1 - CType(e.Row.Item("Sconto"), Double)) * e.Row.Item("Quantita"), 2))
                    AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End If
            End If

            ' This applies only when the user types an amount directly and no price replaced it
            ' above; computed amounts keep their sign. For codes with a negative sign, a typed 50
            ' or -50 is stored as -50.
            If e.Column.ColumnName = "Importo" AndAlso e.Row.Item("Prezzo") = 0 AndAlso e.Row.Item("Importo") <> 0 Then
                If New CodControl(e.Row.Item("CodControl")).Segno < 0 Then
                    RemoveHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    e.Row.Item("Importo") = -Math.Abs(CDec(e.Row.Item("Importo")))
                    AddHandler DsOfferte1.OfferteDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsOfferte1.OfferteDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End If
            End If

            ' When the colour description changes on a row that already has both quantity and
            ' price, the cursor skips to the last detail column.
            If e.Column.ColumnName = "DescCol" Then
                If e.Row.Item("Quantita") <> 0 AndAlso e.Row.Item("Prezzo") <> 0 Then
                    DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                End If
            End If

            ' Only on new rows, a nonzero quantity (with a price), price or amount moves the
            ' cursor straight to the last detail column.
            If e.Row.RowState = DataRowState.Detached Then
                If e.Column.ColumnName = "Quantita" Then
                    If e.Row.Item("Quantita") <> 0 AndAlso e.Row.Item("Prezzo") <> 0 Then
                        DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                    End If
                End If

                If e.Column.ColumnName = "Prezzo" Then
                    If e.Row.Item("Prezzo") <> 0 Then
                        DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                    End If
                End If

                If e.Column.ColumnName = "Importo" Then
                    If e.Row.Item("Importo") <> 0 Then
                        DataGridOfferteDetail.CurrentCell = New DataGridCell(DataGridOfferteDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toolbar actions follow the grid. Paste is enabled only when rows have been copied. Disabling
    ''' the grid also hides the document text panel, and the two links take the grid's enabled state
    ''' in both cases.
    ''' </summary>
    Private Sub DataGridOfferteDetail_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOfferteDetail.EnabledChanged

        If DataGridOfferteDetail.Enabled Then
            ToolStripButCopia.Enabled = True
            If Not TblCopiaRighe Is Nothing Then ToolStripButIncolla.Enabled = True
            ToolStripButImporta.Enabled = True
            ToolStripButSpostaSu.Enabled = True
            ToolStripButSpostaGiu.Enabled = True
        Else
            ToolStripButCopia.Enabled = False
            ToolStripButIncolla.Enabled = False
            ToolStripButImporta.Enabled = False
            ToolStripButSpostaSu.Enabled = False
            ToolStripButSpostaGiu.Enabled = False
            PanelTestoDoc.Visible = False
        End If
        LinkTestoDoc.Enabled = DataGridOfferteDetail.Enabled
        LinkSemaforoMagaz.Enabled = DataGridOfferteDetail.Enabled

    End Sub

End Class
