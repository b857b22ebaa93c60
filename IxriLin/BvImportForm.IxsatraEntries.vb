' Turns one parsed import row, an array of string columns, into rows of the DsImport1 dataset. In
' new-article mode it picks the article type from the status in column 17 and the consignment
' supplier in column 5, then splits column 0 into a model ID and a size ID. The split uses the
' NumericUpDownDa/NumericUpDownA positions, a forced "=nnn" size and the substitution lines typed
' by the user. Missing model data is first loaded from the database, then model, detail, group,
' price, stock and image rows are added for each selected colour in ImportColori. The two price
' modes only derive the keys and update prices. Any failed check ends the function early with a
' German message naming the code.
Imports Impostazioni
Imports System.Data.SqlClient
Imports ControlsDorribex
Imports ExcelDataReader


Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' art holds the row's columns by index, and GruppoSelez is the group written into new Modelli
    ''' and ArtGruppi rows. The three radio-button blocks are separate If statements that each fill
    ''' ModID, MisID and CodControl for the shared code further down. The result is DescDeu, which
    ''' is only assigned on the error paths just before Exit Function.
    ''' </summary>
    Private Function CreaTableEntriesFromIxsatra(art() As String, GruppoSelez As String) As String
        Dim DescDeu As String = ""
        Dim ModID As String = ""
        Dim MisID As String = ""
        Dim ColID As String
        Dim TipoID As String = ""
        Dim CodControl As String
        Dim CodCompress As String = ""
        ' The supplier chosen in the combo becomes a prefix of ModID when it is nonzero. It is
        ' also the default ForID of new models, and in price imports it chooses between type 200
        ' and type 100.
        Dim KeyIDfor As Integer = ComboFornitore.SelectedValue
        ' This is set only in the ArticoliIxsatra path, and only when column 5 parses as a nonzero
        ' number. When DittaKey is "CM", the values 15 and 1069 leave it False.
        Dim KeyIDforIsPresent As Boolean = False
        Dim ConsignID As Integer = -1

        If RadioArticoliNuovi.Checked Then

            ' intDa and intA are the 1-based first and last positions of the size inside column 0.
            ' For example, intDa 5 and intA 7 on "ABCD880XY" give the size "880" and the model
            ' "ABCDXY".
            Dim intDa As Integer = NumericUpDownDa.Value
            Dim intA As Integer = NumericUpDownA.Value

            If TipoImport = "ArticoliIxsatra" Then
                'SE MANCA LA DESCRIZIONE TALI ARTICOLI SONO DA IGNORARE
                'IN QUANTO NON PRESENTI SUL CATALOGO
                If art(1) = "" Then
                    ' Rows with no German description in column 1 are rejected, and the message
                    ' starts with the column 0 code.
                    DescDeu = art(0) & ": Keine Beschreibung!"
                    CreaTableEntriesFromIxsatra = DescDeu
                    Exit Function
                End If

                ' The first seven characters of column 17 are the status, so column 17 needs at
                ' least seven characters. Any characters after them are used as CodCompress
                ' further down.
                Dim IxsatraStatus As String = art(17).Substring(0, 7)
                ' Status "0" marks a non-invoiced charge or discount. "+1" and "-1" compare two
                ' characters, but the "+0"/"-0" cases compare three, so a trailing blank or "S"
                ' changes the type. For example, "0-0S" gives "751 sconto iva esclusa". Each
                ' TipoID is a key into TabArtTipi.
                If IxsatraStatus.Substring(0, 1) = "0" Then 'ARTICOLO DA NON ESSERE FATTURATO
                    If IxsatraStatus.Substring(1, 2) = "+1" Then TipoID = "722 spese non fatt"
                    If IxsatraStatus.Substring(1, 2) = "-1" Then TipoID = "752 sconto non fatt"
                    If IxsatraStatus.Substring(1, 3) = "+0 " Then TipoID = "720 spese imponib iva"
                    If IxsatraStatus.Substring(1, 3) = "-0 " Then TipoID = "750 sconto imponib Iva"
                    If IxsatraStatus.Substring(1, 3) = "+0S" Then TipoID = "721 spese iva esclusa"
                    If IxsatraStatus.Substring(1, 3) = "-0S" Then TipoID = "751 sconto iva esclusa"
                End If

                ' Column 5 holds the consignment supplier number. Only a numeric, nonzero value is
                ' stored in ConsignID and counts as a third-party article. For example, "12" gives
                ' ConsignID 12 and KeyIDforIsPresent True.
                If art(5) <> "" Then
                    If IsNumeric(art(5)) Then
                        If CInt(art(5)) <> 0 Then 'DEFINISCO TIPOID
                            ConsignID = CInt(art(5))
                            If DittaKey = "CM" Then
                                If ConsignID <> 15 And ConsignID <> 1069 Then
                                    KeyIDforIsPresent = True
                                End If
                            Else
                                KeyIDforIsPresent = True
                            End If
                        End If
                    End If
                End If

                ' Status "1" gives 200 for consigned articles and 100 for own articles. If the
                ' character at index 4 is "2", an own article becomes 150 instead. For example, a
                ' status of "1+0 2.." without a consigner ends as "150 articolo prop con compo".
                If IxsatraStatus.Substring(0, 1) = "1" Then 'ARTICOLO FATTURABILE PROPRIO O PER CONTO TERZI
                    If KeyIDforIsPresent Then
                        TipoID = "200 articolo for"
                    Else
                        TipoID = "100 articolo prop"
                    End If
                    If IxsatraStatus.Substring(4, 1) = "2" Then
                        If KeyIDforIsPresent Then
                            TipoID = "200 articolo for"
                        Else
                            TipoID = "150 articolo prop con compo"
                        End If
                    End If
                End If

                ' These checks run in sequence on the first status character, so only the one that
                ' matches changes TipoID. Status "6" picks the no-size/no-colour type, either the
                ' supplier or the own variant.
                If IxsatraStatus.Substring(0, 1) = "2" Then TipoID = "310 articolo raggr.proprio"
                If IxsatraStatus.Substring(0, 1) = "3" Then TipoID = "350 articolo raggr.prezzi"
                If IxsatraStatus.Substring(0, 1) = "5" Then TipoID = "500 legno in blocchi"
                If IxsatraStatus.Substring(0, 1) = "6" Then
                    If KeyIDforIsPresent Then
                        TipoID = "220 articolo for no mis-col"
                    Else
                        TipoID = "120 articolo prop no mis-col"
                    End If
                End If

                'CONTROLLO LUNGHEZZA KODEX MODELLO
                'SE MINORE CONSIDERO N-MIS-COL
                If art(0).Length < intA Then
                    ' This runs last, so it overrides every type chosen above: a code too short to
                    ' hold the size slice is always treated as having no size or colour.
                    If KeyIDforIsPresent Then
                        TipoID = "220 articolo for no mis-col"
                    Else
                        TipoID = "120 articolo prop no mis-col"
                    End If
                End If

            End If

            ' In a price import the type depends only on the supplier combo, not on the file's
            ' status column.
            If TipoImport = "PrezziIxsatra" Then
                If KeyIDfor <> 0 Then
                    TipoID = "200 articolo for"
                Else
                    TipoID = "100 articolo prop"
                End If
            End If

            ' A consigned article needs its supplier in DsImport1.Fornitori. A missing supplier is
            ' fetched from the database by ID before the row is accepted.
            If TipoImport = "ArticoliIxsatra" And KeyIDforIsPresent Then
                If ConsignID > 0 Then
                    'IN CASO DI ARTICOLO PER CONTO TERZI SE IL FORNITORE 
                    'NON E' ANCORA PRESENTE NELL'ANAGRAFICA
                    'SI AGGIORNA LA TABELLA FORNITORI

                    Dim rowF As DataRow = DsImport1.Fornitori.FindByID(ConsignID)
                    If rowF Is Nothing Then
                        ' The text before "WHERE" is kept, an ID filter is added, the table is
                        ' filled, and the original text is put back so later loads of this command
                        ' are unchanged. The command text must contain "WHERE". Fill adds or
                        ' merges the single supplier row into the table that is already loaded.
                        Dim oldSelect As String = SqlSelectCommand12.CommandText
                        Dim newWhere As String = SqlSelectCommand12.CommandText.Substring(0, SqlSelectCommand12.CommandText.IndexOf("WHERE"))
                        newWhere &= " WHERE (ID = " & ConsignID & ")"
                        SqlSelectCommand12.CommandText = newWhere
                        daFornitori.Fill(DsImport1.Fornitori)
                        SqlSelectCommand12.CommandText = oldSelect
                        'CARICATO IL SINGOLO FORNITORE RICONTROLLO SE PRESENTE
                        rowF = DsImport1.Fornitori.FindByID(ConsignID)
                    End If
                    If rowF Is Nothing Then
                        ' A supplier that is found neither in memory nor in the database rejects
                        ' the row.
                        DescDeu = "'" & art(0) & "' ist als Artikel des Lieferanten Nr. " & ConsignID & " eingetragen: Lieferant ist aber nicht vorhanden!"
                        CreaTableEntriesFromIxsatra = DescDeu
                        Exit Function
                    Else
                        'SE PRESENTE MA CON SIGLA ID VUOTA SI AGGIORNA LA SIGLA CON L'ID
                        If (rowF.Item("CliForSiglaID") Is DBNull.Value) OrElse CStr(rowF.Item("CliForSiglaID")) = "" Then
                            ' An empty or null abbreviation is set to the ID padded to four
                            ' digits, so ConsignID 37 becomes "0037". The change is made only in
                            ' the dataset row.
                            rowF.Item("CliForSiglaID") = ConsignID.ToString.PadLeft(4, "0"c)
                        End If
                    End If
                End If
            End If

            ' A TipoID that matches no row of TabArtTipi rejects the article. Otherwise the type's
            ' CodControl decides below whether size and colour are part of the article key.
            Dim rowT As DataRow = DsImport1.TabArtTipi.FindByID(TipoID)
            If rowT Is Nothing Then
                DescDeu = "Eigenschaften des Artikels " & art(0) & " konnten nicht ermittelt werden!"
                CreaTableEntriesFromIxsatra = DescDeu
                Exit Function
            Else
                CodControl = rowT.Item("CodControl")
            End If

            ' Both values start as the whole code. They are only split when the code holds a
            ' forced size or is long enough for the fixed slice.
            ModID = art(0)
            Dim StrMis As String
            StrMis = art(0)

            'SE MASSANGABE UEBER DEN KODEX FORCIERT WIRD (==880)
            If art(0).IndexOf("="c) > -1 Then
                Dim strForced As String
                strForced = art(0).Substring(art(0).IndexOf("="c) + 1)
                If strForced.Length > 2 Then
                    StrMis = strForced.Substring(0, 3)
                    ModID = art(0).Substring(0, art(0).IndexOf("="c))
                    'se massangabe lunga, aggiunge il resto del modello
                    If strForced.Length > 3 Then ModID &= strForced.Substring(3)
                Else
                    DescDeu = art(0) & " Massangabe muss im Format '=nnn' sein!"
                    CreaTableEntriesFromIxsatra = DescDeu
                    Exit Function
                End If
            Else
                'DETERMINAZIONE KODEX E MISURA SULLA BASE DEL TESTO FISSO
                If art(0).Length > intA - 1 Then
                    StrMis = art(0).Substring(intDa - 1, intA - intDa + 1)
                    ModID = art(0).Substring(0, intDa - 1) & art(0).Substring(intA)
                End If
            End If

            ' Each line of txbSostMis has the form "old;new". Only the first line whose old value
            ' equals the whole size is applied, and lines that do not split into exactly two parts
            ' are skipped. For example, "880;88" turns size "880" into "88".
            For Each row As String In txbSostMis.Lines
                Dim RighelSostMis() As String = row.Split(";"c)
                If RighelSostMis.Length = 2 Then
                    If StrMis = RighelSostMis(0) Then
                        StrMis = RighelSostMis(1)
                        Exit For
                    End If
                End If
            Next

            'VERIFICO SE ACCETTA IL COLORE NELLA CODIFICA INTERNA
            If Not New Config.CodControl(CodControl).ArtMisura AndAlso Not New Config.CodControl(CodControl).ArtColore Then
                MisID = "-"
                ColID = "-"
            ElseIf art(0).Length < intA Then
                DescDeu = art(0) & ": Massbestimmung nicht möglich!"
                CreaTableEntriesFromIxsatra = DescDeu
                Exit Function
            End If

            'VERIFICO SE ACCETTA LA MISURA NELLA CODIFICA INTERNA
            If New Config.CodControl(CodControl).ArtMisura AndAlso Not New Config.CodControl(CodControl).ArtColore Then
                MisID = StrMis
                ColID = "-"
            End If

            'VERIFICO SE ACCETTA IL COLORE NELLA CODIFICA INTERNA
            If Not New Config.CodControl(CodControl).ArtMisura AndAlso New Config.CodControl(CodControl).ArtColore Then
                MisID = "-"
                ColID = "-"
            End If

            'VERIFICO SE ACCETTA LA MISURA NELLA CODIFICA INTERNA
            If New Config.CodControl(CodControl).ArtMisura AndAlso New Config.CodControl(CodControl).ArtColore Then
                MisID = StrMis
                ColID = "-"
            End If

            ' The characters after the seven-character status form CodCompress, with "*" changed
            ' to "#". If it is longer than intA, the size slice is cut out the same way as from
            ' the model. For example, "ABCD880XY" with positions 5 to 7 becomes "ABCDXY".
            If art(17).Length > 7 Then
                CodCompress = art(17).Substring(7).Replace("*", "#")
                If CodCompress.Length > intA Then
                    CodCompress = CodCompress.Substring(0, intDa - 1) & CodCompress.Substring(intA)
                End If
            End If

            'DETERMINAZIONE KODEX E MISURA SULLA
            'BASE DELLA SOSTITUZIONE DI CARATTERI PER IL KODEX
            For Each row As String In txbSostCar.Lines
                ' Each "old;new" line replaces only the first match in ModID. CodCompress gets the
                ' same replacement only when ModID contained the text. The lines run in order, so
                ' a later line sees the result of the earlier ones.
                Dim RighelSostCar() As String = row.Split(";"c)
                If RighelSostCar.Length = 2 Then
                    If ModID.IndexOf(RighelSostCar(0)) > -1 Then
                        ModID = ModID.Substring(0, ModID.IndexOf(RighelSostCar(0))) & RighelSostCar(1) & ModID.Substring(ModID.IndexOf(RighelSostCar(0)) + RighelSostCar(0).Length)
                        If CodCompress.IndexOf(RighelSostCar(0)) > -1 Then
                            CodCompress = CodCompress.Substring(0, CodCompress.IndexOf(RighelSostCar(0))) & RighelSostCar(1) & CodCompress.Substring(CodCompress.IndexOf(RighelSostCar(0)) + RighelSostCar(0).Length)
                        End If
                    End If
                End If
            Next

            'ASPORTO '@' SE PRESENTE DA COMPRI-EXPRI-20653.61.100-92
            ModID = Cfg.ValidFileName(ModID, True)
            ' When a supplier is chosen, the model gets either the supplier's abbreviation label
            ' or the numeric key as a prefix, joined with "-". For example, key 12 and model
            ' "ABCDXY" give "12-ABCDXY".
            If KeyIDfor <> 0 Then
                If RadioForSigla.Checked Then
                    ModID = labCliForSiglaID.Text & "-" & ModID
                Else
                    ModID = KeyIDfor & "-" & ModID
                End If
            End If

            ' The final model ID, including the supplier prefix, must pass Cfg.ValidModello, or
            ' the row is rejected before any dataset change.
            If Not Cfg.ValidModello(ModID) Then
                DescDeu = art(0) & ": neuer Kodex '" & ModID & "' enthält mehr als Einen oder endet mit " & " '-' Zeichen!"
                CreaTableEntriesFromIxsatra = DescDeu
                Exit Function
            End If

        End If

        ' Price-only mode always cuts the fixed slice. It has no type rules and no forced "="
        ' size, so every code must reach position intA.
        If RadioSoloPrezzi.Checked Then

            Dim intDa As Integer = NumericUpDownDa.Value
            Dim intA As Integer = NumericUpDownA.Value

            If art(0).Length < intA Then
                DescDeu = art(0) & ": Massbestimmung nicht möglich!"
                CreaTableEntriesFromIxsatra = DescDeu
                Exit Function
            End If

            ModID = art(0).Substring(0, intDa - 1) & art(0).Substring(intA)
            MisID = art(0).Substring(intDa - 1, intA - intDa + 1)

            ' The same size substitution lines as in new-article mode are applied, here directly
            ' to MisID.
            For Each row As String In txbSostMis.Lines
                Dim RighelSostMis() As String = row.Split(";"c)
                If RighelSostMis.Length = 2 Then
                    If MisID = RighelSostMis(0) Then
                        MisID = RighelSostMis(1)
                        Exit For
                    End If
                End If
            Next

            If KeyIDfor <> 0 Then
                If RadioForSigla.Checked Then
                    ModID = labCliForSiglaID.Text & "-" & ModID
                Else
                    ModID = KeyIDfor & "-" & ModID
                End If
            End If

            If Not Cfg.ValidModello(ModID) Then
                DescDeu = art(0) & ": neuer Kodex '" & ModID & "' enthält mehr als Einen oder endet mit " & " '-' Zeichen!"
                CreaTableEntriesFromIxsatra = DescDeu
                Exit Function
            End If

        End If

        If RadioSoloPrezziCodProprio.Checked Then
            ' The model ID, size ID and control code come from the supplier code lookup in
            ' elements 0 to 2. A blank model ID in element 0 means the supplier code is unknown.
            Dim rowMod As String() = GetModMisProprioFromCodiceFornitore(art(0), "")
            If rowMod(0) = "" Then
                CreaTableEntriesFromIxsatra = "Lieferantenkodex " & art(0) & ": nicht vorhanden!"
                Exit Function
            Else
                ModID = rowMod(0)
                MisID = rowMod(1)
                CodControl = rowMod(2)
            End If
        End If

        'AGGIORNA TABELLA MISURE E MODELLI
        'SE VI SONO MISURE NUOVE O MODELLI NUOVI
        Dim rowM As DataRow = DsImport1.TabMisure.FindByID(MisID)
        ' The size must already exist in TabMisure. This includes "-" for articles without a size.
        ' Its DescDeu and DescEng are later copied into the detail row's MisCm and MisInch.
        If rowM Is Nothing Then
            DescDeu = art(0) & ": Artikelmass '" & MisID & "' in der Tabelle Masse nicht vorhanden!"
            CreaTableEntriesFromIxsatra = DescDeu
            Exit Function
        End If

        Dim rowAr As DataRow = Nothing

        ' The in-memory model row is used first. Only on a miss are the model and its related rows
        ' queried from the database.
        rowAr = DsImport1.Modelli.FindByID(ModID)

        'AGGIORNA TABELLA MODELLI TRAMITE DB SE NON TROVA RECORD IN TABELLA TEMP
        If rowAr Is Nothing Then
            ' One connection stays open for the whole group of fills, and each select command
            ' takes ModID as its first parameter. Rows loaded this way have an Original version,
            ' and the CheckOverwriteDesc branch relies on that. Detail, group, stock and image
            ' rows are loaded only in new-article mode, so the checks in the colour loop see them.
            SqlConn.Open()
            SqlSelectCommand1.Parameters(0).Value = ModID
            daModelli.Fill(DsImport1.Modelli)

            SqlSelectCommand7.Parameters(0).Value = ModID
            daPrezzi.Fill(DsImport1.Prezzi)

            If RadioArticoliNuovi.Checked Then
                SqlSelectCommand10.Parameters(0).Value = ModID
                daArtImage.Fill(DsImport1.ArtImage)

                SqlSelectCommand2.Parameters(0).Value = ModID
                daArtDetail.Fill(DsImport1.ArtDetail)

                SqlSelectCommand13.Parameters(0).Value = ModID
                SqlSelectCommand13.Parameters(1).Value = GruppoSelez
                daArtGruppi.Fill(DsImport1.ArtGruppi)

                SqlSelectCommand6.Parameters(0).Value = ModID
                daArtMagaz.Fill(DsImport1.ArtMagaz)
            End If

            SqlConn.Close()

            ' After loading, a model that is still missing is created only when new articles are
            ' being imported. In the price modes rowAr stays Nothing.
            rowAr = DsImport1.Modelli.FindByID(ModID)
            'AGGIORNA TABELLA MODELLI
            'SE MODELLO NUOVO IN CASO DI INPUT NUOVI ARTICOLI
            If rowAr Is Nothing AndAlso RadioArticoliNuovi.Checked Then
                rowAr = DsImport1.Modelli.NewRow
                rowAr.Item("ID") = ModID
                rowAr.Item("Tipo") = TipoID
                rowAr.Item("Gruppo") = GruppoSelez
                ' The Spanish description is always the placeholder "*".
                rowAr.Item("DescEsp") = "*"
                ' When IxsatraPrezziLingua is set, only that language is filled from column 2 and
                ' the other descriptions get "*".
                If IxsatraPrezziLingua <> "" Then
                    rowAr.Item("DescIta") = "*"
                    rowAr.Item("DescDeu") = "*"
                    rowAr.Item("DescEng") = "*"
                    rowAr.Item("DescFra") = "*"
                    rowAr.Item("Desc" & IxsatraPrezziLingua) = CutMisInDesc(art(2), MisID)
                Else
                    ' The description columns are 2 for Italian, 1 for German, 3 for English and 4
                    ' for French, and each one is passed through CutMisInDesc with the size.
                    rowAr.Item("DescIta") = CutMisInDesc(art(2), MisID)
                    rowAr.Item("DescDeu") = CutMisInDesc(art(1), MisID)
                    rowAr.Item("DescEng") = CutMisInDesc(art(3), MisID)
                    rowAr.Item("DescFra") = CutMisInDesc(art(4), MisID)
                End If

                ' The unit comes from column 15. The commission comes from column 16 when it is
                ' numeric, and is 0 otherwise.
                rowAr.Item("Misura") = DBNull.Value
                rowAr.Item("UnitaMis") = art(15)
                If IsNumeric(art(16)) Then
                    rowAr.Item("Provvigione") = CSng(art(16))
                Else
                    rowAr.Item("Provvigione") = 0
                End If

                rowAr.Item("Sconto") = 0
                rowAr.Item("IvaID") = DBNull.Value
                rowAr.Item("ContoID") = DBNull.Value
                ' ForID defaults to the selected supplier. A consigned article overwrites it with
                ' the number from column 5.
                rowAr.Item("ForID") = KeyIDfor

                If TipoImport = "ArticoliIxsatra" Then
                    'IN CASO DI ARTICOLO PER CONTO TERZI SE IL COMPRATORE E' INDICATO NELL'INPUT
                    'SE NON E' AZIENDA PROPRIA SI PRENDE DALL'APPOSIZIONE NELLA COLONNA 5
                    If KeyIDforIsPresent Then
                        ' KeyIDforIsPresent is only True after column 5 parsed as a nonzero
                        ' number, so purchaser here equals ConsignID.
                        Dim purchaser As Integer = CInt(art(5))
                        If purchaser <> 0 Then
                            rowAr.Item("ForID") = purchaser
                        End If
                    End If

                End If

                ' A new model starts with status False, visible on the internet, and stamped with
                ' the current time.
                rowAr.Item("Status") = False
                rowAr.Item("VisInternet") = True
                rowAr.Item("DataCreazione") = Date.Now
                ' If adding the row fails, a message box is shown and processing goes on with the
                ' detached rowAr.
                Try
                    DsImport1.Modelli.Rows.Add(rowAr)
                Catch ex As Exception
                    MsgBox("Modelle:" & vbCrLf & ex.Message)
                End Try
            End If
        End If


        If rowAr Is Nothing Then
            ' This is reached only when a price mode finds no model in memory or in the database,
            ' so no prices can be written.
            DescDeu = ModID & ": nicht vorhanden, Preise und Bilder können nicht übertragen werden!"
            CreaTableEntriesFromIxsatra = DescDeu
            Exit Function
        End If

        'SE LA DESCRIZIONE E' RIPETUTA SU PIU' COLORI
        'SOVRASCRIVE LA DESCRIZIONE DI MODELLI GIA' PRESENTI 
        'SE E' RICHIESTO DA CHECK 
        If CheckOverwriteDesc.Checked Then
            ' Only rows loaded from the database have an Original version, so models created by
            ' this import keep the descriptions written when they were made. Article imports
            ' rewrite all four languages. Price imports write column 2 into the language from
            ' IxsatraPrezziLingua, or VarCulture when that is empty.
            If rowAr.HasVersion(DataRowVersion.Original) Then
                If TipoImport = "ArticoliIxsatra" Then
                    rowAr.Item("DescIta") = CutMisInDesc(art(2), MisID)
                    rowAr.Item("DescDeu") = CutMisInDesc(art(1), MisID)
                    rowAr.Item("DescEng") = CutMisInDesc(art(3), MisID)
                    rowAr.Item("DescFra") = CutMisInDesc(art(4), MisID)
                Else
                    If IxsatraPrezziLingua <> "" Then
                        rowAr.Item("Desc" & IxsatraPrezziLingua) = CutMisInDesc(art(2), MisID)
                    Else
                        rowAr.Item("Desc" & VarCulture) = CutMisInDesc(art(2), MisID)
                    End If
                End If
            End If
        End If

        'SE MODELLO PRESENTE RECUPERO IL PROPRIO CODICE
        CodControl = DsImport1.TabArtTipi.FindByID(rowAr.Item("Tipo").ToString).Item("CodControl")

        'AGGIORNA TABELLA ARTDETAIL
        'PER OGNI MODELLO E COLORE E INOLTRE PREZZI E 
        'MAGAZZINO
        For Each rowSeleziona As DataRow In DsImport1.ImportColori.Rows
            ' Every colour row flagged Selez produces entries. Its IxsatraID picks that colour's
            ' price and stock columns in art.
            If rowSeleziona("Selez") Then
                ' Column 47 + IxsatraID holds this colour's price for the first price list. It must
                ' convert to Decimal.
                Dim Prezzo As Decimal = art(47 + CInt(rowSeleziona("IxsatraID")))
                'SE LA CASELLA PREZZO NULLO NON E' FLAGGATA
                'O E' FLAGGATA MA IL PREZZO NON E' NULLO
                If Not CheckPrezzoNoZero.Checked Or (CheckPrezzoNoZero.Checked And Prezzo <> 0) Then

                    ' The colour key is used only when the article type allows colour, so every
                    ' colour of a colourless type shares ColID "-".
                    If New Config.CodControl(CodControl).ArtColore Then
                        ColID = rowSeleziona("ColID")
                    Else
                        ColID = "-"
                    End If

                    'CARICAMENTO NUOVI ARTICOLI
                    If RadioArticoliNuovi.Checked Then
                        'AGGIORNA TABELLA ARTICOLI
                        rowAr = DsImport1.ArtDetail.FindByModIDMisIDColID(ModID, MisID, ColID)
                        'SE ARTICOLO NUOVO
                        If rowAr Is Nothing Then
                            ' A new detail row is keyed by model, size and colour, and copies the
                            ' size descriptions, the control code, CodCompress, and column 6 as
                            ' the supplier's model code.
                            rowAr = DsImport1.ArtDetail.NewRow
                            rowAr.Item("ModID") = ModID
                            rowAr.Item("MisID") = MisID
                            rowAr.Item("ColID") = ColID
                            rowAr.Item("MisCm") = rowM.Item("DescDeu")
                            rowAr.Item("MisInch") = rowM.Item("DescEng")

                            rowAr.Item("CodControl") = CodControl
                            rowAr.Item("CodCompress") = CodCompress
                            rowAr.Item("ForModID") = art(6)

                            rowAr.Item("LinkModID") = DBNull.Value
                            rowAr.Item("LinkMisID") = DBNull.Value
                            rowAr.Item("LinkColID") = DBNull.Value

                            ' Info is column 0 followed by each non-empty column from 9 to 12,
                            ' each with a ";" before it. For example, "ABC880" with "x" in column
                            ' 10 and "y" in column 12 gives "ABC880;x;y".
                            Dim strTmp As String = ""
                            For n As Short = 9 To 12
                                If art(n) > "" Then
                                    strTmp += ";" & art(n)
                                End If
                            Next
                            rowAr.Item("Info") = art(0) & strTmp

                            Try
                                DsImport1.ArtDetail.Rows.Add(rowAr)
                            Catch ex As Exception
                                MsgBox("Artikel:" & vbCrLf & ex.Message)
                            End Try
                        End If
                    End If

                    'CARICAMENTO NUOVI ARTICOLI
                    If RadioArticoliNuovi.Checked Then
                        'AGGIORNA TABELLA GRUPPI
                        rowAr = DsImport1.ArtGruppi.FindByModIDMisIDColIDGruppo(ModID, MisID, ColID, GruppoSelez)

                        'SE GRUPPO NUOVO
                        If rowAr Is Nothing Then
                            rowAr = DsImport1.ArtGruppi.FindByModIDMisIDColIDGruppo(ModID, MisID, ColID, GruppoSelez)
                            If rowAr Is Nothing Then
                                ' A group row ties this model, size and colour to the selected
                                ' group, unless such a row exists already.
                                rowAr = DsImport1.ArtGruppi.NewRow
                                rowAr.Item("ModID") = ModID
                                rowAr.Item("MisID") = MisID
                                rowAr.Item("ColID") = ColID
                                rowAr.Item("Gruppo") = GruppoSelez
                                Try
                                    DsImport1.ArtGruppi.Rows.Add(rowAr)
                                Catch ex As Exception
                                    MsgBox("Gruppen:" & vbCrLf & ex.Message)
                                End Try
                            End If
                        End If
                    End If

                    ' Every price list in TabListePrezzi is visited, but only the lists named in
                    ' ArrImportListe or chosen in ComboListino get values.
                    For Each rowListino As DataRow In DsImport1.TabListePrezzi.Rows

                        rowAr = DsImport1.Prezzi.FindByTabIDModIDMisIDColID(rowListino("ID"), ModID, MisID, ColID)

                        'AGGIORNA TABELLA PREZZI
                        If rowAr Is Nothing Then
                            'SE ARTICOLO NUOVO
                            rowAr = DsImport1.Prezzi.FindByTabIDModIDMisIDColID(rowListino("ID"), ModID, MisID, ColID)
                            ' Missing price rows are created with all prices at 0 only in
                            ' new-article mode. In the price modes a missing row leaves rowAr
                            ' Nothing, and that list is skipped.
                            If rowAr Is Nothing AndAlso RadioArticoliNuovi.Checked Then
                                rowAr = DsImport1.Prezzi.NewRow
                                rowAr.Item("TabID") = rowListino.Item("ID")
                                rowAr.Item("ModID") = ModID
                                rowAr.Item("MisID") = MisID
                                rowAr.Item("ColID") = ColID
                                rowAr.Item("Prezzo") = 0
                                rowAr.Item("PrezzoA1") = 0
                                rowAr.Item("PrezzoA2") = 0
                                rowAr.Item("PrezzoBack") = 0
                                rowAr.Item("PrezzoElab") = 0
                                Try
                                    DsImport1.Prezzi.Rows.Add(rowAr)
                                Catch ex As Exception
                                    MsgBox("Preise:" & vbCrLf & ex.Message)
                                End Try
                            End If
                        End If

                        If Not rowAr Is Nothing Then
                            'CARICAMENTO NUOVI ARTICOLI
                            'AGGIORNA TABELLA PREZZI
                            If TipoImport = "ArticoliIxsatra" Then
                                ' intI is the list's position in ArrImportListe. It is left at the
                                ' last index and DataPresent stays False when the list is not
                                ' there, so no price is written.
                                Dim DataPresent As Boolean = False
                                Dim intI As Short = -1
                                For Each row As String In ArrImportListe
                                    intI += 1
                                    If row = CStr(rowListino.Item("ID")) Then
                                        DataPresent = True
                                        Exit For
                                    End If
                                Next
                                If ColID <> "-" And DataPresent Then
                                    'LA COLONNA 'B' E' IL PREZZIO DI LISTINO
                                    'LA COLONNA 'A1' E' IL PREZZIO PROMO CON DATA INIZIO
                                    'LA COLONNA 'A2' E' IL PREZZIO PROMO CON DATA FINE
                                    Dim ColOffSet As Integer = 47 + intI * 10
                                    ' A row added in this run copies the new price into
                                    ' PrezzoBack. A row loaded from the database saves its current
                                    ' Prezzo there before it is overwritten.
                                    If rowAr.RowState = DataRowState.Added Then
                                        rowAr.Item("PrezzoBack") = CDec(art(ColOffSet + CInt(rowSeleziona("IxsatraID"))))
                                    Else
                                        rowAr.Item("PrezzoBack") = rowAr.Item("Prezzo")
                                    End If
                                    'LA COLONNA B E' IL PREZZO COMMISSIONE O NETTO
                                    'LA COLONNA A1 E' IL PREZZO PREEDITORIALE
                                    rowAr.Item("Prezzo") = CDec(art(ColOffSet + CInt(rowSeleziona("IxsatraID"))))
                                    If intI = 0 Then
                                        rowAr.Item("PrezzoA1") = CDec(art(ColOffSet - 10 + CInt(rowSeleziona("IxsatraID"))))
                                    End If

                                End If
                            End If

                            'CARICAMENTO AGGIORNAMENTO PREZZI
                            'AGGIORNA TABELLA PREZZI
                            If TipoImport = "PrezziIxsatra" Then
                                ' Price imports change only the list selected in ComboListino. For
                                ' each colour they read column 47 + IxsatraID, with the same
                                ' backup rule as above.
                                If CStr(rowListino.Item("ID")) = CStr(ComboListino.SelectedValue) Then
                                    If rowAr.RowState = DataRowState.Added Then
                                        rowAr.Item("PrezzoBack") = CDec(art(47 + CInt(rowSeleziona("IxsatraID"))))
                                    Else
                                        rowAr.Item("PrezzoBack") = rowAr.Item("Prezzo")
                                    End If
                                    'LA COLONNA B E' IL PREZZO NETTO
                                    'LA COLONNA A E' IL PREZZIO PREEDITORIALE
                                    rowAr.Item("Prezzo") = CDec(art(47 + CInt(rowSeleziona("IxsatraID"))))

                                End If
                            End If

                        End If

                    Next

                    'CARICAMENTO NUOVI ARTICOLI
                    'AGGIORNA TABELLA MAGAZZINO SE MAGAZZINO INIZIALE VALORIZZATO
                    If RadioArticoliNuovi.Checked Then
                        'AGGIORNA TABELLA MAGAZZINO
                        rowAr = DsImport1.ArtMagaz.FindByModIDMisIDColIDMagID(ModID, MisID, ColID, MagTabID)

                        'SE ARTICOLO NUOVO
                        If rowAr Is Nothing Then
                            rowAr = DsImport1.ArtMagaz.FindByModIDMisIDColIDMagID(ModID, MisID, ColID, MagTabID)
                            If rowAr Is Nothing Then

                                ' A stock row is created once for each model, size, colour and
                                ' warehouse MagTabID.
                                rowAr = DsImport1.ArtMagaz.NewRow
                                rowAr.Item("ModID") = ModID
                                rowAr.Item("MisID") = MisID
                                rowAr.Item("ColID") = ColID
                                rowAr.Item("MagID") = MagTabID
                                ' Only numeric colour IDs read stock quantities. QIn is at column
                                ' 18 + 2×IxsatraID and QOut one column later, so IxsatraID 3 gives
                                ' columns 24 and 25. "-" and other non-numeric IDs start at zero.
                                If IsNumeric(ColID) Then
                                    rowAr.Item("QIn") = CSng(art(18 + (CInt(rowSeleziona("IxsatraID")) * 2)))
                                    rowAr.Item("QOut") = CSng(art(18 + (CInt(rowSeleziona("IxsatraID")) * 2) + 1))
                                Else
                                    rowAr.Item("QIn") = 0
                                    rowAr.Item("QOut") = 0
                                End If

                                ' The order, minimum and balance quantities of a new stock row all
                                ' start at zero.
                                rowAr.Item("QOrdCli") = 0
                                rowAr.Item("QOrdFor") = 0
                                rowAr.Item("QMin") = 0
                                rowAr.Item("QSaldo1") = 0
                                rowAr.Item("QSaldo2") = 0
                                Try
                                    DsImport1.ArtMagaz.Rows.Add(rowAr)
                                Catch ex As Exception
                                    MsgBox("Lager:" & vbCrLf & ex.Message)
                                End Try
                            End If
                        End If
                    End If

                    If RadioArticoliNuovi.Checked Then
                        'AGGIORNA TABELLA IMMAGINI
                        'SE RIGA IMMAGINE NUOVA
                        rowAr = DsImport1.ArtImage.FindByModIDColID(ModID, ColID)
                        If rowAr Is Nothing Then
                            rowAr = DsImport1.ArtImage.FindByModIDColID(ModID, ColID)
                            If rowAr Is Nothing Then

                                ' A new image row is keyed by model and colour only, so all sizes
                                ' share it. All its picture fields start as null.
                                rowAr = DsImport1.ArtImage.NewRow
                                rowAr.Item("ModID") = ModID
                                rowAr.Item("ColID") = ColID
                                rowAr.Item("FotoIco") = DBNull.Value
                                rowAr.Item("FotoLow") = DBNull.Value
                                rowAr.Item("FotoMid") = DBNull.Value
                                rowAr.Item("FotoHig") = DBNull.Value
                                Try
                                    DsImport1.ArtImage.Rows.Add(rowAr)
                                Catch ex As Exception
                                    MsgBox("Bilder:" & vbCrLf & ex.Message)
                                End Try
                            End If
                        End If
                    End If

                End If
            End If
        Next

        ' Reaching this line means no check failed, so DescDeu still holds its initial value.
        CreaTableEntriesFromIxsatra = DescDeu
    End Function

    ''' <summary>
    ''' Returns DefDesc when objDesc is DBNull or converts to an empty string. Otherwise it returns
    ''' objDesc, converted to String.
    ''' </summary>
    Private Function ChkDesc(objDesc As Object, DefDesc As String) As String
        If objDesc Is DBNull.Value OrElse (CStr(objDesc) = "") Then
            Return DefDesc
        Else
            Return objDesc
        End If
    End Function
End Class
