' Validates and fills invoice detail rows as they are edited in the grid, through two handlers on
' the FattureDetail table of DsFatture1. ColumnChanging normalises codes and builds the article
' key from ModID, MisID, ColID and Gruppo. It then finds the article in SelArt, gets a price from
' GetPrezzi and writes descriptions, quantity, price, discount, amount, VAT/account fields and
' commission into the row, rejecting unknown codes or VAT IDs by throwing. ColumnChanged keeps
' Importo in line with Prezzo, Sconto and Quantita, applies per-control-code quantity and sign
' rules, and moves the grid cursor. Each column write the handlers make is wrapped in
' RemoveHandler/AddHandler so it does not re-enter them.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Data.SqlClient


Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Runs before a FattureDetail column value is stored, so it can rewrite e.ProposedValue or
    ''' abort the change by throwing; the exception reaches whoever set the value and the proposed
    ''' value is not kept.
    ''' </summary>
    Private Sub TblDetail_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        ' Only the three key columns trigger the article lookup; a DBNull key part just clears the
        ' cell without validation.
        If e.Column.ColumnName = "ModID" Or e.Column.ColumnName = "MisID" Or e.Column.ColumnName = "ColID" Then

            '0=ModID
            '1=MisID
            '2=ColID
            '3=Gruppo

            If e.ProposedValue Is DBNull.Value Then Return

            ' Article key in the order SelArt.Rows.Find expects: model, size, colour, group.
            Dim ID(3) As Object
            Dim RetMessage As String
            ' Grid column index the cursor jumps to after a successful lookup, adjusted below per
            ' control code; 0 means no jump.
            Dim ColWarning As Short = 5

            ' The universal layout shows fewer columns, so the default target moves from column 5
            ' to column 3.
            If CurrLayout = "universal" Then ColWarning = 3

            Select Case e.Column.ColumnName
                Case "ModID"
                    '@@@
                    e.ProposedValue = CStr(e.ProposedValue).ToUpper()
                    ' The other key parts come from the row as it is, since only ModID is changing
                    ' here.
                    ID(0) = e.ProposedValue
                    ID(1) = e.Row("MisID")

                    ID(2) = e.Row("ColID")

                    ' Element 0 of the result is used as the group and element 1 as the control
                    ' code; both are tested against an empty string.
                    Dim CurrModDatiFatt As String() = GetDatiModello(ID(0))

                    If CurrModDatiFatt(0) <> "" Then
                        'NOTA: se non trova un gruppo (per es. codice finto) CurrModDatiFatt(0) rimane vuoto a può generare Errore DsFatture1 (FK/PK)
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row("Gruppo") = CurrModDatiFatt(0)
                        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        ID(3) = e.Row("Gruppo")
                    End If

                    ' An empty control code means the model is unknown, and the change is rejected
                    ' in the Else branch.
                    Dim ModCodControl As String = CurrModDatiFatt(1)

                    If ModCodControl <> "" Then
                        e.Row.RowError = ""
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

                        ' For a model with sizes, a placeholder "-" is turned into DBNull so the
                        ' key stays incomplete and the lookup below waits for a real size; a model
                        ' without sizes gets "-" so the key is complete at once.
                        If New Config.CodControl(ModCodControl).ArtMisura Then
                            If Not e.Row("MisID") Is DBNull.Value AndAlso e.Row("MisID") = "-" Then
                                ID(1) = DBNull.Value
                                e.Row("MisID") = DBNull.Value
                            End If
                        Else
                            ID(1) = "-"
                            e.Row("MisID") = "-"
                        End If

                        ' Same rule as for sizes, applied to the colour part of the key.
                        If New Config.CodControl(ModCodControl).ArtColore Then
                            If Not e.Row("ColID") Is DBNull.Value AndAlso e.Row("ColID") = "-" Then
                                ID(2) = DBNull.Value
                                e.Row("ColID") = DBNull.Value
                            End If
                        Else
                            ID(2) = "-"
                            e.Row("ColID") = "-"
                        End If

                        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

                    Else
                        ' Unknown model: when CercaSubArt returns True the grid's pending edit is
                        ' cancelled; otherwise the message goes into RowError. In both cases the
                        ' throw below stops the ModID value from being stored.
                        RetMessage = "Kodex " & ID(0) & " nicht vorhanden!"

                        If CercaSubArt(ID(0), RetMessage) Then
                            Me.BindingContext(DataViewDetail).CancelCurrentEdit()
                        Else
                            e.Row.RowError = RetMessage
                        End If

                        Throw (New Exception)

                    End If

                    ' Only flags the row, without throwing, so the model code is still stored but
                    ' shows the error marker.
                    If CurrLayout = "universal" AndAlso ID(1) Is DBNull.Value AndAlso ID(2) Is DBNull.Value Then
                        RetMessage = "Im Dokumentlayout ""universal"" ist der Kodex " & ID(0) & " nicht erlaubt!"
                        e.Row.RowError = RetMessage
                    End If

                ' In the sportswear layout sizes are upper-cased as codes; in other layouts they
                ' are kept as typed.
                Case "MisID"
                    '@@@
                    If CurrLayout = "sportswear" Then e.ProposedValue = CStr(e.ProposedValue).ToUpper()
                    ID(0) = e.Row("ModID")
                    ID(1) = e.ProposedValue
                    ID(2) = e.Row("ColID")
                    ID(3) = e.Row("Gruppo")

                Case "ColID"
                    '@@@
                    ID(0) = e.Row("ModID")
                    ID(1) = e.Row("MisID")
                    ID(2) = e.ProposedValue
                    ID(3) = e.Row("Gruppo")

            End Select

            ' The lookup and fill run only once all four parts are present, so on a new row it
            ' waits until model, size and colour have each been entered.
            If Not ID(0) Is DBNull.Value AndAlso _
                Not ID(1) Is DBNull.Value AndAlso _
                Not ID(2) Is DBNull.Value AndAlso _
                Not ID(3) Is DBNull.Value Then

                ' Called before the Find so that SelArt holds the article rows for this key.
                ReadArtDetail(ID, True)

                Dim rRow As DataRow = DsFatture1.SelArt.Rows.Find(ID)

                ' A miss may be caused by a stale Gruppo in the row, so the group is re-read for
                ' the model and the Find is retried with it.
                If rRow Is Nothing Then
                    Dim CurrModDatiFatt As String() = GetDatiModello(ID(0))

                    If CurrModDatiFatt(0) <> "" Then
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row("Gruppo") = CurrModDatiFatt(0)
                        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        ID(3) = e.Row("Gruppo")
                    End If

                End If

                rRow = DsFatture1.SelArt.Rows.Find(ID)

                ' Still not found: as for an unknown model, CercaSubArt decides between cancelling
                ' the edit and marking the row. Only the marked case throws and rejects the value.
                If rRow Is Nothing Then
                    RetMessage = "Artikel " & ID(0) & "/" & ID(1) & "/" & ID(2) & " nicht vorhanden!"

                    If CercaSubArt(ID(0), RetMessage) Then
                        Me.BindingContext(DataViewDetail).CancelCurrentEdit()

                    Else
                        e.Row.RowError = RetMessage
                        Throw (New Exception)

                    End If

                Else
                    ' A successful lookup clears any error left on the row by an earlier attempt.
                    RetMessage = "" 'DEBUG 2010-12-15: reset dell'errore di riga
                    e.Row.RowError = RetMessage

                    ' Name of the price column GetPrezzi should check; the A1 checkbox also
                    ' decides which of its returned prices is used below.
                    Dim strPrezzo As String = "Prezzo"

                    If CheckPrezziA1.Checked Then
                        strPrezzo = "PrezzoA1"
                    End If

                    ' Price request keyed by the found article's codes and the customer/supplier
                    ' list (CliForListino, or PoolCliListino when set).
                    GetP = New GetPrezzi.GetPrezzi
                    GetP.ConnStr = SqlConn.ConnectionString
                    GetP.PrezziKeys.CodControl = rRow("CodControl").ToString
                    GetP.PrezziKeys.TabID = CliForListino
                    If PoolCliListino <> "" Then GetP.GetPrezziDaListino = PoolCliListino
                    GetP.PrezziKeys.ModID = rRow("ModID").ToString
                    GetP.PrezziKeys.MisID = rRow("MisID").ToString()
                    GetP.PrezziKeys.ColID = rRow("ColID").ToString()
                    GetP.ChkZeroInSammel = True
                    GetP.ChkPrezzoAnno = strPrezzo
                    GetP.ChkCompoInAllMisure = CompoInAllMisure
                    GetP.Prezzi()

                    ' A message is shown even on success: a non-zero GPReturn gives an error icon,
                    ' zero gives a warning icon. Either way the price read below is still used.
                    If GetP.GPMessage <> "" Then
                        If GetP.GPReturn <> 0 Then
                            MessageBox.Show(rRow("Desc" & CliForLingua) & ":" & Chr(13) & Chr(10) & GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show(rRow("Desc" & CliForLingua) & ":" & Chr(13) & Chr(10) & GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                    Dim Prezzo As Decimal

                    If CheckPrezziA1.Checked Then
                        Prezzo = GetP.PrezziImporti.PrezzoA1
                    Else
                        Prezzo = GetP.PrezziImporti.Prezzo
                    End If

                    ' Starting values for the row; each may be replaced by control-code rules
                    ' before being written back.
                    Dim CodControl As String = rRow("CodControl")
                    Dim Quantita As Object = e.Row("Quantita")
                    ' The discount box holds a percentage, so "10" becomes 0.1. It is divided here
                    ' because the write below runs with handlers detached and skips the Sconto
                    ' conversion at the end of this method.
                    Dim Sconto As Object = CSng(txbSconto.Text) / 100
                    Dim Importo As Object = e.Row("Importo")

                    'Collauda 2013-06-20: per rendere possibile caricare diverse misure dalla griglia quantità importa il valore di QDefault
                    If e.Row.RowState = DataRowState.Detached Then
                        '@@@
                        Quantita = CSng(New Config.CodControl(CodControl).QDefault)

                        ' A non-zero VenditeQdefArt replaces QDefault only for normal codes, and
                        ' only on a row not yet added to the table.
                        If VenditeQdefArt <> 0 Then
                            If New Config.CodControl(CodControl).CodNormale Then Quantita = VenditeQdefArt

                        End If

                    End If

                    ' Text lines carry no amounts. For codes without quantity/price entry, a found
                    ' price is moved into Importo and Prezzo is zeroed, e.g. price 25 gives
                    ' Importo 25 and Prezzo 0. Without a price, ImportoPercentSuSomma supplies the
                    ' amount.
                    If New Config.CodControl(CodControl).CodTesto Then
                        Quantita = 0.0F
                        Sconto = 0.0F
                        Importo = 0D

                    ElseIf Not New Config.CodControl(CodControl).CodImmMisure AndAlso New Config.CodControl(CodControl).CodNoQtyPrezzo Then

                        '@@@ 2017-03-01: con SkipVenditeQdefQrt.. il QDefault non lo carica più e va gesitto qui in modo discrezionale!
                        '20170207
                        Quantita = CSng(New Config.CodControl(CodControl).QDefault)
                        Sconto = 0.0F

                        ' Zeroing Prezzo matters because a non-zero Prezzo would make the amount
                        ' be recalculated from quantity below.
                        If Prezzo <> 0 Then
                            Importo = Prezzo
                            Prezzo = 0
                        Else
                            Importo = ImportoPercentSuSomma(CodControl)
                        End If

                    End If

                    ' All fill-in writes happen with handlers detached, so setting ModID, MisID
                    ' and ColID from rRow does not start another lookup.
                    RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    e.Row("FatturaID") = SelectedFatturaID
                    e.Row("ModID") = rRow("ModID")
                    e.Row("MisID") = rRow("MisID")
                    e.Row("ColID") = rRow("ColID")
                    e.Row("DescMod") = rRow("Desc" & CliForLingua)
                    'COLL20110907: qui si doveva impostare la misura scelta nella lingua scelta, cioè il campo Desc...(Euro/Deu/Ita)
                    e.Row("DescMis") = rRow(CliForMisDesc)
                    e.Row("DescCol") = rRow("Col" & CliForLingua)
                    'COLL 2013-06-26
                    e.Row("DescUnica") = ""
                    ' In a single-line If both colon-separated statements are conditional, so both
                    ' descriptions are blanked only in the universal layout.
                    If CurrLayout = "universal" Then e.Row("DescMis") = "" : e.Row("DescCol") = ""

                    e.Row("Quantita") = Quantita
                    e.Row("Prezzo") = Prezzo
                    e.Row("Sconto") = Sconto
                    e.Row("Importo") = Importo

                    ' VAT and account IDs are set from the article's codes through
                    ' SetRigaIvaIDContoID.
                    SetRigaIvaIDContoID(e.Row, CodControl, rRow("IvaID"), rRow("ContoID"), rRow("ForID"), rRow("Gruppo"))

                    'Collauda 2013-05-31: se prov=null nelle linee (codici acc, posta credito ecc..) calcola provv su totale fatt.
                    If e.Row.RowState = DataRowState.Detached Then e.Row("Provvigione") = 0D

                    e.Row("CodControl") = CodControl
                    e.Row("CodCompress") = rRow("CodCompress")

                    ' Picks where the cursor goes next. Text lines jump only when a description is
                    ' already filled (to column 11), and manual-description codes do not jump.
                    ' Measure codes go one column left, and quantity-less codes one column right,
                    ' or to 11 once an amount exists.
                    If New Config.CodControl(CodControl).CodTesto Then
                        ColWarning = 0
                        If Not e.Row(DescFldName) Is DBNull.Value Then
                            If CStr(e.Row(DescFldName)) <> "" Then ColWarning = 11
                        End If

                    ElseIf New Config.CodControl(CodControl).CodManualDesc Then
                        ColWarning = 0

                    ElseIf New Config.CodControl(CodControl).CodImmMisure Then
                        ColWarning -= 1

                        'SE NO PRODOTTO MISURE ma libero nell'Importo Diretto rendilo "ottenibile" visto che cè la necessità di battere direttamente
                        'limporto prodotto di qta e prezzo

                    ElseIf New Config.CodControl(CodControl).CodNoQtyPrezzo Then
                        ColWarning += 1
                        If CDec(e.Row("Importo")) <> 0 Then ColWarning = 11

                    ElseIf SkipVenditeQdefArt AndAlso New Config.CodControl(CodControl).CodNormale AndAlso VenditeQdefArt <> 0 Then
                        ColWarning += 1
                        If Not e.Row("Importo") Is DBNull.Value Then
                            If CDec(e.Row("Importo")) <> 0 Then ColWarning = 11
                        End If

                    End If

                    ' With a price the amount is derived, e.g. Prezzo 12.50, Sconto 0.1, Quantita
                    ' 3 gives 12.5 × 0.9 × 3 = 33.75, rounded to 4 decimals away from zero.
                    ' Without a price an existing Importo is kept and only DBNull becomes 0.
                    If e.Row("Prezzo") <> 0 Then
                        '@@@
                        e.Row("Importo") = CDec(Math.Round(e.Row("Prezzo") * (1 - CDbl(e.Row("Sconto"))) * e.Row("Quantita"), 4, MidpointRounding.AwayFromZero))

                    ElseIf e.Row("Importo") Is DBNull.Value Then
                        e.Row("Importo") = 0D

                    End If

                    'GIA FORMATTATO O MOMMENTANEAMENTE INVALIDATO PER CALCOLO PROVVIGIONI 20081111
                    If txbProvvigione.Text > "" Then CalcolaProvvigione(e.Row, Decimal.Parse(txbProvvigione.Text))

                    AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    LoadPibFoto(rRow, pibFoto)

                    ' IsSkipToField limits the cursor move to one per change; ColumnChanged clears
                    ' it again at its start.
                    If ColWarning <> 0 And Not IsSkipToField Then
                        IsSkipToField = True
                        DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, ColWarning)

                    End If

                End If

            End If
        End If

        ' Sconto typed in the grid arrives as a percentage and is stored as a fraction, e.g. 15
        ' becomes 0.15. Writes made with handlers detached bypass this step.
        If e.Column.ColumnName = "Sconto" Then
            If Not e.ProposedValue Is DBNull.Value Then
                'NOTA 20100711: Probabilmente colonna in DataTabella senza conversione in "percent",
                'momentaneamente sconto viene convertito a percentuale
                e.ProposedValue = e.ProposedValue / 100
            End If
        End If

        ' VAT codes are compared upper-cased; an unknown code throws so the change is rejected.
        If e.Column.ColumnName = "IvaID" Then
            If Not e.ProposedValue Is DBNull.Value Then
                e.ProposedValue = CStr(e.ProposedValue).ToUpper
                If DsFatture1.TabIva.FindByID(e.ProposedValue) Is Nothing Then
                    Throw (New Exception("VAT code not found in VAT Table!"))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after a value is stored and derives dependent fields from it, writing them with
    ''' handlers detached.
    ''' </summary>
    Private Sub TblDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        'Disabilita attraversamento automatico di misure 
        IsSkipToField = False

        ' A cleared value (DBNull) triggers none of the steps below.
        If Not e.ProposedValue Is DBNull.Value Then

            If e.Column.ColumnName = "Quantita" Or e.Column.ColumnName = "Prezzo" Or e.Column.ColumnName = "Importo" Or e.Column.ColumnName = "Sconto" Then

                If e.Column.ColumnName = "Quantita" Then

                    ' Codes without quantity entry keep Quantita at 1, whatever was typed.
                    If New Config.CodControl(e.Row("CodControl")).CodNoQtyPrezzo Then
                        'DEBUG 2018-06-14 modificato e.OldValue <> 1 per imporre sempre Quantita=1 (se cambiata casualmente perchè abilitata)
                        If e.ProposedValue <> 1 Then
                            RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            e.Row("Quantita") = 1
                            AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End If
                    End If

                End If

                ' A non-zero price means Importo is always derived, so a typed Importo is replaced
                ' by Prezzo × (1 − Sconto) × Quantita.
                If e.Row("Prezzo") <> 0 Then
                    '@@@
                    RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    e.Row("Importo") = CDec(Math.Round(e.Row("Prezzo") * (1 - CDbl(e.Row("Sconto"))) * e.Row("Quantita"), 4, MidpointRounding.AwayFromZero))

                    ' When prices include VAT, Importo is replaced by the sum of the first two
                    ' values from ScorporaRigaImpIva whenever it differs from the rounded product.
                    If IsPrezziIvati Then
                        '@@@
                        Dim ImportoScorp As Decimal() = ScorporaRigaImpIva(e.Row, Nothing, 8)

                        If CDec(e.Row("Importo")) <> ImportoScorp(0) + ImportoScorp(1) Then
                            'INVECE DI AGGIUNGERE LO SCONTO SUL NORMALE SCONTO SULL'IVA LO TRATTA COME UNO STORNO 2015-07-20 (da controllare!?!)
                            '@@@ 2016-12-19: CONTROLLA E.OLDVALUE <0 PER CORREGGERE IL PROBLEMA OUT SUPPLY NEG E/O CREDITI?!?
                            e.Row("Importo") = ImportoScorp(0) + ImportoScorp(1)
                        End If
                    End If

                    ' Commission depends on Importo, so it is recalculated after every amount
                    ' change while the handlers are still detached.
                    If txbProvvigione.Text > "" Then CalcolaProvvigione(e.Row, Decimal.Parse(txbProvvigione.Text))
                    AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

                End If

            End If

            ' Codes with a negative Segno make every non-zero amount typed here negative, so 20
            ' and -20 both become -20. Amounts recalculated at 385 and 442 are written with
            ' the handlers removed, so they never reach this step and keep their positive sign.
            If e.Column.ColumnName = "Importo" Then
                If e.Row("Importo") <> 0 Then
                    If New Config.CodControl(e.Row("CodControl")).Segno < 0 Then
                        ' The handlers must be removed before the change, or writing Importo would
                        ' fire this handler again.
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row("Importo") = -Math.Abs(CDec(e.Row("Importo")))
                        ' The sign change alters the amount, so commission is recalculated as
                        ' well.
                        If txbProvvigione.Text > "" Then CalcolaProvvigione(e.Row, Decimal.Parse(txbProvvigione.Text))
                        AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End If
                End If
            End If

            ' For measure codes the colour cell is used to type measures; "-" is the placeholder
            ' this step itself writes back, so it is skipped.
            If e.Column.ColumnName = "DescCol" Then
                If e.Row("DescCol") <> "-" Then
                    If New Config.CodControl(e.Row("CodControl")).CodImmMisure Then

                        ' Element 0 of CalcolaMQ's result is the quantity as text and element 1 is
                        ' the text appended to the model description.
                        Dim MQQty As String() = CalcolaMQ(e.Row("DescCol"))

                        ' Single.Parse throws when element 0 is not a number in the current
                        ' culture.
                        Dim Quantita As Single = Single.Parse(MQQty(0))

                        ' A zero quantity leaves the row as typed.
                        If Quantita <> 0 Then

                            RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            Dim ModDesc As String

                            ' Any earlier ": ..." suffix is cut off before the new one is added,
                            ' so retyping measures replaces the suffix instead of stacking it,
                            ' e.g. "Tenda: old" becomes "Tenda: new".
                            If CStr(e.Row("DescMod")).IndexOf(":") > -1 Then
                                ModDesc = CStr(e.Row("DescMod")).Substring(0, CStr(e.Row("DescMod")).IndexOf(":"))
                            Else
                                ModDesc = CStr(e.Row("DescMod"))
                            End If

                            ' DescCol goes back to "-" and Quantita takes the computed value.
                            ' Importo is then recalculated and VAT-adjusted as in the amount
                            ' branch above.
                            e.Row("DescMod") = ModDesc & ": " & MQQty(1)
                            e.Row("DescCol") = "-"
                            e.Row("Quantita") = Quantita
                            e.Row("Importo") = CDec(Math.Round(e.Row("Prezzo") * (1 - CDbl(e.Row("Sconto"))) * e.Row("Quantita"), 4, MidpointRounding.AwayFromZero))

                            If IsPrezziIvati Then
                                Dim ImportoScorp As Decimal() = ScorporaRigaImpIva(e.Row, Nothing, 8)
                                If CDec(e.Row("Importo")) <> ImportoScorp(0) + ImportoScorp(1) Then
                                    'COLL 2015-07-20: TOGLIERE L'IVA ALL'ULTIMO ROUND COME GIA FATTO NEL CASO PRECEDENTE
                                    e.Row("Importo") = ImportoScorp(0) + ImportoScorp(1)
                                End If
                            End If

                            AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging

                        End If

                    End If
                End If
            End If

            ' Once both quantity and price are set, the cursor moves to column 11.
            If e.Column.ColumnName = "DescCol" Then
                If e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                    DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 11)
                End If
            End If

            ' Cursor jumps to column 11 apply only to a row not yet added to the table, when a
            ' non-zero quantity (with price), price or amount is entered.
            If e.Row.RowState = DataRowState.Detached Then

                If e.Column.ColumnName = "Quantita" Then
                    If e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                        DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 11)
                    End If
                End If

                If e.Column.ColumnName = "Prezzo" Then
                    If e.Row("Prezzo") <> 0 Then
                        DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 11)
                    End If
                End If

                If e.Column.ColumnName = "Importo" Then
                    If e.Row("Importo") <> 0 Then
                        DataGridFattureDetail.CurrentCell = New DataGridCell(DataGridFattureDetail.CurrentCell.RowNumber, 11)
                    End If
                End If

            End If
        End If
    End Sub

End Class
