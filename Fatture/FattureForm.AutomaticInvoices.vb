' Builds invoices without user input. CreaFatturaAutomatica turns one schedule row into a new
' Fatture header and adds FattureDetail lines taken from the rows currently held in
' PianoFattDetail. FattImmediata lets the user pick a customer in a query dialog and starts a new
' invoice row for that customer. While rows are filled in, the table change handlers are detached
' and IsNewMainRow is set, so the form's interactive logic does not react to each default value.
' Warnings and blocking messages are gathered in msgAvvisoFattDiretta and msgBloccoFattDiretta,
' which this code only appends to.
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports Config
Imports DocDataNumLibero
Imports PDFCreator.ComWrapper
Imports System.Runtime.CompilerServices

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Print"
    ''' <summary>
    ''' Returns a two-element array: slot 0 carries an abort or error text and stays empty on
    ''' success, and slot 1 carries the customer name with the invoice date. Every row in
    ''' PianoFattDetail is treated as a candidate line for this invoice.
    ''' </summary>
    Private Function CreaFatturaAutomatica(drFA As DataRow) As String()
        Dim InfoCliente() As String = {"", ""} ' 0 = messaggio Cliente; 1 = messaggio fattura
        ' Detached so the many default assignments below do not trigger TblMain_ColumnChanged.
        RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
        Me.IsNewMainRow = True
        ' Cleared so the checks after InitCliValues only see messages raised for this customer.
        msgAvviso.Clear()
        msgBlocco.Clear()

        Dim CliID As Integer = drFA("CliID")

        Dim drCli As DataRow = GetCliRow(CliID, 0)

        InitCliValues(drCli)
        Dim dtn As New DocDataNumLibero.DocDataNumLibero()
        dtn.TipoFatturaPerNumero(TipoFatturaID) ' qui ottiene l'ultimo numero fattura dalla droplist del formtipofattura

        'inizio vero e proprio inserimento fattura
        Dim uName As String = Environment.UserName
        ' The operator ID is the user name cut to at most 10 characters, so "abcdefghijkl" becomes
        ' "abcdefghij". Shorter names are kept whole, which keeps Substring within range.
        Dim maxLen As Int32 = 10
        If uName.Length < 10 Then
            maxLen = uName.Length
        End If
        Dim userID As String = uName.Substring(0, maxLen)
        Dim drFatt As DataRow
        ' Warnings are moved into the FattDiretta list and then cleared; they do not stop the
        ' invoice.
        If msgAvviso.Count > 0 Then
            For Each line In msgAvviso
                msgAvvisoFattDiretta.Add(line)
            Next
            msgAvviso.Clear()
        End If
        ' Any blocking message aborts this customer. It is copied to both lists, the handler and
        ' flag are restored, and the text goes back in slot 0 without creating an invoice row.
        If msgBlocco.Count > 0 Then
            For Each line In msgBlocco
                msgBloccoFattDiretta.Add(line)
                msgAvvisoFattDiretta.Add(line)
            Next
            msgBlocco.Clear()
            AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
            Me.IsNewMainRow = False
            InfoCliente(0) = "Es ist ein Fehler in den Kundendaten von " & CStr(drCli("RagioneSoc")) & " aufgetreten. Fakturierung dieses Kunden abgebrochen."
            Return InfoCliente
        Else

            drFatt = DsFatture1.Fatture.NewRow ' nuovo rigo da inserire nella tabella
            With drFatt ' inserimento rigo sul DATABASE tramite DATAROW drFatt della tabella principale Fatture
                .Item("CauPartiID") = Me.TipoFatturaID
                ' Nothing else here sets Data, which is later read as a date for the summary text.
                SetNumeroPrefix(Nothing, drFatt)
                SetDocNumData(drFatt, drFA)
                .Item("CliID") = drCli("ID") ' in AnagrafCli è la colonna ID ( tabella principale )
                .Item("PartiID") = 0

                ' All amount, VAT, account and due-date slots start empty because the detail lines
                ' are only added after the header exists.
                .Item("Imponibile1") = 0                        ' imponibile IVA 1
                .Item("Imponibile2") = 0                        ' imponibile IVA 2
                .Item("Imponibile3") = 0                        ' imponibile esente IVA
                .Item("Iva1") = 0                        ' id IVA associata a Imponibile 1
                .Item("Iva2") = 0                        ' id IVA associata a Imponibile 2
                .Item("Iva3") = 0                        ' id IVA associata a Imponibile 3
                .Item("Conto1") = 0                      ' id ContoVenditaID associata a Imponibile 1
                .Item("Conto2") = 0                      ' id ContoVenditaID associata a Imponibile 2
                .Item("Conto3") = 0                      ' id ContoVenditaID associata a Imponibile 3
                .Item("Scad1") = 0                        ' importo singola scadenza
                .Item("Scad2") = 0                        ' importo secondo scadenza
                .Item("Scad3") = 0                        ' importo terza scadenza
                .Item("ScadData1") = DBNull.Value                   ' data prima scadenza
                .Item("ScadData2") = DBNull.Value                   ' data seconda scadenza
                .Item("ScadData3") = DBNull.Value                   ' data terza scadenza
                .Item("RicBanca1") = 0                    ' id BancaID della riba nr. 1
                .Item("RicBanca2") = 0                    ' id BancaID della riba nr. 2
                .Item("RicBanca3") = 0                    ' id BancaID della riba nr. 3
                ' These are "-" placeholders; SetupDefaultBanca runs afterwards and can overwrite
                ' BancaID.
                .Item("RicevutaID") = "-"
                .Item("OperatoreID") = userID
                .Item("BancaID") = "-"
                SetupDefaultBanca(drFatt, drCli)

                .Item("FE_trasmesso") = False

                'Setup default values from ClientiForn table
                Dim arSetupFromClientiForn() As String = {"PagamentoID", "AgenteID", "VettoreID", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
                ' A customer value is copied only when it is not null and does not start with
                ' "pool#". Otherwise the four code columns get "-" and the shipping columns keep
                ' their defaults. For example, a null PagamentoID becomes "-", while a null
                ' SpedTel is left untouched.
                For i As Short = 0 To arSetupFromClientiForn.Length - 1
                    If drCli(arSetupFromClientiForn(i)) IsNot DBNull.Value AndAlso Not CType(drCli(arSetupFromClientiForn(i)), String).StartsWith("pool#") Then
                        drFatt.Item(arSetupFromClientiForn(i)) = drCli(arSetupFromClientiForn(i))
                    ElseIf arSetupFromClientiForn(i) = "PagamentoID" Or
                           arSetupFromClientiForn(i) = "AgenteID" Or
                           arSetupFromClientiForn(i) = "VettoreID" Or
                           arSetupFromClientiForn(i) = "Porto" Then
                        drFatt.Item(arSetupFromClientiForn(i)) = "-"
                    End If
                Next

                ' When the customer supplied no payment code, DefPagamentoID is used unless it is
                ' "-" too.
                If .Item("PagamentoID") = "-" And DefPagamentoID <> "-" Then .Item("PagamentoID") = DefPagamentoID

                .Item("RagioneSoc") = drCli("RagioneSoc")       ' Display of clients name
                .Item("Evaso") = False              ' Evaso
                .Item("Contabilizzato") = False     ' Contabilizzato
                .Item("PoolCliID") = 0
                ' With insegna layouts enabled the column holds "insegna;layout", otherwise just
                ' the layout.
                If InsegnaLayoutEnabled Then
                    .Item("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
                Else
                    .Item("LayoutInsegna") = CurrLayout
                End If
                ' Links the invoice to its schedule entry through the contract and the execution
                ' date.
                .Item("FA_ContrattoID") = drFA("ContrattoID")
                .Item("FA_DataEsecuzione") = drFA("DataEsecuzione")
                .Item("FA_trasmesso") = False
            End With
            ' The header is added before the detail lines because they read drFatt("ID") as their
            ' FatturaID.
            DsFatture1.Fatture.Rows.Add(drFatt)
            AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
            Me.IsNewMainRow = False

            InfoCliente(1) = CStr(drCli("RagioneSoc")) & " - Re. am " & CDate(drFatt("Data")).ToShortDateString

            ' FindStringExact returns -1 when OssIvaID is not in the list, and that index clears
            ' the combo selection.
            If Not drFatt("OSS") Is DBNull.Value AndAlso Not OssIvaID Is Nothing Then
                Me.ComboCodiceIva.SelectedIndex = Me.ComboCodiceIva.FindStringExact(OssIvaID)
            End If

            SetupScadenze(drFatt)

            'Parti
            If Not SetupPartiRowNew(drFatt, Me.TipoFatturaID) Then
                InfoCliente(0) &= "Error setting up PartiRow: skipping!"
                Return InfoCliente
            End If

            SetupNewIntraStat(drCli, drFatt)

            ' The detail handlers stay off while lines are built and are restored once after the
            ' loop.
            RemoveHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            RemoveHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            RemoveHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
            ' A row without ModID is reported as a blocking message and skipped.
            For Each dr As DataRow In DsFatture1.PianoFattDetail.Rows
                ' A line without article is reported as the missing data below are.
                If dr("ModID") Is DBNull.Value Then
                    msgBloccoFattDiretta.Add("! Kunde Nr. " & CliID.ToString & ": Fehlende Angaben in den Rechnungszeilen (Menge, Preis, Betrag)")
                    msgAvvisoFattDiretta.Add("! Kunde Nr. " & CliID.ToString & ": Fehlende Angaben in den Rechnungszeilen (Menge, Preis, Betrag)")
                    Continue For
                End If
                ' The command text and parameter are restored right after the fill, so the next
                ' pass appends the WHERE clause to the unfiltered text again instead of stacking
                ' clauses and parameters.
                Dim sSelArtOriginalCmdText As String = Me.SqlSelectCommand11.CommandText
                With Me.SqlSelectCommand11
                    .CommandText &= " WHERE (ModID = @SelArtModID)"
                    .Parameters.Add("@SelArtModID", SqlDbType.NVarChar).Value = CStr(dr("ModID"))
                End With
                Me.DsFatture1.SelArt.Clear()
                Me.daSelArt.Fill(Me.DsFatture1.SelArt)
                Me.SqlSelectCommand11.CommandText = sSelArtOriginalCmdText
                Me.SqlSelectCommand11.Parameters.RemoveAt("@SelArtModID")

                ' If no article matches ModID, the line is skipped without any message.
                If DsFatture1.SelArt.Count > 0 Then
                    Dim drSelArt As DataRow = DsFatture1.SelArt.Rows(0)

                    'ControlliMgr for CodControl
                    Dim codCtrl As Config.CodControl = New Config.CodControl(drSelArt("CodControl"))
                    ' Articles not marked VisibileFatturazione are skipped silently.
                    If codCtrl.VisibileFatturazione Then
                        Dim Keys() As String = {drSelArt("ModID").ToString(), drSelArt("MisID").ToString(), drSelArt("ColID").ToString(), drSelArt("Gruppo").ToString()}
                        ' Elements 2 to 5 of this result are passed to SetRigaIvaIDContoID below.
                        Dim objCompress() As Object = ReadCodCompressIvaContoForGruppo(Keys)

                        ' A null quantity, price or amount blocks the line, with the same message
                        ' as a missing ModID.
                        If dr("ModID") Is DBNull.Value Or
                           dr("Quantita") Is DBNull.Value Or
                           dr("Prezzo") Is DBNull.Value Or
                           dr("Importo") Is DBNull.Value Then
                            Dim msgStr As String = "! Kunde Nr. " & CliID.ToString &
                                ": Fehlende Angaben in den Rechnungszeilen (Menge, Preis, Betrag)"
                            msgBloccoFattDiretta.Add(msgStr)
                            msgAvvisoFattDiretta.Add(msgStr)
                        Else
                            Dim passCheckImporto As Boolean = True
                            ' Text codes skip the amount check. Every other line needs a nonzero
                            ' amount exactly equal to quantity × price. For example, 3 × 2.50 with
                            ' 7.50 passes, but 7.49 or 0 is blocked.
                            If (Not codCtrl.CodBloccoTesto And
                                Not codCtrl.CodTesto) Then
                                If (CDec(dr("Importo")) = 0 Or CDec(dr("Quantita")) * CDec(dr("Prezzo")) <> CDec(dr("Importo"))) Then
                                    passCheckImporto = False
                                End If
                            End If

                            If Not passCheckImporto Then
                                Dim msgStr As String = "! Kunde Nr. " & CliID.ToString &
                                    ", Artikel " & CStr(drSelArt("ModID")) &
                                    ": Fehler in der Rechnungszeile: Betrag = 0 oder verschieden von Menge x Preis"
                                msgBloccoFattDiretta.Add(msgStr)
                                msgAvvisoFattDiretta.Add(msgStr)
                            Else

                                Dim drFD As DataRow = DsFatture1.FattureDetail.NewRow
                                With drFD
                                    ' FatturaID ties the line to the header added above.
                                    .Item("FatturaID") = drFatt("ID")
                                    .Item("ModID") = drSelArt("ModID")
                                    .Item("MisID") = drSelArt("MisID")
                                    .Item("ColID") = drSelArt("ColID")
                                    .Item("Gruppo") = drSelArt("Gruppo")
                                    ' Description columns are picked by the customer's language,
                                    ' e.g. "Desc" & CliForLingua.
                                    .Item("DescMod") = drSelArt("Desc" & Me.CliForLingua)
                                    .Item("DescMis") = drSelArt(Me.CliForMisDesc)
                                    .Item("DescCol") = drSelArt("Col" & Me.CliForLingua)
                                    .Item("Quantita") = dr("Quantita")
                                    .Item("Prezzo") = dr("Prezzo")
                                    .Item("Importo") = dr("Importo")
                                    ' The contract ID is carried into the line note.
                                    .Item("Note") = dr("ContrattoID")
                                    .Item("Sconto") = 0.0F
                                    .Item("Provvigione") = 0D

                                    'ControlliMgr initialization for codes
                                    .Item("CodControl") = drSelArt("CodControl")
                                    .Item("CodCompress") = drSelArt("CodCompress")

                                    ' IvaID starts as null and SetRigaIvaIDContoID then fills in
                                    ' the VAT and account for the line.
                                    .Item("IvaID") = DBNull.Value
                                    .Item("DescUnica") = ""

                                    SetRigaIvaIDContoID(drFD, drSelArt("CodControl"), objCompress(2), objCompress(3), objCompress(4), objCompress(5))

                                    DsFatture1.FattureDetail.Rows.Add(drFD)

                                    ' With VAT-inclusive prices the line is split by
                                    ' ScorporaRigaImpIva. If the two parts it returns do not sum
                                    ' to Importo, Importo is replaced by that sum; parts of 10.00
                                    ' and 2.20 give 12.20.
                                    If Me.IsPrezziIvati Then
                                        Dim Prices() As Decimal = ScorporaRigaImpIva(drFD, Nothing, 8)
                                        If CDec(drFD("Importo")) <> Prices(0) + Prices(1) Then
                                            drFD("Importo") = Prices(0) + Prices(1)
                                        End If
                                    End If
                                End With
                            End If
                        End If
                    End If

                End If

            Next dr
            ' Reattached only after all lines exist, so the handlers did not run for each new
            ' detail row.
            AddHandler DsFatture1.FattureDetail.RowChanged, AddressOf TblDetail_RowChanged
            AddHandler DsFatture1.FattureDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
            AddHandler DsFatture1.FattureDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

            ' Totals are computed once over the finished set of lines.
            Me.Totali(False)

            Return InfoCliente
        End If
    End Function

#End Region

#Region "FattImmediata"
    ''' <summary>
    ''' A CliForID of 0 or less from the dialog means no customer was chosen, and nothing is
    ''' created.
    ''' </summary>
    Private Sub FattImmediata()
        Dim frmCliQ As New CliForQuery.CliForQ1(PKGNAME)

        frmCliQ.ChkLingua = True
        frmCliQ.ChkListino = True
        frmCliQ.ShowQueryPoolCli = Me.IsDistributor
        frmCliQ.CurrInsegna = Me.CurrInsegna

        frmCliQ.ShowDialog()
        Dim CliID As Integer = frmCliQ.CliForID
        Dim DistrReseller As Integer = 0
        If CliID > 0 Then
            Me.DistributorID = frmCliQ.DistributorID

            SetCurrLayout(frmCliQ.CurrInsegna)

            Dim CliIDSave As Integer = CliID

            ' For a distributor the invoice goes to the distributor, and the chosen customer is
            ' passed on as the reseller. The notes still open for the originally chosen customer.
            If Me.DistributorID <> 0 Then
                DistrReseller = CliID
                CliID = Me.DistributorID
            End If
            SetupFattureRowNew(CliID, DistrReseller)

            If frmCliQ.ShowBloccoNote Then ApriBloccoNote(CliIDSave, frmCliQ.CliForName)
        End If
        ' The dialog is disposed whether or not a customer was chosen.
        frmCliQ.Dispose()
    End Sub

#End Region

End Class
