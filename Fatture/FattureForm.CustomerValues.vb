' Sets up the invoice form for a chosen customer and checks invoice totals. InitCliValues picks
' the price list, language, measure unit, discount, price formats and customer label. It then
' calls GetCustomerOssData and InitIvaIntraStat, which choose the default VAT code, decide whether
' Intrastat applies and check the data needed for electronic invoicing. InitIvaIntraStat reads
' IsPrezziIvati, and through SetToolTipIva it reads OssIvaID; both are set earlier in the same
' flow, so the call order matters. Problems go to message boxes, or into msgAvvisoFattDiretta and
' msgBloccoFattDiretta when isFattDiretta is set. Other helpers compare line sums with header
' totals per VAT code, load pool customers and read the cash-sale settings.
Imports System.Data.SqlClient

Partial Public Class FattureForm
    Inherits System.Windows.Forms.Form


#Region "check and calculate rows"
    ''' <summary>
    ''' Sums the detail lines per VAT code and compares each sum with the header's Imponibile1..3,
    ''' plus Iva1..3 when prices include VAT. A gap above 0.0099 for any code blocks the electronic
    ''' invoice and returns False. Example: lines of 100.00 and 50.004 on one code give 150.004
    ''' against a header of 150.00, a gap of 0.004, which passes.
    ''' </summary>
    Private Function ChkTotRigheConTotImponibile(drF As DataRowView) As Boolean

        Dim ret As Boolean
        ' Slot 0 collects the error text across all VAT slots and slot 1 is the message box
        ' caption.
        Dim tmpMsg As String() = New String() {"", "Vergleiche Zeilensumme mit Steuergrundlage+MwSt."}
        ' Keys are VAT codes and values are Decimal running sums. Seeding each new key with 0D
        ' lets the CDec addition work on its first use.
        Dim hash As New Hashtable
        Dim decTotFattura As Decimal = 0

        Dim OSS As String = Nothing
        ' OSS stays Nothing when the header column is null. That suppresses the informational
        ' message below, and the value is also passed to ScorporaRigaImpIva.
        If Not drF.Item("OSS") Is DBNull.Value Then OSS = drF.Item("OSS")

        For Each dvr As DataRowView In DataViewDetail
            Dim strIvaID As String = dvr("IvaID")
            If hash.Item(strIvaID) Is Nothing Then hash.Add(strIvaID, 0D)
            Dim decImportoTmp As Decimal = dvr("Importo")
            ' 28/09/2020
            If Me.IsPrezziIvati Then
                ' With VAT-inclusive prices the raw Importo is not used. The comparison adds the
                ' first two returned values, and the third is collected on its own in
                ' decTotFattura.
                Dim res() As Decimal = ScorporaRigaImpIva(dvr.Row, OSS, 8)
                decImportoTmp = res(0) + res(1) ' ImponibileConOSS + IvaConOSS
                decTotFattura += res(2) ' ImponibileConIvaItalia
            End If
            hash.Item(strIvaID) = CDec(hash.Item(strIvaID)) + decImportoTmp
        Next

        ' The header holds up to three VAT slots and empty ones are skipped. Line sums for a VAT
        ' code that is in no slot are never compared.
        For i As Short = 1 To 3
            If Not drF.Item("IvaID" & i) Is DBNull.Value Then
                Dim MyIvaID As String = drF.Item("IvaID" & i)
                ' The line sum is rounded to 4 decimals before it is compared with the header
                ' value.
                Dim decTotImponibile As Decimal = Math.Round(hash.Item(MyIvaID), 4)
                Dim decTotFatt As Decimal = drF.Item("Imponibile" & i)
                ' 28/09/2020
                If Me.IsPrezziIvati Then
                    decTotFatt = decTotFatt + CDec(drF.Item("Iva" & i))
                End If
                ' The tolerance is just under one cent, so rounding differences below that are
                ' accepted.
                If Math.Abs(decTotImponibile - decTotFatt) > 0.0099D Then
                    If tmpMsg(0) <> "" Then tmpMsg(0) &= vbCrLf
                    tmpMsg(0) &= "MwSt-Satz " & MyIvaID & ": Summe der Zeilen (" & decTotImponibile.ToString & ") verschieden von Steuergrundlage (" & decTotFatt.ToString & ")."
                End If
            End If
        Next
        If tmpMsg(0) <> "" Then
            MessageBox.Show(tmpMsg(0) & vbCrLf & "Elektronische Rechnung kann so nicht ausgestellt werden.", tmpMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ret = False
        Else
            ' 23/10/2020: message for invoice with customer country's VAT 
            If OSS IsNot Nothing Then
                ' This is reached only when no mismatch was found. It only informs the user, and
                ' the function still returns True.
                If decTotFattura <> 0 Then
                    MessageBox.Show($"Zeilensumme und Rechnungsbetrag verschieden ({decTotFattura.ToString(Me.FormatPrezziTot)}), weil diese Rechnung mit dem Umsatzsteuersatz des Käufers anstatt des Verkäufers verrechnet wird", tmpMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ret = True
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Returns True as soon as one named column is null or an empty string. An empty ChkField array
    ''' returns False.
    ''' </summary>
    Private Function isDbNullOrEmpty(ByVal dr As DataRow, ByVal ChkField() As String) As Boolean

        Dim bErr As Boolean = False
        For i As Integer = 0 To ChkField.Length - 1
            ' OrElse makes sure IsNullOrEmpty only sees non-null values.
            If dr.Item(ChkField(i)) Is DBNull.Value OrElse String.IsNullOrEmpty(dr.Item(ChkField(i))) Then
                bErr = True
                Exit For
            End If
        Next
        Return bErr

    End Function

    ''' <summary>
    ''' Finds a pool customer by ID in DataViewCliPool. It loads the row from the database into
    ''' SelCliPool only when the filtered view is empty and the ID is nonzero. It leaves the
    ''' RowFilter set to this ID and ComboPoolCli disabled.
    ''' </summary>
    Private Function GetPoolCliRow(ByVal PoolCliID As Integer) As DataRow

        Dim drPoolCli As DataRow = Nothing

        ComboPoolCli.Enabled = False

        Me.DataViewCliPool.RowFilter = "ID = " & PoolCliID
        If Me.DataViewCliPool.Count = 0 And PoolCliID <> 0 Then
            SqlSelectCommand20.Parameters(0).Value = PoolCliID
            ' Fill adds the loaded row to SelCliPool, so the same filtered view can then see it on
            ' the next check.
            daSelCliPool.Fill(Me.DsFatture1.SelCliPool)
        End If
        ' For ID 0 with a single matching row it returns Nothing without a message. No match or
        ' several matches show the "no data" message, even for ID 0.
        If Me.DataViewCliPool.Count = 1 Then
            If PoolCliID <> 0 Then
                drPoolCli = Me.DataViewCliPool(0).Row
            End If
        Else
            MsgBox("Poolkunde Nr. " & PoolCliID & ": keine Daten!")
        End If
        ' Refreshing the currency manager makes the combo reflect the new filter.
        CType(Me.ComboPoolCli.DataBindings(0).BindingManagerBase, CurrencyManager).Refresh()
        Return drPoolCli

    End Function

    ''' <summary>
    ''' Only a customer whose SpedNome is exactly "pool#" gets the pool combo enabled. For customer
    ''' 42 the filter shows the row with ID 0 plus rows whose SpedNome is "pool# 42". This sub only
    ''' ever sets IsCliWithPool to True; it never resets it.
    ''' </summary>
    Private Sub SelectPoolClienti(ByVal drC As DataRow)

        ComboPoolCli.Enabled = False
        If Not drC.Item("SpedNome") Is DBNull.Value AndAlso CType(drC.Item("SpedNome"), String) = "pool#" Then
            ' inserisco nel combobox della ricerca ID anche PoolKunde
            Me.DataViewCliPool.RowFilter = "ID = 0 OR SpedNome = '" & "pool# " & drC.Item("ID") & "'"
            CType(Me.ComboPoolCli.DataBindings(0).BindingManagerBase, CurrencyManager).Refresh()
            Me.IsCliWithPool = True
            ComboPoolCli.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Reads the cash customer ID from the control settings and looks up its row. It returns ""
    ''' when the row exists and the ListinoCash setting is not empty, and error text otherwise.
    ''' After the lookup the loaded customer rows are discarded.
    ''' </summary>
    Private Function GetCliCash() As String

        ' return "" if ok or error message.

        Dim strRet As String = ""
        CliCash = Ctl.CtlRead("Int32CliCash")
        Dim drC As DataRow = GetCliRow(CliCash, 0)
        Dim strError As String = ""
        If Not drC Is Nothing Then
            CashListino = Cfg.ReadCfg("ListinoCash")
            ' This is the only check that adds to strError, so the message below appears only when
            ' the cash price list is missing.
            If CashListino = "" Then strError &= vbCrLf & "Preislistenangabe fehlt!"
            If strError <> "" Then
                strRet = drC.Item("RagioneSoc") & ": nicht eingestellt! (siehe Einstellungen... Verkauf)" & vbCrLf & strError
            End If
            DsFatture1.Clienti.Clear()
        Else
            strRet = "Barverkauf nicht initialisiert: es fehlt der Eintrag 'Barverkauf'!"
        End If
        Return strRet

    End Function

#End Region

#Region "Valori del cliente"

    ''' <summary>
    ''' Applies one customer row to the form and returns the error text from InitIvaIntraStat. The
    ''' result is "" when a valid VAT code was found and selected.
    ''' </summary>
    Private Function InitCliValues(drC As DataRow) As String

        Dim strErr As String = ""
        Dim strTmp As String
        Dim strNomeCliente As String
        Me.PoolCliListino = ""
        ' Receipts with a free document number always use the cash price list. They skip the pool
        ' lookup, so PoolCliListino stays empty.
        If TipoFatturaID = "FATRIC" And ChkDocDataNumLibero Then ' 20171231: Ricevuta Cash: usa sempre listino CASH
            CliForListino = Cfg.ReadCfg("ListinoCash")
        Else
            Dim tmpMsg As String() = New String() {"", "Check Preisliste"}
            '' rimpiazzo con "BASE"
            If drC.Item("Listino") Is DBNull.Value Then
                tmpMsg(0) = " Kunde Nr. " & CType(drC.Item("ID"), String)

                If isFattDiretta Then
                    Me.msgAvvisoFattDiretta.Add($"-> Keine Preislistendefinition {tmpMsg(0)}{vbCrLf}fahre fort mit Preisliste ""BASE""")
                Else
                    MessageBox.Show("Keine Preislistendefinition " & tmpMsg(0) & vbCrLf & "fahre fort mit Preisliste ""BASE""", tmpMsg(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' A customer without a price list falls back to "BASE" after a warning, either
                ' queued or shown.
                CliForListino = "BASE"
            Else
                CliForListino = CType(drC.Item("Listino"), String)
            End If
            ' controllo se è un distributore
            '' PoolKunde del Cliente corrente

            Dim drcCliPool As DataRow = Nothing
            Dim ClienteID As String = "0"
            ' Relies on the current DataViewCliPool filter, as left by GetPoolCliRow, giving
            ' exactly one row. Otherwise ClienteID stays "0" and no pool price list is used.
            If Me.DataViewCliPool.Count = 1 Then
                drcCliPool = Me.DataViewCliPool(0).Row
                ClienteID = CType(drcCliPool.Item("ID"), String)
            End If
            If Me.IsDistributor And ClienteID <> "0" Then
                If drcCliPool.Item("Listino") Is DBNull.Value Then
                    MsgBox(" PoolKunde Nr. " & ClienteID & " Preisliste nicht vorhanden")
                Else
                    Me.PoolCliListino = drcCliPool.Item("Listino")
                End If
            End If
        End If

        ' The combo display members are reset only when the language actually changes.
        If drC.Item("Lingua") <> CliForLingua Then
            CliForLingua = drC("Lingua")
            SetComboDispMember(CliForLingua)
        End If

        CliForMisDesc = "MisCm"
        If Not drC.Item("Nazione") Is DBNull.Value Then
            strTmp = CType(drC.Item("Nazione"), String)
            ' This is a substring match against the configured text, so any non-empty nation name
            ' contained in that setting shows inches.
            If strTmp <> "" AndAlso Cfg.ReadCfg("NationShowInch").IndexOf(strTmp) > -1 Then
                CliForMisDesc = "MisInch"
            End If
        End If

        ' The discount is reset for each customer. The stored value is used only when ScontoActive
        ' is positive and the value is nonzero. Formatting with "0" rounds it, so 12.5 shows "13"
        ' and SaveSconto becomes 0.13.
        txbSconto.Text = "0"
        If ScontoActive > 0 Then
            If Not drC.Item("Sconto") Is DBNull.Value AndAlso CSng(drC.Item("Sconto")) <> 0 Then
                txbSconto.Text = CType(drC.Item("Sconto"), Single).ToString("0")
            End If
        End If

        SaveSconto = CType(txbSconto.Text, Single) / 100


        Dim drT As DataRow
        ' The document-type label comes from the column "Cau" plus the language code, so it
        ' follows the customer's language.
        drT = Me.DsFatture1.TabCauParti.FindByID(TipoFatturaID)
        labDocTipo.Text = drT.Item("Cau" & CliForLingua)

        ' A fresh GetPrezzi is created for each customer and set to the chosen price list. Its
        ' FormatPrezzi and IsPrezziIvati drive the grid formats and all VAT-inclusive handling
        ' below.
        Me.GetP = New GetPrezzi.GetPrezzi
        Me.GetP.ConnStr = Me.SqlConn.ConnectionString
        Me.GetP.PrezziKeys.TabID = CliForListino
        Me.GetP.DBType = "Sql"
        Dim strFormatPrezziDett As String = Me.GetP.FormatPrezzi
        Me.IsPrezziIvati = Me.GetP.IsPrezziIvati
        ' FATRIC receipts are always treated as VAT-inclusive, even when the price list says
        ' otherwise.
        If Me.TipoFatturaID = "FATRIC" And Not Me.IsPrezziIvati Then
            MessageBox.Show("Achtung: 'Ricevuta-Quittung' arbeitet mit Preisen MwSt. inklusiv. Preisliste '" & Me.CliForListino & "' ist aber + MwSt." & vbCrLf _
                            & "Wenn Sie fortfahren werden die Preise als MwSt. INKLUSIV betrachtet.", "Check Preisliste", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.IsPrezziIvati = True
        End If
        ' The total format adds thousands grouping in front of the detail format.
        FormatPrezziTot = "#,##" & strFormatPrezziDett

        If strFormatPrezziDett Is Nothing Then
            MsgBox("FormatPrezzi(InitCliValues) returns nothing!" & vbCrLf & "set to '0.00'")
            strFormatPrezziDett = "0.00"
            FormatPrezziTot = "#,##" & strFormatPrezziDett
        End If

        ' When the format contains a space, the unit price and forced amount use only the part
        ' before the first space, while the line amount uses the full format.
        Dim intSpazio As Integer = strFormatPrezziDett.IndexOf(" ")
        ' With no space, the whole format is used. For a format such as "0.00 x", unit price and
        ' forced amount get "0.00", and the line amount gets "0.00 x".
        If intSpazio < 0 Then intSpazio = strFormatPrezziDett.Length
        DataGridTextBoxColumn15.Format = strFormatPrezziDett.Substring(0, intSpazio)    ' prezzo unitario
        DataGridTextBoxColumn16.Format = strFormatPrezziDett                                               ' importo
        DataGridTextBoxColumn20.Format = strFormatPrezziDett.Substring(0, intSpazio)    ' importo forzato

        ' The label is built as name, then locality, then phone, separated by " - " and skipping
        ' null parts.
        strNomeCliente = drC("RagioneSoc")
        If Not drC.Item("Localita") Is DBNull.Value Then
            strNomeCliente &= " - " & drC.Item("Localita")
        End If
        If Not drC.Item("Telefono") Is DBNull.Value Then
            strNomeCliente &= " - " & drC.Item("Telefono")
        End If
        Me.LinkLabCliente.Text = strNomeCliente

        '' ****** Codice Iva di Default
        '' 20171226: OSS default fattur
        Me.GetCustomerOssData(drC)
        ' GetCustomerOssData must run first because SetToolTipIva, called from InitIvaIntraStat,
        ' compares codes against OssIvaID and shows OssNazione.
        strErr = Me.InitIvaIntraStat(drC)

        Return strErr

    End Function

    ''' <summary>
    ''' OssIvaID is set only when all of these hold: OSS is enabled, hashNazioni maps the customer's
    ''' nation to a code other than PackageCountry, prices include VAT, and TabNazioni has that
    ''' code. Otherwise it stays Nothing. OssNazione is not reset here, and txbOSS is disabled in
    ''' every case.
    ''' </summary>
    Private Sub GetCustomerOssData(drC As DataRow)
        Me.txbOSS.Enabled = False
        Me.OssIvaID = Nothing
        If OssEnabled Then
            ' hashNazioni is keyed by nation name. A nation it doesn't contain yields Nothing and
            ' skips OSS.
            Dim txt As String = Me.hashNazioni.Item(drC.Item("Nazione"))
            If txt IsNot Nothing AndAlso Me.IsPrezziIvati AndAlso txt <> Me.PackageCountry Then
                Dim drTN As DataRow = Me.DsFatture1.TabNazioni.FindByNazEUFormat(txt)
                If drTN IsNot Nothing Then
                    Me.OssIvaID = drTN.Item("IvaID")
                    Me.OssNazione = drC.Item("Nazione")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the Intrastat state, then picks a VAT code by country from the first two characters
    ''' of the VAT number. Special cases override that choice. Italian address data and the firm
    ''' email are checked too. The chosen code is selected in the combo only if TabIva contains it.
    ''' </summary>
    Private Function InitIvaIntraStat(drC As DataRow) As String

        Dim StrTmp As String
        Dim StrErr As String = ""
        Me.IsIntraStat = False
        Me.ArrIntraNomCombCodServizio = Nothing
        Me.ArrIntraContiCessBeniServizi = Nothing
        ' ---------------------------------------------
        ' Aggiungo il codice Iva

        ' Nome del Cliente
        Dim CliRagioneSoc As String = drC("RagioneSoc")
        ' The name is cut to 24 characters and is used only in messages.
        CliRagioneSoc = CliRagioneSoc.Substring(0, Math.Min(24, CliRagioneSoc.Length))

        ' Partita Iva del Cliente
        Dim CliForPartiva As String = drC.Item("Piva")
        ' The first two characters of the VAT number are used as the country code to look up in
        ' TabNazioni.
        Dim drCN As DataRow = DsFatture1.TabNazioni.FindByNazEUFormat(CliForPartiva.Substring(0, 2))  ' Geändert 28/09/2020
        If Not drCN Is Nothing Then ' partita IVA si riferisce a codice nazione valido
            ' il Cliente appartiene allo stato della ditta corrente
            If drCN.Item("NazEUFormat") = PackageCountry Then
                ' A customer from the firm's own country starts with the default code. Later
                ' checks may replace it.
                StrTmp = DefIvaID
                ' controllo Iva ITALIA
                If PackageCountry = "IT" Then

                    ' 20191018: absichtserklärung
                    If Not drC("DichIntento") Is DBNull.Value Then
                        Me.DichIntento = CStr(drC.Item("DichIntento")).Trim
                        ' A case-insensitive "split pay" takes the third space-separated word when
                        ' that word is "IS" plus one character, and IS1 otherwise. "Split Payment
                        ' IS2" gives IS2, while "split pay" alone gives IS1.
                        If Me.DichIntento.ToLower.IndexOf("split pay") > -1 Then
                            Dim arr() As String = Me.DichIntento.Split(" "c)
                            If arr.Length = 3 AndAlso arr(2).StartsWith("IS") AndAlso arr(2).Length = 3 Then
                                StrTmp = arr(2)
                            Else
                                StrTmp = "IS1"
                            End If
                        ElseIf Me.DichIntento > "" Then
                            ' 20210909: modifica validità Dich Int con data
                            StrTmp = "N82"
                        End If
                    End If
                    ' The Livigno check comes after the DichIntento handling, so N81 wins over a
                    ' split-payment or N82 code.
                    If Not drC("Localita") Is DBNull.Value AndAlso CStr(drC("Localita")).ToUpper.IndexOf("LIVIGNO") > -1 Then
                        StrTmp = "N81"
                    End If
                End If
            Else
                ' A foreign country in TabNazioni starts with the EU code. San Marino and Vatican
                ' City then get their own codes.
                StrTmp = EuIvaID
                ' controllo cliente San Marino
                If drCN.Item("NazEUFormat") = "SM" Then
                    StrTmp = "N72"
                End If
                ' controllo cliente Città del Vaticano
                If drCN.Item("NazEUFormat") = "VA" Then
                    StrTmp = "N71"
                End If
                ' The Intrastat check runs only for an Italian firm and a customer not from
                ' Vatican City, so San Marino customers are included.
                If PackageCountry = "IT" And drCN.Item("NazEUFormat") <> "VA" Then
                    ' 20250416: gestione Could not create INTRA object
                    If Not drC("Info1") Is DBNull.Value AndAlso CStr(drC("Info1")).ToLower.IndexOf("no intra") > -1 Then
                        ' "no intra" anywhere in Info1 skips the Intrastat setup and uses the
                        ' default code.
                        StrTmp = Me.DefIvaID
                    Else
                        Try
                            Dim arrINTRA() As Object = GetIntraParCess() ' controllo parametri intrà
                            IntraPeriodo = Ctl.CtlRead("StrIntraPeriodicitaCess")
                            ' Intrastat is switched on only when the period setting and elements 1
                            ' and 2 of the returned array are present. A period other than
                            ' "Mensile" makes the net mass box read-only.
                            If IntraPeriodo IsNot Nothing And arrINTRA(1) IsNot Nothing And arrINTRA(2) IsNot Nothing Then
                                If Me.IntraPeriodo <> "Mensile" Then
                                    txbMassaNetta.ReadOnly = True
                                End If
                                IsIntraStat = True
                            Else
                                Dim msg = "Intrastat Einstellungen nicht vorhanden oder unvollständig! Siehe Verkauf -> Intrastat."
                                If Me.isFattDiretta Then
                                    Me.msgAvvisoFattDiretta.Add($"-> {msg}")
                                Else
                                    MessageBox.Show(msg, "Intrastat", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                                StrTmp = Me.DefIvaID
                            End If
                        Catch ex As Exception
                            ' An exception here also adds to the blocking list in direct mode.
                            ' Missing settings without an exception only give a warning.
                            If Me.isFattDiretta Then
                                Me.msgAvvisoFattDiretta.Add($"! Intrastat Einstellungen nicht vorhanden oder unvollständig: {ex.Message}")
                                Me.msgBloccoFattDiretta.Add($"! Intrastat Einstellungen nicht vorhanden oder unvollständig: {ex.Message}")
                            Else
                                MessageBox.Show("Intrastat Einstellungen nicht vorhanden oder unvollständig: " & ex.Message, "Intrastat", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            StrTmp = Me.DefIvaID
                        End Try
                    End If
                End If
            End If
        Else ' partita IVA non si riferisce ad un codice nazionale
            ' A VAT number not found as a country, starting with PRIVAT in any case, gets the
            ' default code. Anything else gets the non-EU code.
            If CliForPartiva.Length >= 6 AndAlso CliForPartiva.Substring(0, 6).ToUpper = "PRIVAT" Then
                StrTmp = DefIvaID
            Else
                StrTmp = NoEuIvaID
            End If
        End If
        ' 12/05/2021: iva forzata dai prezzi ivati.
        If Me.IsPrezziIvati And Not StrTmp.StartsWith("I") Then
            ' With VAT-inclusive prices, any code not starting with "I" is replaced by the default
            ' one, for example N72 for San Marino. A business customer is also warned and taken
            ' out of Intrastat.
            StrTmp = Me.DefIvaID
            If Not CliForPartiva.ToUpper.StartsWith("PRIVAT") Then
                Me.IsIntraStat = False
                Dim result() As String = New String() {"Inkongruenz: '" & CliRagioneSoc & "' ist mit MwSt.-inklusiven Preisen definiert worden, ist aber ein Geschäftskunde (keine Privatperson)." &
                    " Ändern Sie die Preisliste des Kunden oder Setzten sie Ihn als Privatperson (Mwst-ID = PRIVAT)." & vbCrLf &
                    vbCrLf & "Es wird nun der MwSt. Kodex '" & Me.DefIvaID & "' angewendet und die MwSt. abgezogen." &
                    " Ferner wir die Rechnung vom IntraStat ausgeschlossen.", "MwSt.-inklusive Preise"}
                If Me.isFattDiretta Then
                    Me.msgAvvisoFattDiretta.Add("-> " & result(0))
                Else
                    MessageBox.Show(result(0), result(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
        ' 06/09/2023 controllo dati cliente per fatturazione elettronica
        If Not drC.Item("Nazione") Is DBNull.Value AndAlso CStr(drC.Item("Nazione")) = "ITALIA" Then
            Dim result() As String = New String() {"", "Kundendaten Kontrolle für die Fakturierung"}
            ' Italian customers need a two-character province and a five-character numeric Cap. In
            ' direct mode a failure here blocks the invoice.
            If drC.Item("Provincia") Is DBNull.Value OrElse CStr(drC.Item("Provincia")).Trim.Length <> 2 Then
                result(0) = CliRagioneSoc & ": italienischer Kunde erfordert die Provinzangabe mit zwei Buchstaben"
                If Me.isFattDiretta Then
                    Me.msgAvvisoFattDiretta.Add("! " & result(0))
                    Me.msgBloccoFattDiretta.Add("! " & result(0))
                Else
                    MessageBox.Show(result(0), result(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            If drC.Item("Cap") Is DBNull.Value OrElse CStr(drC.Item("Cap")).Trim.Length <> 5 OrElse Not IsNumeric(drC.Item("Cap")) Then
                result(0) = CliRagioneSoc & ": italienischer Kunde erfordert die Postleitzahlangabe mit 5 Nummern"
                If Me.isFattDiretta Then
                    Me.msgAvvisoFattDiretta.Add("! " & result(0))
                    Me.msgBloccoFattDiretta.Add("! " & result(0))
                Else
                    MessageBox.Show(result(0), result(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        ' check email Ditta... obbligatoria per Fattura Diretta...
        If Me.isFattDiretta Then
            ' In direct mode a given email must pass IsValidEmail. A missing one is an error only
            ' for PRIVAT customers, and either failure blocks the invoice.
            Dim txt As String = Nothing
            Dim esito As Boolean = True
            If Not drC.Item("EmailDitta") Is DBNull.Value AndAlso CType(drC.Item("EmailDitta"), String).Trim > "" Then
                txt = drC.Item("EmailDitta")
            End If
            If txt IsNot Nothing Then
                esito = Me.IsValidEmail(txt)
            Else
                If CliForPartiva.ToUpper.StartsWith("PRIVAT") Then esito = False
            End If
            If Not esito Then
                Dim result() As String = New String() {$"{CliRagioneSoc}: Email-Adresse Firma ungültig oder erfordert (für Privatkunden)", ""}
                Me.msgAvvisoFattDiretta.Add($"! {result(0)}")
                Me.msgBloccoFattDiretta.Add($"! {result(0)}")
            End If
        End If
        ' inizializza 
        If Me.DsFatture1.TabIva.FindByID(StrTmp) Is Nothing Then ' codice iva non presente tra gli IVA
            ' If the code is not in TabIva, "Error CodIva" is returned and the combo is left
            ' unchanged. In direct mode all three text lines go to the blocking list, but only the
            ' first goes to the warnings.
            StrErr = "Error CodIva"
            Dim result() As String = New String() {"Für den Kunde '" & CliRagioneSoc & "' wurde der MwSt. Kodex '" & StrTmp & "' ermittelt.",
                                                   "Dieser konnte aber in der MwSt. Tabelle nicht gefunden werden.",
                                                   "Erstellen Sie den Eintrag in der MwSt. Tabelle, oder ändern Sie die Einstellungen der Kunden Stammdaten."}
            If Me.isFattDiretta Then
                Me.msgAvvisoFattDiretta.Add("! " & result(0))
                Me.msgBloccoFattDiretta.Add("! " & result(0))
                Me.msgBloccoFattDiretta.Add("->" & result(1))
                Me.msgBloccoFattDiretta.Add("->" & result(2))
            Else
                MessageBox.Show(result(0) & vbCrLf & result(1) & vbCrLf & result(2),
                            "MwSt. Kodex Ermittlung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' FindStringExact matches the combo's display text. The tooltip is then chosen from
            ' the selected value.
            ComboCodiceIva.SelectedIndex = ComboCodiceIva.FindStringExact(StrTmp)
            Me.SetToolTipIva(ComboCodiceIva.SelectedValue)
        End If

        Return StrErr

    End Function

    ''' <summary>
    ''' Picks the tooltip for a VAT code, comparing it with the current field values in order. The
    ''' first match wins, so if OssIvaID equals DefIvaID the OSS text is shown. An unmatched code
    ''' without the IS prefix leaves the existing tooltip in place.
    ''' </summary>
    Private Sub SetToolTipIva(TmpCodIva As String)
        Dim strTT As String = ""

        ' 12/11/2024
        Select Case TmpCodIva
            Case Me.OssIvaID
                strTT = $"Privater EU-Kunde, B2C Verkauf: es wird der MwSt. Satz des Landes {Me.OssNazione} angewendet"
            Case Me.DefIvaID
                strTT = "Privater Kunde: standard Mwst.Satz laut Einstellungen"
            Case Me.EuIvaID
                strTT = "EU Mitglied: Mwst.Satz für EU Mitglieder laut Einstellungen"
            Case Me.NoEuIvaID
                strTT = "Ausländischer Kunde (keine Privatperson): " & vbCrLf & "Mwst.Satz für NICHT EU Mitglieder laut Einstellungen"
            Case "N71"
                strTT = "Kunde aus Vatikanstaat: Kodex 'N71'"
            Case "N72"
                strTT = "Kunde aus San Marino: Kodex 'N72'"
            Case "N81"
                strTT = "Kunde aus Livigno: Kodex 'N81'"
            Case "N82"
                strTT = $"Italienischer Kunde mit dieser Absichtserklärung: {Me.DichIntento}"
            Case Else
                If TmpCodIva.StartsWith("IS") Then
                    strTT = "Italienischer Kunde mit Split Payment"
                End If
        End Select
        If strTT <> "" Then
            ' 28/09/2020 Prezzi IVATI
            If Me.IsPrezziIvati Then strTT &= vbCrLf & "Preise Mwst inklusiv: Mwst wird abgezogen"
            ' The same text goes on both the combo and its label.
            Me.ToolTip1.SetToolTip(Me.ComboCodiceIva, strTT)
            Me.ToolTip1.SetToolTip(Me.labCodiceIva, strTT)
        End If
    End Sub

#End Region

End Class
