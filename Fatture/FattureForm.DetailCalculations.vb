#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form

#Region " Variables Declaration "

#End Region

    ''' <summary>
    ''' Returns the markup amount computed as a given percentage against the document's total.
    ''' </summary>
    ''' <param name="CodControl">The CodControl.ID used as input parameter.</param>
    ''' <returns>Returns the markup amount="(Total * PercentSuSomma) / 100, with the same sign given by the Segno property".</returns>
    ''' <remarks>Returns 0 in case the input CodControl.PercentSuSomma property is 0.</remarks>
    Private Function ImportoPercentSuSomma(ByVal CodControl As String) As Decimal
        'Return value
        Dim Importo As Decimal = 0

        Dim PercentSuSomma As Decimal = New Config.CodControl(CodControl).PercentSuSomma

        If PercentSuSomma <> 0 Then
            ' Totali also rewrites the invoice row totals. Its return value is the taxable
            ' total without tax.
            Dim TotRows As Decimal = Totali(False)
            Dim Segno As Decimal = New Config.CodControl(CodControl).Segno
            ' A Segno of 0 is treated as positive.
            If Segno = 0 Then Segno = 1

            ' Example: TotRows 200, PercentSuSomma 5, Segno -1 gives -10.
            Dim ImportoPercent As Decimal = (TotRows * PercentSuSomma) / 100 * Segno
            If New Config.CodControl(CodControl).ArrotondAUnita Then
                ' Rounds so that TotRows + Importo is a whole unit. Example: TotRows 200.30 at
                ' 3% gives 6.009, Temp 206.309, Diff 0.309, Importo 5.70, total 206.
                ' Math.Round uses banker's rounding, so a .5 fraction goes to the even unit.
                Dim Temp As Decimal = TotRows + ImportoPercent
                Dim Diff As Decimal = Temp - Math.Round(Temp, 0)
                Importo = ImportoPercent - Diff
            Else
                Importo = ImportoPercent
            End If
        End If

        Return Importo
    End Function


    ''' <summary>
    ''' Returns the array of 2 strings with the total and the description of the measures.
    ''' </summary>
    ''' <param name="StrMisure">The measures from which to calculate the total = (M1*M2*M3*M4) / 1000000, f.e.: StrMisure="1000*50*30*2", Ret(0)="3".</param>
    ''' <returns>Ret(0) = total, Ret(1) = description of the measures. If StrMisure has not 4 parts then ("0", "").</returns>
    Private Function CalcolaMQ(ByVal StrMisure As String) As String()
        Dim Ret(1) As String
        Ret(0) = "0"
        Ret(1) = ""
        Dim Errore As Boolean = False

        ' An empty string or a missing "*" gives fewer than four parts and takes the error
        ' path.
        Dim MyStrMisure() As String = StrMisure.Split("*"c)
        Dim MyValMisure(3) As Single
        Dim Tot As Single = 0

        If MyStrMisure.Length = 4 Then  'Il valore deve essere H*B*T*N
            For i As Integer = 0 To MyStrMisure.Length - 1
                ' A non-numeric part stays 0, so the total becomes 0 while Ret(1) is still
                ' built and the warning is shown.
                If IsNumeric(MyStrMisure(i)) Then
                    MyValMisure(i) = CSng(MyStrMisure(i))
                Else
                    Errore = True
                End If
            Next
            ' Centimetres cubed divided by 1,000,000 gives cubic metres. Example: 1000*50*30*2
            ' gives 3.
            Tot = MyValMisure(0) * MyValMisure(1) * MyValMisure(2) * MyValMisure(3) / 1000000
            Ret(0) = Tot.ToString
            Ret(1) = MyValMisure(0).ToString & "*" & MyValMisure(1).ToString & "*" & MyValMisure(2).ToString & " CM, " & MyValMisure(3).ToString & "Stk."
        Else
            Errore = True
        End If

        If Errore Then
            Dim MsgStr() As String = ("Fehler in der Massangabe: " & StrMisure & vbCrLf &
            "Erforderte Einagbe: Höhe * Breite * Tiefe (in CM) * Stückzahl|Holzbearbeitung: Massangabe").Split("|"c)
            MessageBox.Show(MsgStr(0), MsgStr(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Return Ret
    End Function

    ''' <summary>
    ''' Returns the couple Gruppo-CodControl for the input, IDModello, ID.
    ''' </summary>
    ''' <param name="ModID">The Modelli.ID.</param>
    ''' <returns>Returns the couple String() = {Gruppo, CodControl}. If ModID='' then ("", ""). If no records are found then ("", "").</returns>
    Private Function GetDatiModello(ByVal ModID As String) As String()
        Dim Ret(1) As String
        Ret(0) = ""
        Ret(1) = ""

        Dim MyCon As New SqlConnection
        MyCon.ConnectionString = SqlConn.ConnectionString
        Dim MyCmd As New SqlCommand
        MyCmd.Connection = MyCon

        MyCmd.CommandText = "SELECT dbo.Modelli.Gruppo, dbo.Modelli.ForID, dbo.TabArtTipi.CodControl FROM dbo.Modelli INNER JOIN dbo.TabArtTipi ON dbo.Modelli.Tipo = dbo.TabArtTipi.ID WHERE (dbo.Modelli.ID = @ModID)"
        MyCmd.Parameters.AddWithValue("@ModID", If(ModID, ""))

        Try
            Dim MyRead As SqlDataReader
            MyCon.Open()
            MyRead = MyCmd.ExecuteReader

            ' If several rows match, the last one read wins.
            While MyRead.Read
                Ret(0) = CStr(MyRead.Item("Gruppo"))
                Ret(1) = CStr(MyRead.Item("CodControl"))
            End While
            MyRead.Close()

        Catch ex As Exception
            ' On error the message is shown and the defaults, or values already read, are
            ' returned.
            MsgBox(ex.Message)
        Finally
            MyCon.Close()
        End Try

        Return Ret
    End Function

    ''' <summary>
    ''' Reads the ArtDetail rows for the input key list.
    ''' </summary>
    ''' <param name="ArtDetailKey">The primary key of the SelArt table (ModID, MisID, ColID).</param>
    Private Sub ReadArtDetail(ByVal ArtDetailKey() As Object, ByVal ChkVisibileFatt As Boolean)
        ' Rows already present in SelArt are not fetched again.
        If DsFatture1.SelArt.Rows.Find(ArtDetailKey) Is Nothing Then
            ' The shared select text is saved because the WHERE clause and parameters are
            ' added only for this fill. Restoring both keeps later fills from stacking
            ' clauses.
            Dim sele As String = SqlSelectCommand11.CommandText
            With SqlSelectCommand11
                'Mi seleziono l'articolo da aggiungere
                .CommandText += " WHERE (ModID=@SelModID) AND (MisID=@SelMisID) AND (ColID=@SelColID)"
                Dim pMod As SqlParameter = .Parameters.AddWithValue("@SelModID", CStr(ArtDetailKey(0)))
                Dim pMis As SqlParameter = .Parameters.AddWithValue("@SelMisID", CStr(ArtDetailKey(1)))
                Dim pCol As SqlParameter = .Parameters.AddWithValue("@SelColID", CStr(ArtDetailKey(2)))
                daSelArt.Fill(DsFatture1.SelArt)
                .Parameters.Remove(pMod)
                .Parameters.Remove(pMis)
                .Parameters.Remove(pCol)
                .CommandText = sele
                ' The check runs over every SelArt row, not only the rows just added.
                If ChkVisibileFatt Then ChkVisibileFatturazione()
            End With
        End If
    End Sub

    Private Sub ChkVisibileFatturazione()
        'Controlla ed eliminia i modelli che non sono Visibile Fatturazione
        For Each drSel As DataRow In DsFatture1.SelArt.Rows
            If Not New Config.CodControl(CType(drSel.Item("CodControl"), String)).VisibileFatturazione Then drSel.Delete()
        Next
        ' Removes the rows marked as deleted, so they stay out of the list and are never sent
        ' as deletions.
        DsFatture1.SelArt.AcceptChanges()
    End Sub

    Private Sub TblDetail_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        ' Recalculates on every deletion, even while loading.
        Totali(True)
    End Sub

    Private Sub TblDetail_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        If Not (IsLoading) Then
            Totali(True)
        End If
    End Sub

    ''' <summary>
    ''' Calculates the ImponibileImporto and ImponibileIva for the provided TblDetail ROW in IsPrezziIvati.
    ''' </summary>
    ''' <param name="Row">The DataRow (not DataRowView) for which to calculate the both values.</param>
    ''' <param name="OssKey">The OSS key.</param>
    ''' <param name="Curr_RoundValue">The rounding value to pass to Math.Round(Value, Curr_RoundValue).</param>
    ''' <returns>Returns values as array of Decimal = (Imponibile = Ret(0), Iva = Ret(1), Arrotondamenti = Ret(2)) for the provided Quantita (ImportoRiga / (Prezzo*(1-Sconto))).</returns>
    Private Function ScorporaRigaImpIva(ByVal Row As DataRow, ByVal OssKey As String, ByVal Curr_RoundValue As Integer) As Decimal()
        Dim Imponibile_Iva(2) As Decimal  'Return value
        Imponibile_Iva(0) = 0
        Imponibile_Iva(1) = 0
        Imponibile_Iva(2) = 0

        ' Text rows and rows missing a required value return three zeros.
        If (Row.Item("CodControl") Is DBNull.Value OrElse
            Row.Item("Quantita") Is DBNull.Value OrElse
            Row.Item("Prezzo") Is DBNull.Value OrElse
            Row.Item("IvaID") Is DBNull.Value) OrElse
            (New Config.CodControl(CType(Row.Item("CodControl"), String)).CodBloccoTesto OrElse
            New Config.CodControl(CType(Row.Item("CodControl"), String)).CodTesto) Then Return Imponibile_Iva  'Ignore!

        Dim Importo As Decimal = CType(Row.Item("Importo"), Decimal)
        ' Sconto is a fraction. 0.1 leaves 90% of the price.
        Dim Prezzo As Decimal = CType(Row.Item("Prezzo"), Single) * (1 - CType(Row.Item("Sconto"), Single))
        Dim Qta As Decimal = CType(Row.Item("Quantita"), Decimal)

        ' A zero net price falls back to the row amount.
        If Prezzo = 0 Then Prezzo = Row.Item("Importo")

        Dim Imponibile, Iva As Decimal
        Imponibile = 0
        Iva = 0

        Dim drIva As DataRow = DsFatture1.TabIva.FindByID(CType(Row.Item("IvaID"), String))
        'This is the Iva configured in the app Impostazioni menu and to be substituted for the OSS-Owner _i rows
        Dim dr19 As DataRow = DsFatture1.TabIva.FindByID(DefIvaID)  'Aliquota I(I19)

        ' Only rate IDs starting with "I" are split. Any other row counts its whole Importo as
        ' base, with no tax and quantity 1.
        If CType(drIva.Item("ID"), String).StartsWith("I") Then
            Dim Aliquota As Decimal = CType(drIva.Item("Aliquota"), Decimal)

            ' Example: Prezzo 119 at 19% gives Imponibile 100 and Iva 19.
            Imponibile = Math.Round(Prezzo / (1 + (Aliquota / 100)), Curr_RoundValue)
            Iva = Math.Round(((Prezzo / (1 + (Aliquota / 100))) * Aliquota / 100), Curr_RoundValue)

            ' Base is split with the default rate (DefIvaID) but tax uses the row's own rate.
            ' Example: Prezzo 121, default 19, row 21 gives Imponibile 101.68 and Iva 21.35,
            ' so Ret(2) is -2.03. OssKey needs at least 9 characters here, or Substring
            ' throws.
            If Not OssKey Is Nothing AndAlso OssKey.Substring(4, 5) = "OWNER" AndAlso Prezzo <> 0 Then
                Imponibile = Math.Round(Prezzo / (1 + (CType(dr19.Item("Aliquota"), Decimal) / 100)), Curr_RoundValue)
                Iva = Math.Round(((Prezzo / (1 + (CType(dr19.Item("Aliquota"), Decimal) / 100))) * Aliquota / 100), Curr_RoundValue)
            End If
        Else
            Imponibile = Importo
            Qta = 1
        End If

        ' Per-unit values are rounded first and then multiplied by Qta, so the row residual
        ' can grow with the quantity.
        Imponibile_Iva(0) = Math.Round((Imponibile * Qta), Curr_RoundValue)
        Imponibile_Iva(1) = Math.Round((Iva * Qta), Curr_RoundValue)
        ' Residual between the row amount and the split parts. Totali reports it when it is
        ' not zero.
        Imponibile_Iva(2) = (Importo - (Imponibile_Iva(0) + Imponibile_Iva(1)))
        Return Imponibile_Iva
    End Function

    ''' <summary>
    ''' Updates the selection list of the ContoID, IvaID and Calculates the totals of ImponibileImporto and IVA.
    ''' </summary>
    ''' <param name="display">If true displays the Totals in the TotalsContainer object.</param>
    ''' <remarks>This routine groups progressively the rows in the ImponibiliRighe and IvaRighe HashTables with (IvaID, Imponibile-RoundToDecimalsMath) values for the current Fattura record.</remarks>
    Private Function Totali(ByVal display As Boolean) As Decimal
        Dim Iva, Imponibile, Tot As Decimal
        Dim ScontoPagImp, ScontoPag As Decimal
        Dim IsReverseCharge As Boolean = False
        Dim IsSplitPayment As Boolean = False
        'Clear the differents codes descriptions
        ImponibiliRighe.Clear()
        IvaRighe.Clear()
        Conti.Clear()
        'Evaluates the rows for the key
        Dim drF As DataRow = CType(Me.bmTblMain.Current, DataRowView).Row
        Dim MyOssKey As String = Nothing
        If Not drF.Item("OSS") Is DBNull.Value Then MyOssKey = CType(drF.Item("OSS"), String)

        Dim MsgStr() As String = {"", "Vergleiche Zeilensumme mit Steuergrundlage+MwSt."}

        If Me.BindingContext(Me.DataViewDetail).Count > 0 Then
            For Each drv As DataRowView In DataViewDetail
                If Not drv.Item("Importo") Is DBNull.Value Then
                    Dim Importo As Decimal = CType(drv.Item("Importo"), Decimal)
                    'In case of IsPrezziIvati we need to calculate the ones to use below
                    If IsPrezziIvati Then
                        ' Rounds to 8 decimals per row so that grouping keeps precision.
                        ' Stored totals are rounded to 4 decimals later.
                        Dim Imp_Iva() As Decimal = ScorporaRigaImpIva(drv.Row, MyOssKey, 8)
                        Importo = Imp_Iva(0) + Imp_Iva(1)
                        ' The mismatch is collected only for electronic invoices without an
                        ' OSS key, and is shown once after the loop.
                        If Imp_Iva(2) <> 0 AndAlso Me.isFatturaElettronica AndAlso MyOssKey Is Nothing Then
                            'Non possiamo contare su differenze col E_Fattura XML, (sempre errore al centesimo)
                            If MsgStr(0) <> "" Then MsgStr(0) += vbCrLf
                            MsgStr(0) += "Zeile " & CStr(drv("DescMod")) & ": Zeilenbetrag verschieden von Steuergrundlage+MwSt. (Differenz=" & Imp_Iva(2).ToString & ")."
                        End If
                    End If
                    'Adds the tot row
                    Tot += Importo
                    'Raggruppa l'Iva ed i Conti per importo
                    Call RagruppaIvaConto(drv.Row, ScontoPagImp, ScontoPag, MyOssKey)
                End If
            Next
            Me.ToolBarButton1.Enabled = True
        Else
            Me.ToolBarButton1.Enabled = False
        End If

        'Devo scivere nella Riga Fattura i Totali
        'Disabilito temporaneamente l'evento PositionChanged 
        'che aggiorna le Label dei totali e solleva un reset
        RemoveHandler Me.bmTblMain.PositionChanged, AddressOf Me.TblMain_PositionChanged
        'Disabilito temporaneamente l'evento ColumnChanged
        'per l'aggiornamento del (Sconto_Imponibile, Sconto)
        RemoveHandler DsFatture1.Fatture.ColumnChanged, AddressOf TblMain_ColumnChanged
        'End Edit data prima della modifica
        drF.EndEdit()

        'Inizializza (Iva, Imponibile, Conti) della riga
        For i As Short = 1 To 3
            ' All three slots are reset first, so rates or accounts no longer used do not keep
            ' old amounts.
            drF.Item("IvaID" & CStr(i)) = DBNull.Value
            drF.Item("ContoID" & CStr(i)) = DBNull.Value
            drF.Item("Imponibile" & CStr(i)) = 0
            drF.Item("Iva" & CStr(i)) = 0
            drF.Item("Conto" & CStr(i)) = 0
        Next
        'Parte degli Imponibili...
        Dim i1 As Short = 1
        ' Slots 1..3 follow Hashtable enumeration order, not the order of the detail rows.
        For Each de1 As DictionaryEntry In ImponibiliRighe
            drF.Item("IvaID" & CStr(i1)) = de1.Key 'IvaID
            Dim drIva As DataRow = DsFatture1.TabIva.FindByID(CType(de1.Key, String)) 'IvaID
            If Not drIva Is Nothing Then
                ' An "IS" rate marks split payment. Instalments and the ledger then use the
                ' taxable amount only.
                If CType(drIva.Item("ID"), String).StartsWith("IS") Then
                    IsSplitPayment = True
                End If
                'Storing the Imponibili rounded to 4 Decimals Math style, without multipliyng by the Qta
                drF.Item("Imponibile" & CStr(i1)) = Math.Round(de1.Value, 4)
            Else
                ' The IvaID is still written, but its taxable slot stays 0.
                MsgBox("Assertion failed(Totali()): " & CStr(de1.Key) & " not found in TabIva")
            End If
            i1 += 1
        Next
        'Parte dell'Iva
        For Each de2 As DictionaryEntry In IvaRighe
            ' Tax goes into the slot holding the same IvaID. If no slot matches within three,
            ' this tax amount is not stored.
            i1 = 1
            Do
                If drF.Item("IvaID" & CStr(i1)) IsNot DBNull.Value AndAlso (
                   de2.Key = drF.Item("IvaID" & CStr(i1))) Then
                    'Storing the Ivas rounded to 4 Decimals Math style
                    drF.Item("Iva" & CStr(i1)) = Math.Round(de2.Value, 4)
                    Exit Do
                End If
                i1 += 1
            Loop Until i1 = 4
        Next

        'Calculates the Total Document
        For i1 = 1 To 3
            ' Document totals are summed from the 4-decimal stored slot values, not from the
            ' unrounded grouped sums.
            Imponibile += CType(drF.Item("Imponibile" & CStr(i1)), Decimal)
            Iva += CType(drF.Item("Iva" & CStr(i1)), Decimal)
        Next

        'Parte dei Conti
        i1 = 1
        For Each de3 As DictionaryEntry In Conti
            drF.Item("ContoID" & CStr(i1)) = de3.Key   'ContoID
            'Storing the Conti rounded to 4 Decimals Math style
            drF.Item("Conto" & CStr(i1)) = Math.Round(de3.Value, 4)
            i1 += 1
        Next

        If Me.IsPrezziIvati Then
            If MsgStr(0) > "" Then
                MessageBox.Show(MsgStr(0), MsgStr(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            'Quando Preis inklusiv Ustano le imposte devono essere sempre le stesse!
            If (Math.Abs(Tot - (Imponibile + Iva)) > 0.0099D) AndAlso MyOssKey Is Nothing Then
                Dim Str() As String = {"Preise inklusiv MwSt.: die Ausgliederung der MwSt. konnte nicht korrekt erfolgen!" & vbCrLf & "Rechnungsbetrag '" &
                           (Imponibile + Iva).ToString & "' verschieden von Summe Zeilen '" & Tot.ToString & "'. Diese Rechnung kann so nicht angenommen werden.", "Summen: MwSt. Ausgliederung"}
                MessageBox.Show(Str(0), Str(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        'Devo scivere nella Riga Fattura gli importi delle
        'Singole Scadenze, in base ai giorni delle scadenze
        'definite nella tabella TipoPagamenti
        If Me.IsScadenze Then
            Dim TotPartial As Decimal = 0
            ' Instalments spread the full document total, or only the taxable amount under
            ' split payment.
            Dim TotSaldo As Decimal = Imponibile + Iva
            If IsSplitPayment Then TotSaldo = Imponibile
            If Not drTPag Is Nothing AndAlso drTPag("Scadenze#") > 0 Then
                ' Every open instalment gets the even share, and the last one takes the
                ' remainder. Example: 100 over 3 gives 33.33, 33.33 and 100 - 66.66 = 33.34.
                Dim ScadImporto As Decimal = Math.Round(TotSaldo / drTPag("Scadenze#"), 2)
                For i1 = 1 To CShort(drTPag("Scadenze#"))
                    ' Instalments with RicBanca set keep their stored amount, which still
                    ' counts toward TotPartial, so the last open instalment absorbs the
                    ' difference.
                    If drF.Item("RicBanca" & i1) = 0 Then
                        If i1 > 1 And i1 = drTPag("Scadenze#") Then
                            drF.Item("Scad" & CStr(i1)) = Math.Round(TotSaldo - TotPartial, 2)
                        Else
                            drF.Item("Scad" & CStr(i1)) = ScadImporto
                        End If
                        TotPartial += ScadImporto
                    Else
                        TotPartial += drF.Item("Scad" & i1)
                    End If
                Next
            End If
        End If
        drF.Item("ScontoPagImp") = Math.Round(ScontoPagImp, 2)
        drF.Item("ScontoPag") = Math.Round(ScontoPag, 2)
        'Riabilita gli eventi precedentemente disabilitati
        AddHandler DsFatture1.Fatture.ColumnChanged, AddressOf Me.TblMain_ColumnChanged
        ' Handlers are re-attached only after all writes to drF, so those writes never trigger
        ' TblMain_ColumnChanged or a position reset.
        AddHandler Me.bmTblMain.PositionChanged, AddressOf Me.TblMain_PositionChanged

        'Aggiorna le Label nel FormaFatture
        If display Then
            'Adjust the roundings for labTotFattuta, at 2 decimal numbers.
            Dim ndxDot As Integer = FormatPrezziTot.IndexOf(".")
            ' Number of decimals in the format, minus two. Example: "#,##0.0000" has length 10
            ' with the dot at 5, so 10 - 5 - 3 = 2.
            Dim ToTPos As Integer = FormatPrezziTot.Length - ndxDot - 3

            labTotImponibile.Text = Imponibile.ToString(FormatPrezziTot)
            labTotIva.Text = Iva.ToString(FormatPrezziTot)
            ' The total is the sum of the two separately rounded parts, so it matches the two
            ' labels above it.
            LabTotFattura.Text = (Math.Round(Imponibile, ToTPos) + Math.Round(Iva, ToTPos)).ToString(FormatPrezziTot)
            If ScontoPag <> 0 Then
                labScontoPag.Text = ScontoPag.ToString(FormatPrezziTot)
                Dim ToolString As String = "Skonto " & CType(Me.drTPag("ScontoCond"), Single).ToString("0.00") & "% auf " & ScontoPagImp.ToString(FormatPrezziTot)
                Me.ToolTip1.SetToolTip(labScontoPag, ToolString)
            Else
                labScontoPag.Text = ""
                Me.ToolTip1.SetToolTip(labScontoPag, "")
            End If
        End If

        'Scrive nella Riga PARTICLENTE gli importi
        If DsFatture1.PartiCli.Rows.Count > 0 Then
            ' Only the first ledger row is updated.
            Dim drPCF As DataRow = DsFatture1.PartiCli.Rows(0)
            Dim ImportoDare As Decimal = Imponibile + Iva
            Dim CumulClientiIva As Decimal = Iva

            If IsSplitPayment Then
                ImportoDare = Imponibile
                CumulClientiIva = 0
            End If

            If Not drPCF Is Nothing AndAlso drPCF.RowState <> DataRowState.Deleted Then
                Select Case TipoFatturaID
                    ' Pro-forma invoices leave the ledger amounts untouched.
                    Case "FATPRO"
                        'Does not take the RifBolleInFatt value
                    Case "FATRIC"
                        drPCF.Item("Importo1") = ImportoDare
                        If RifBolleOnClose Then drPCF.Item("Importo3") = ImportoDare
                    Case Else
                        drPCF.Item("Importo1") = ImportoDare
                        If RifBolleOnClose Then
                            If IsPrezziIvati Then
                                drPCF.Item("Importo3") = 0D
                                If IsReverseCharge Then drPCF.Item("Importo3") = CumulClientiIva * -1
                            Else
                                drPCF.Item("Importo3") = CumulClientiIva
                            End If
                            ' With a contract, Importo3 always equals Importo1, overriding the
                            ' values set above.
                            If drF.Item("FA_ContrattoID") IsNot DBNull.Value Then
                                drPCF.Item("Importo3") = CType(drPCF.Item("Importo1"), Decimal)
                            End If
                        End If
                        If IsSplitPayment Then drPCF.Item("DocDesc") = BelvevikMsg.SplitPayMessage
                End Select
            Else
                MsgBox("Assertion failed(Totali()): parti row is nothing!", MsgBoxStyle.OkOnly, Nothing)
            End If
        End If

        'Calculates the rows for the IntraStat
        If IsIntraStat AndAlso DsFatture1.IntraStat.Rows.Count > 0 Then
            ' Pending edits in the IntraStat binding are committed first, so they are not lost
            ' when the row is written.
            Me.BindingContext(DsFatture1, "IntraStat").EndCurrentEdit()
            Dim drF_IntraStat As DataRow = DsFatture1.IntraStat.Rows(0)
            If Not drF_IntraStat Is Nothing AndAlso drF_IntraStat.Item("Piva") IsNot DBNull.Value Then
                If CheckSkipIntraStat.Checked Then  'Override the Imponibile!
                    drF_IntraStat.Item("Imponibile") = 0D  ' The settings to pass anyway the IntraStat info
                Else
                    ' The amount is rounded to whole units with banker's rounding. Example:
                    ' 1234.56 gives 1235, and 1234.5 gives 1234.
                    drF_IntraStat.Item("Imponibile") = Math.Round(Imponibile, 0)
                    'If db setting is 'CONTABILIZZA=True', insert (prefer over user setting) CODICE COMUNITARIO INTRA STAT 2022 in ManualNomencComb
                    'Only for new documents (Not IsInEditMode), so this nomenclatura is attributed only at new documents anyway.
                    If isContabilizza AndAlso Not IsInEditMode Then
                        Dim ManualNomencComb As String = GetNomencComb(drF)
                        If ManualNomencComb <> "" AndAlso ManualNomencComb <> CType(drF_IntraStat("NomencComb"), String) Then
                            If display Then MessageBox.Show("la Nomenclatura combinata è stata modificata da '" & CType(drF_IntraStat("NomencComb"), String) & "' in '" &
                                    ManualNomencComb & "' in base all'importo (prevalente) del conto di ricavo." & vbCrLf &
                                    "Vedi le attribuzioni cod.nomenclatura/cod.conto nelle impostazioni Intrastat 2022.", "Nomenclatura combinata: attribuzione automatica", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            drF_IntraStat("NomencComb") = ManualNomencComb
                        End If
                    End If
                End If
            End If
        End If
        Return Imponibile
    End Function

    Private Function GetNomencComb(ByVal drF As DataRow) As String
        Dim ManualNomencComb As String = ""
        'Set controls to find the conto with max absolute amount
        Dim ndxConto As Integer = 0  'ndxConto = 0 Then means = 1,2 or 3 Amounts are all zero!
        Dim maxConto As Decimal = 0
        ' The account with the largest absolute amount wins, and on a tie the first one is
        ' kept. Example: Conto1 -500 and Conto2 300 pick slot 1.
        If CDec(drF("Conto1")) <> 0 Or CDec(drF("Conto2")) <> 0 Or CDec(drF("Conto3")) <> 0 Then
            For ri As Integer = 1 To 3
                If CDec(drF("Conto" & CStr(ri))) <> 0 Then
                    If Math.Abs(CDec(drF("Conto" & CStr(ri)))) > maxConto Then
                        maxConto = Math.Abs(CDec(drF("Conto" & CStr(ri))))
                        ndxConto = ri
                    End If
                End If
            Next
        End If
        'Evaluates the combined nomenclature to attribute, based on the conto with max amount in the document.
        If ndxConto > 0 AndAlso drF("ContoID" & CStr(ndxConto)) IsNot DBNull.Value AndAlso ArrIntraContiCessBeniServizi IsNot Nothing Then
            Dim id As Integer = -1
            ' The two lists are parallel. The position of the matching account selects the
            ' code at the same index in ArrIntraNomCombCodServizio. No match returns "".
            For Each strConto As String In ArrIntraContiCessBeniServizi
                id += 1
                If strConto = CType(drF("ContoID" & CStr(ndxConto)), String) Then
                    ManualNomencComb = CStr(ArrIntraNomCombCodServizio.Item(id))
                    Exit For
                End If
            Next
        End If
        Return ManualNomencComb
    End Function

End Class
