' Builds a new delivery document in DsBolle1 from the order or offer rows already loaded there:
' each header row becomes a Bolle row, and each detail row becomes a BolleDetail row tied to
' SelectedBollaID. Both builders detach the BolleDetail change handlers while copying and attach
' them again afterwards, then may run a list-price check over the new detail rows. Helper routines
' set the document-type flags from the type code, compare the document's shipping address with the
' client's, list changed columns of modified rows, and keep SelectedBollaID in step with the
' document ID textbox.
Imports System.Data.SqlClient
Imports ClientiFornitori.CliFor
Imports Ordini
Imports CliForQuery.CliForQuery
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read at the end of both builders: when True, ChkPrezziRiportati runs over the freshly copied
    ''' detail rows.
    ''' </summary>
    Private IsToChkPrezziRiportati As Boolean



#Region " Windows Form Designer generated code "


#End Region

    ''' <summary>
    ''' drC is the client row; it supplies ID, RagioneSoc, Localita, Telefono and the shipping
    ''' fields used in the address comparison.
    ''' </summary>
    Private Sub SetupBolleRowDaOrdine(ByVal OperatoreID As String, ByVal drC As DataRow)
        Dim ErrSetupParti As Boolean = False
        ' When True, detail quantities are limited by what was prepared rather than by the whole
        ' open quantity.
        Dim FlgOrdQPrep As Boolean = ApplicaQuantitaDaPreparato()

        With DsBolle1
            ' With these handlers detached, the values copied below go into the new detail rows
            ' without running TblDetail_ColumnChanging/ColumnChanged; they are attached again
            ' after both loops.
            RemoveHandler .BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler .BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            Dim drOrd As DataRow
            For Each drOrd In .Ordini.Rows
                ' Only header rows create a Bolle row, so each header row in Ordini adds one
                ' document row.
                If drOrd("Testata") = True Then
                    Dim drNew As DataRow = .Bolle.NewRow
                    drNew("CauPartiID") = TipoBollaID
                    drNew("Data") = Date.Now

                    Dim Progressive As String
                    If IsPRETRASP Then
                        ' The counter key joins TipoBollaID and the document year; with
                        ' FattProgUnivoco the year is replaced by "Univoco", so one counter serves
                        ' all years.
                        Progressive = $"Int32Prog{TipoBollaID}{CDate(drNew("Data")).Year.ToString()}"
                        If FattProgUnivoco Then Progressive = $"Int32Prog{TipoBollaID}Univoco"

                        Dim NewDocNr As Integer
                        ' The stored counter is only read here and one is added to it, e.g.
                        ' counter 41 gives Numero 42.
                        NewDocNr = CInt(Ctl.CtlRead(Progressive)) + 1
                        drNew("Numero") = NewDocNr
                    Else
                        ' Types other than PRETRASP get no number at this stage.
                        drNew("Numero") = DBNull.Value
                    End If

                    drNew("CliID") = drC("ID")
                    drNew("MagID") = "MAIN"
                    drNew("FatturaID") = 0 ' NumMagFT 0
                    drNew("Fattura") = ""
                    drNew("OperatoreID") = OperatoreID

                    drNew("CausaleTraspID") = "-"
                    If IsPRETRASP Then drNew("CausaleTraspID") = "VENDITA"

                    ' A field is copied only when the order has a value, so DBNull in the order
                    ' leaves the new row's own default in place.
                    Dim FldNames() As String = New String() {"ConsegnaNote",
                                                           "PagamentoID", "AgenteID", "VettoreID", "Porto", "Colli", "Peso",
                                                         "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail",
                                                         "TestoDoc", "LayoutInsegna"}
                    For i As Int16 = 0 To FldNames.Length - 1
                        If drOrd(FldNames(i)) IsNot DBNull.Value Then drNew(FldNames(i)) = drOrd(FldNames(i))
                    Next

                    drNew("RagioneSoc") = drC("RagioneSoc")

                    ' 01.12.2016
                    drNew("Preparato") = IsPwdCli
                    drNew("Evaso") = False

                    drNew("PoolCliID") = drOrd("PoolCliID")

                    ' The row is added to the table before the text default, parti setup, layout
                    ' and address check below run on it.
                    .Bolle.Rows.Add(drNew)

                    drNew("TestoDoc") = SetDefaultTestoDocumento(drNew("TestoDoc"), "TestoDocDefaultBolla")

                    ' The flag is overwritten for each header row, so only the result of the last
                    ' header decides the message shown at the end.
                    ErrSetupParti = Not SetupPartiRowNew(drNew, TipoBollaID)

                    SetCurrInsegnaLayout(drNew("LayoutInsegna"))

                    ' Element 0 is the warning text and element 1 its title; an empty text means
                    ' no difference was found, and the warning never stops the build.
                    Dim RetVal() As String = ChkIndirizzoSpedizione(drC, drNew)
                    If RetVal(0) <> "" Then
                        MessageBox.Show(RetVal(0), RetVal(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    ShowTestoDoc(drOrd)
                End If
            Next

            Dim drOD As DataRow
            ' Every OrdiniDetail row is considered, whichever header it came with, and each copied
            ' line is attached to SelectedBollaID.
            For Each drOD In .OrdiniDetail.Rows

                ' The two CodControl flags mark text-only lines and lines without quantity or
                ' price.
                Dim CodTxt As Boolean = New Config.CodControl(drOD("CodControl")).CodTesto
                Dim FlgNoQtyPrezzo As Boolean = New Config.CodControl(drOD("CodControl")).CodNoQtyPrezzo

                ' Open quantity is ordered minus already delivered, e.g. Quantita 10 and QEvaso 4
                ' give 6.
                Dim nQty As Single = drOD("Quantita") - drOD("QEvaso")
                If FlgOrdQPrep Then
                    Dim QEvad As Single = drOD("Quantita") - drOD("QEvaso")
                    ' In prepared mode the smaller of prepared and open quantity is used: with 6
                    ' open, QPreparato 8 gives 6 and QPreparato 3 gives 3.
                    nQty = Math.Min(drOD("QPreparato"), QEvad)
                    ' Set to True whenever prepared mode applies to a detail row.
                    SalvaOrdiniDetailQPreparato = True
                Else
                    nQty = drOD("Quantita") - drOD("QEvaso")
                End If

                ' Outside prepared mode every line is copied, even one with nothing left open; in
                ' prepared mode text and no-quantity/price lines are always copied, other lines
                ' only when nQty is above zero.
                If (CodTxt) OrElse (FlgNoQtyPrezzo) OrElse (Not FlgOrdQPrep) OrElse
               ((FlgOrdQPrep) AndAlso (nQty > 0)) Then
                    Dim drNew As DataRow = .BolleDetail.NewRow
                    drNew("BollaID") = SelectedBollaID
                    drNew("ModID") = drOD("ModID")
                    drNew("MisID") = drOD("MisID")
                    drNew("ColID") = drOD("ColID")
                    drNew("Gruppo") = drOD("Gruppo")
                    drNew("DescMod") = drOD("DescMod")
                    drNew("DescMis") = drOD("DescMis")

                    drNew("DescCol") = drOD("DescCol")
                    drNew("Quantita") = nQty
                    drNew("Prezzo") = drOD("Prezzo")

                    drNew("Sconto") = drOD("Sconto")
                    ' A missing discount becomes 0 so the amount formulas below can use it.
                    If drNew("Sconto") Is DBNull.Value Then drNew("Sconto") = 0.0F

                    ' Sconto is a fraction: Prezzo 12.50, Sconto 0.1 and quantity 3 give 12.50 ×
                    ' 0.9 × 3 = 33.75.
                    If drNew("Prezzo") <> 0 Then
                        drNew("Importo") = Math.Round(drNew("Prezzo") * (1.0 - drNew("Sconto")) * CDbl(drNew("Quantita")), 2)
                    Else
                        ' With no unit price the order line's amount is reused: taken whole when
                        ' the quantity is unchanged or the order quantity is 0, which also avoids
                        ' dividing by zero.
                        If (drNew("Quantita") = drOD("Quantita")) Or (drOD("Quantita") = 0) Then
                            drNew("Importo") = Math.Round(drOD("Importo") * (1.0 - drNew("Sconto")), 2)
                        Else
                            ' Otherwise the amount is prorated: Importo 100 over Quantita 10 with
                            ' 4 taken and no discount gives 40.00.
                            drNew("Importo") = Math.Round((drOD("Importo") / CDbl(drOD("Quantita"))) * (1.0 - drNew("Sconto")) * CDbl(drNew("Quantita")), 2)
                        End If
                    End If

                    drNew("Note") = drOD("Note")
                    drNew("Provvigione") = drOD("Provvigione")
                    ' The new document line starts with nothing delivered or prepared, whatever
                    ' the order line holds.
                    drNew("QEvaso") = 0
                    drNew("QPreparato") = 0

                    drNew("CodControl") = drOD("CodControl")
                    drNew("IvaID") = drOD("IvaID")
                    drNew("ContoID") = drOD("ContoID")
                    ' These keep the link back to the source order line and order.
                    drNew("OrdDetailID") = drOD("ID")
                    drNew("OrdID") = drOD("OrdineID")

                    .BolleDetail.Rows.Add(drNew)
                End If
            Next

            AddHandler .BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler .BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            ' Only the last header's parti result is tested here; on success the grid caption
            ' shows client name, locality and phone.
            If ErrSetupParti Then
                MsgBox("Assertion failed(): could not setup parti row!")
            Else
                ' 16.10.2012 label bolle into caption
                SetupDataGridBolleDetailCaption(": " & CStr(drC("RagioneSoc").ToString),
                                                " - " + drC("Localita"),
                                                " - " + CStr(drC("Telefono").ToString))
            End If

            ' The price check runs after the handlers are attached again.
            If IsToChkPrezziRiportati = True Then
                ChkPrezziRiportati()
            End If



        End With
    End Sub

    ''' <summary>
    ''' Works like the order builder but reads Offerte/OfferteDetail: ConsegnaNote is not copied,
    ''' every detail line is copied with its offer quantity, price and amount unchanged, and OrdID
    ''' holds the offer ID.
    ''' </summary>
    Private Sub SetupBolleRowDaOfferta(ByVal OperatoreID As String, ByVal drC As DataRow)
        Dim ErrSetupParti As Boolean = False

        With DsBolle1
            RemoveHandler .BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler .BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            For Each drOff As DataRow In .Offerte.Rows
                If drOff("Testata") = True Then
                    Dim drNew As DataRow = .Bolle.NewRow
                    With drNew
                        .Item("CauPartiID") = TipoBollaID
                        .Item("Data") = Date.Now

                        Dim Progressive As String
                        If IsPRETRASP Then
                            ' Same counter key scheme as for orders: type plus year, or type plus
                            ' "Univoco".
                            Progressive = "Int32Prog" & TipoBollaID & CDate(drNew.Item("Data")).Year.ToString()
                            If FattProgUnivoco Then Progressive = "Int32Prog" & TipoBollaID & "Univoco"
                            Dim NewDocNr As Integer
                            NewDocNr = CInt(Ctl.CtlRead(Progressive)) + 1
                            .Item("Numero") = NewDocNr
                        Else
                            .Item("Numero") = DBNull.Value
                        End If
                    End With

                    With drNew
                        .Item("CliID") = drC("ID")
                        .Item("MagID") = "MAIN"
                        .Item("FatturaID") = 0 ' NumMagFT 0
                        .Item("Fattura") = ""
                        .Item("OperatoreID") = OperatoreID

                        .Item("CausaleTraspID") = "-"
                        If IsPRETRASP Then .Item("CausaleTraspID") = "VENDITA"

                        ' Same header field list as for orders except ConsegnaNote.
                        Dim FldNames() As String = New String() {
                                                       "PagamentoID", "AgenteID", "VettoreID", "Porto", "Colli", "Peso",
                                                       "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail",
                                                       "TestoDoc", "LayoutInsegna"}
                        For i As Int16 = 0 To FldNames.Length - 1
                            If drOff(FldNames(i)) IsNot DBNull.Value Then .Item(FldNames(i)) = drOff(FldNames(i))
                        Next

                        .Item("RagioneSoc") = drC("RagioneSoc")

                        ' 15.12.2016
                        .Item("Preparato") = IsPwdCli
                        .Item("Evaso") = False

                        ' 08.03.2018
                        .Item("PoolCliID") = drOff("PoolCliID")

                    End With

                    .Bolle.Rows.Add(drNew)

                    drNew("TestoDoc") = SetDefaultTestoDocumento(drNew("TestoDoc"), "TestoDocDefaultBolla")

                    ' As in the order builder, only the last header row's result is kept.
                    ErrSetupParti = Not SetupPartiRowNew(drNew, TipoBollaID)

                    SetCurrInsegnaLayout(drNew("LayoutInsegna"))

                    Dim RetVal() As String = ChkIndirizzoSpedizione(drC, drNew)
                    If RetVal(0) <> "" Then
                        MessageBox.Show(RetVal(0), RetVal(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    ShowTestoDoc(drOff)

                End If
            Next

            ' There is no quantity or prepared-quantity filter here: each offer line becomes a
            ' document line.
            For Each drOD As DataRow In .OfferteDetail.Rows
                Dim drNew As DataRow = .BolleDetail.NewRow
                With drNew
                    .Item("BollaID") = SelectedBollaID
                    .Item("ModID") = drOD("ModID")
                    .Item("MisID") = drOD("MisID")
                    .Item("ColID") = drOD("ColID")
                    .Item("Gruppo") = drOD("Gruppo")
                    .Item("DescMod") = drOD("DescMod")

                    .Item("DescMis") = drOD("DescMis")
                    .Item("DescCol") = drOD("DescCol")
                    .Item("Quantita") = drOD("Quantita")
                    .Item("Prezzo") = drOD("Prezzo")
                    ' The amount is copied from the offer, not recomputed from price, discount and
                    ' quantity.
                    .Item("Importo") = drOD("Importo")

                    .Item("Sconto") = drOD("Sconto")
                    If .Item("Sconto") Is DBNull.Value Then .Item("Sconto") = 0.0F
                    .Item("Note") = drOD("Note")
                    .Item("Provvigione") = drOD("Provvigione")
                    .Item("QEvaso") = 0
                    .Item("QPreparato") = 0

                    .Item("CodControl") = drOD("CodControl")
                    .Item("IvaID") = drOD("IvaID")
                    .Item("ContoID") = drOD("ContoID")
                    ' There is no order line to refer to, so OrdDetailID is 0 and OrdID carries
                    ' the OffertaID.
                    .Item("OrdDetailID") = 0
                    .Item("OrdID") = drOD("OffertaID")

                End With
                .BolleDetail.Rows.Add(drNew)
            Next

            AddHandler .BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler .BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            If ErrSetupParti Then
                MsgBox("Assertion failed(): could not setup parti row!")
            Else
                ' 16.10.2012 label bolle into caption
                SetupDataGridBolleDetailCaption(": " & drC("RagioneSoc").ToString,
                                                " - " + drC("Localita"),
                                                " - " & drC("Telefono").ToString)
            End If

            ' Same optional list-price check as after copying an order.
            If IsToChkPrezziRiportati = True Then
                ChkPrezziRiportati()
            End If



        End With
    End Sub

    ''' <summary>
    ''' For each new detail row it asks GetPrezzi for the list price using the row's keys and the
    ''' client's price list (CliForListino), shows any message from the lookup, and marks Prezzo
    ''' with a column error when the row's price differs; row values are never changed.
    ''' </summary>
    Private Function ChkPrezziRiportati() As Boolean

        Dim ColPrezzo As String
        ColPrezzo = "Prezzo"
        ' Either A1 checkbox switches both the requested price column and the compared value to
        ' PrezzoA1.
        If (CheckPrezziA1_Comm.Checked = True) Or (CheckPrezziA1_Cash.Checked = True) Then ColPrezzo = "PrezzoA1"

        ' A new GetPrezzi object is created on each call, using the form's connection string.
        GetP = New GetPrezzi.GetPrezzi
        GetP.ConnStr = SqlConn.ConnectionString

        With DsBolle1.BolleDetail

            For Each drBD As DataRow In .Rows

                ' The RowState test comes first because reading a field of a deleted row throws;
                ' only rows with a negative ID are checked.
                If Not drBD.RowState = DataRowState.Deleted AndAlso drBD("ID") < 0 Then

                    GetP.PrezziKeys.CodControl = drBD("CodControl").ToString
                    GetP.PrezziKeys.TabID = Me.CliForListino
                    GetP.PrezziKeys.ModID = drBD("ModID").ToString
                    GetP.PrezziKeys.MisID = drBD("MisID").ToString
                    GetP.PrezziKeys.ColID = drBD("ColID").ToString
                    GetP.ChkZeroInSammel = True
                    GetP.ChkPrezzoAnno = ColPrezzo
                    GetP.ChkCompoInAllMisure = CompoInAllMisure

                    GetP.Prezzi()

                    Dim ChkPrezzoX As Decimal

                    ' Any lookup message is shown prefixed with the row description; a non-zero
                    ' GPReturn gets the Hand icon, zero the Exclamation icon.
                    If GetP.GPMessage <> "" Then
                        Dim MsgCap As String = drBD(Me.DescFldName) & ":" & vbCrLf & GetP.GPMessage
                        If GetP.GPReturn <> 0 Then
                            MessageBox.Show(MsgCap, "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Else
                            MessageBox.Show(MsgCap, "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                    If CheckPrezziA1_Comm.Checked = True Or CheckPrezziA1_Cash.Checked = True Then
                        ChkPrezzoX = GetP.PrezziImporti.PrezzoA1
                    Else
                        ChkPrezzoX = GetP.PrezziImporti.Prezzo
                    End If
                    ' e.g. row price 10.00 against list price 11.50 puts an error on Prezzo
                    ' quoting 11.50; the price itself stays as it is.
                    If drBD("Prezzo") <> ChkPrezzoX Then
                        drBD.SetColumnError("Prezzo", "Listenpreis = " &
                                            ChkPrezzoX & " benütze das Contextmenu um den richtigen Preis zu bestimmen")
                    End If

                End If
            Next
        End With

    End Function

    ''' <summary>
    ''' For each Modified row it builds a text of the differing values among columns 0 to 24 and
    ''' shows it, so the table needs at least 25 columns.
    ''' </summary>
    Private Sub TestBolleRowstate(ByVal Tbl As DataTable)
        For Each dr As DataRow In Tbl.Rows
            If dr.RowState = DataRowState.Modified Then
                Dim S As String = ""
                For i As Int16 = 0 To 24
                    With dr
                        ' When one version is DBNull only the non-null side is reported; when both
                        ' are DBNull nothing is added.
                        If (.Item(i, DataRowVersion.Original) Is DBNull.Value) Or (.Item(i, DataRowVersion.Current) Is DBNull.Value) Then
                            If (.Item(i, DataRowVersion.Original) Is DBNull.Value) And (Not .Item(i, DataRowVersion.Current) Is DBNull.Value) Then
                                S &= vbCrLf & "Current= '" & dr.Item(i, DataRowVersion.Current).ToString & "'"
                            End If
                            If (.Item(i, DataRowVersion.Current) Is DBNull.Value) And (Not .Item(i, DataRowVersion.Original) Is DBNull.Value) Then
                                S &= vbCrLf & "Original= '" & dr.Item(i, DataRowVersion.Original).ToString & "'"
                            End If
                        Else
                            ' Both values are present here, so the current value is listed
                            ' followed by the original.
                            If dr.Item(i, DataRowVersion.Current) <> dr.Item(i, DataRowVersion.Original) Then
                                S &= vbCrLf & dr.Item(i, DataRowVersion.Current).ToString & " orig=" & dr.Item(i, DataRowVersion.Original).ToString
                            End If
                        End If
                    End With
                Next
                ' Shown once for every modified row, even when no difference was collected and the
                ' text is empty.
                MsgBox(S)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Non-numeric text leaves SelectedBollaID at its previous value; numeric text with decimals is
    ''' rounded by CInt.
    ''' </summary>
    Private Sub txbDocID_TextChanged(sender As Object, e As EventArgs) Handles txbDocID.TextChanged
        If IsNumeric(txbDocID.Text) Then
            SelectedBollaID = CInt(txbDocID.Text)
        End If
    End Sub

#Region "Aus Base"

    'CauPartiID:
    'PREORD     Preordine
    'PREDIST    Preordine distinta
    'PRECOMM    Preordine commissione
    'PRETRASP   Documento di trasporto

    Private Sub SetTipoBollaFlag(ByVal TipoBollaID As String)
        ' All four flags are cleared first so at most one is set; an empty or unlisted code such
        ' as PREORD leaves them all False.
        IsPREDIST = False
        IsPRECOMM = False
        IsPRETRASP = False
        IsPRECASH = False

        If TipoBollaID <> "" Then

            Select Case TipoBollaID
                Case "PREDIST"
                    IsPREDIST = True
                Case "PRECOMM"
                    IsPRECOMM = True
                Case "PRETRASP"
                    IsPRETRASP = True
                Case "PRECASH"
                    IsPRECASH = True
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Returns {message, title}; the message stays empty unless both the client and the document
    ''' have a non-empty SpedNome, the client's does not start with "pool#", and a difference is
    ''' found.
    ''' </summary>
    Private Function ChkIndirizzoSpedizione(drCli As DataRow, drDoc As DataRow) As String()
        Dim RetVal() As String = New String() {"", "Überprüfung Speditionsadresse"}
        ' Überprüfung Speditionsadresse
        ' 21.02.2012
        ' Die Kundenstammdaten Speditionsadresse nicht leer => es muss geprüft werden, ob die beiden Speditionsadressen verschieden sind.
        If (drCli("SpedNome") IsNot DBNull.Value) Then
            If (CStr(drCli("SpedNome")) <> "") Then
                If (Not CStr(drCli("SpedNome")).StartsWith("pool#")) Then
                    If (drDoc("SpedNome") IsNot DBNull.Value) Then
                        If (CStr(drDoc("SpedNome")) <> "") Then
                            ' Die Beide Speditionsdaten sind nicht leer => sie müssen verglichen werden
                            Dim FldNames() As String = New String() {"SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv"}
                            Dim SpedDocRow() As String = New String() {"", "", "", "", ""}
                            Dim SpedCliRow() As String = New String() {"", "", "", "", ""}
                            Dim ChkDiff As Boolean = False
                            ' Name, street, place, postcode and province are compared in turn
                            ' after trimming, with DBNull and blank both counted as empty; the
                            ' loop stops at the first mismatch.
                            For Ctr As Int32 = 0 To FldNames.Length - 1
                                If (drDoc(FldNames(Ctr)) IsNot DBNull.Value) Then
                                    If (CStr(drDoc(FldNames(Ctr))).Trim <> "") Then
                                        SpedDocRow(Ctr) = CStr(drDoc(FldNames(Ctr))).Trim
                                    End If
                                End If

                                If (drCli(FldNames(Ctr)) IsNot DBNull.Value) Then
                                    If (CStr(drCli(FldNames(Ctr))).Trim <> "") Then
                                        SpedCliRow(Ctr) = CStr(drCli(FldNames(Ctr))).Trim
                                    End If
                                End If

                                ' The comparison is case-sensitive: "Via Roma 1 " equals "Via Roma
                                ' 1" after trimming, but "via" and "Via" differ.
                                If (CStr(SpedDocRow(Ctr)) <> CStr(SpedCliRow(Ctr))) Then
                                    ChkDiff = True
                                    Exit For
                                End If

                            Next Ctr

                            If (ChkDiff = True) Then
                                RetVal(0) = "Dokument Speditionsadresse verschieden von Kundenstammdaten Speditionsadresse!" & vbCrLf &
                                    "Klicken Sie 'Bestimmungsort ein-ausblenden' um die Kundenstammdaten Speditionsadresse zu übernehmen."
                            End If

                        End If
                    End If
                End If
            End If
        End If

        ' Element 1 always holds the fixed title, so callers can show it with any non-empty
        ' message.
        Return RetVal
        ' Überprüfung Speditionsadresse
        ' Ende
    End Function

#End Region

End Class
