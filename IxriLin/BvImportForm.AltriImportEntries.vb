' Turns imported list lines into pending rows of the DsImport1 dataset (models, details, groups,
' prices, stock, images), which are saved later; it also discards pending rows and marks which
' listed models already exist in the database. CreaNewItemsFromIxsatra walks the selected list
' lines, builds one field array per line and passes it on for row creation.
' CreaTableEntriesFromAltriImport reads a field array by the field definitions in AImportCampi and
' fills every related table for each colour that has a price. The per-line functions return an
' error message or "", so the callers can collect errors and keep going. ButRejectIxsatra_Click
' empties the same tables that these functions fill, so the next run starts from the database
' again.
Option Explicit On 
Option Strict Off

Imports System
Imports System.IO
Imports System.Collections
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Config
Imports Impostazioni
Imports ExcelDataReader

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one article line in two passes over the AImportCampi definitions: first it collects
    ''' model, descriptions, size and the colour/price pairs, then it validates the model code and
    ''' size and adds or updates rows in Modelli, ArtImage, ArtDetail, ArtGruppi, Prezzi and
    ''' ArtMagaz for each pair. Art is indexed like the AImportCampi rows. arrModIDImage belongs to
    ''' the caller and persists across calls, so each model's image files are read at most once per
    ''' run. A line with an unmapped size or an unknown model (when new articles are not being
    ''' created) returns "" and creates nothing.
    ''' </summary>
    Private Function CreaTableEntriesFromAltriImport(ByVal Art() As String, ByVal hashColori As Hashtable, ByVal GruppoSelez As String, ByVal arrModIDImage As ArrayList) As String

        Dim newModID As String = ""
        Dim Msg As String = ""
        Dim newDescID As String = ""
        Dim newMisID As String = ""
        ' Description defaults stay "*" when the line has no matching "D" field, and they go into
        ' the new model row as they are.
        Dim newFullID1 As String = "*"
        Dim newFullID2 As String = "*"
        Dim newFullID3 As String = "*"

        Dim arrColorID As New ArrayList
        Dim arrPrezzo As New ArrayList

        Dim newColorID As String
        Dim newPrezzo As Decimal
        Dim CodColore As String = ""
        Dim forID As Int32 = ComboFornitore.SelectedValue

        Dim i As Int32

        ' This pass has to come first because a price field with a non-"A" type looks up its
        ' colour through CodColore, and the colour column may come after the price columns. If
        ' several fields start with "C", the last one wins.
        For i = 0 To DsImport1.AImportCampi.Count - 1
            If CType(DsImport1.AImportCampi.Rows(i)("FieldName"), String).Substring(0, 1) = "C" Then
                CodColore = Art(i)
            End If
        Next

        For i = 0 To DsImport1.AImportCampi.Count - 1
            Dim TipoCampo As String = CType(DsImport1.AImportCampi.Rows(i)("FieldName"), String).Substring(0, 1)
            Dim NomeImport As String = CType(DsImport1.AImportCampi.Rows(i)("ImportName"), String)
            Select Case TipoCampo
                Case "A"
                    ' newDescID keeps the raw trimmed code and is used later as the image file
                    ' name, so the dash removal and the replacements below do not change the file
                    ' looked up.
                    newModID = Art(i).Trim
                    newDescID = newModID
                    If labRagioneSoc.Text.ToLower.StartsWith("lepi") Then
                        newModID = newModID.Replace("-", "")
                    End If
                Case "D"
                    ' The second character of the field name picks the description slot: 1 goes to
                    ' DescIta, 3 to DescEng, and any other digit to DescDeu.
                    Select Case CInt(CType(DsImport1.AImportCampi.Rows(i)("FieldName"), String).Substring(1, 1))
                        Case 1
                            newFullID1 = Art(i).Trim
                        Case 3
                            newFullID3 = Art(i).Trim
                        Case Else
                            newFullID2 = Art(i).Trim
                    End Select
                Case "M"
                    newMisID = Art(i)
                    ' hashMisID is keyed by Single, so "42" and "42.0" both find key 42; a numeric
                    ' size with no entry keeps its raw text.
                    If CheckConvertiSizeID.Checked AndAlso IsNumeric(Art(i)) AndAlso Not hashMisID(Single.Parse(Art(i))) Is Nothing Then
                        newMisID = hashMisID(Single.Parse(Art(i)))
                    End If
                Case "P"
                    ' With CheckPrezzoNoZero off, every price field is used and an empty cell
                    ' gives price 0; with it on, only non-empty numeric cells count.
                    If Not CheckPrezzoNoZero.Checked OrElse (Art(i) > "" AndAlso IsNumeric(Art(i))) Then

                        Dim TipoPrezzo As String = CType(DsImport1.AImportCampi.Rows(i)("FieldName"), String).Substring(1, 1)
                        newPrezzo = 0D
                        If Not Art(i) = "" Then
                            Try
                                newPrezzo = Decimal.Parse(Art(i).Trim)
                            Catch ex As Exception
                                Msg = "Preis >" & Art(i).Trim & "< ungültig!"
                            End Try
                        End If

                        Select Case TipoPrezzo
                            ' Type "A" means one price column per colour, and hashColori is keyed
                            ' by the column index. Other types take the colour from the line's
                            ' colour cell, keyed by that text. arrColorID and arrPrezzo stay
                            ' parallel: index n of one belongs to index n of the other.
                            Case "A"
                                'Multiple RowsColID
                                If Not hashColori(i) Is Nothing Then
                                    newColorID = CType(hashColori(i), String)
                                    arrColorID.Add(newColorID)
                                    arrPrezzo.Add(newPrezzo)
                                End If
                            Case Else
                                If CodColore > "" AndAlso Not hashColori(CodColore) Is Nothing Then
                                    newColorID = CType(hashColori(CodColore), String)
                                    arrColorID.Add(newColorID)
                                    arrPrezzo.Add(newPrezzo)
                                End If
                        End Select
                    End If

            End Select

        Next

        Dim Sostituzione() As String
        ' Each "from;to" line replaces only the first occurrence, and the lines run in order, so a
        ' later rule sees what earlier rules produced. For example, "AB-12" with the line "-;_"
        ' becomes "AB_12". Lines without exactly one ";" are ignored.
        For Each lineaSost As String In txbSostCar.Lines
            Sostituzione = lineaSost.Split(";")
            If Sostituzione.Length = 2 AndAlso newModID.IndexOf(Sostituzione(0)) > -1 Then
                newModID = newModID.Substring(0, newModID.IndexOf(Sostituzione(0))) & Sostituzione(1) & newModID.Substring(newModID.IndexOf(Sostituzione(0)) + Sostituzione(0).Length)
            End If
        Next

        Dim newTipoID As String

        ' Replacements run before the supplier prefix is added, so they never touch it. With forID
        ' 27 and the supplier-number option, "X100" becomes "27-X100".
        If forID = 0 Then
            'è un prodotto proprio
            newTipoID = "100 articolo prop"
        Else
            'prodotto acquistato
            newTipoID = "200 articolo for"
            'nel caso devo anteporre al codice modello il cliforsigla
            If RadioForSigla.Checked Then
                newModID = labCliForSiglaID.Text & "-" & newModID
                'nel caso devo anteporre "prefisso" al codice modello
            Else
                newModID = forID & "-" & newModID
            End If
        End If

        Dim rowMisure As DsImport.TabMisureRow
        Dim rowTipo As DsImport.TabArtTipiRow
        Dim rowImportMis As DsImport.ImportMisureRow

        ' The article type row supplies CodControl, which is copied onto every new ArtDetail row
        ' below.
        rowTipo = DsImport1.TabArtTipi.FindByID(newTipoID)
        If rowTipo Is Nothing Then
            Msg = "Eigenschaften des Artikels " & newModID & " konnten nicht ermittelt werden!"
            CreaTableEntriesFromAltriImport = Msg
            Exit Function
        End If
        Dim newCodControl As String = rowTipo("CodControl")

        If Not Cfg.ValidModello(newModID) Then
            Msg = "Neuer Kodex '" & newModID & "' enthält mehr als Einen oder endet mit  '-' Zeichen!"
            CreaTableEntriesFromAltriImport = Msg
            Exit Function
        End If
        ' The limit counts the prefix too: "27-" plus 14 characters gives 17 and is rejected.
        If newModID.Length > 16 Then
            Msg = "Neuer Kodex '" & newModID & "' überschreitet die max.gestatte Länge von 16 Zeichen!"
            CreaTableEntriesFromAltriImport = Msg
            Exit Function
        End If

        rowImportMis = Nothing
        rowMisure = Nothing
        ' With conversion on, the size text must already be a TabMisure ID. Otherwise it is
        ' translated through ImportMisure first. An unmapped size skips the line without an error
        ' message, so the error below can only come from the ImportMisure path.
        If CheckConvertiSizeID.Checked Then
            rowMisure = DsImport1.TabMisure.FindByID(newMisID)
            If rowMisure Is Nothing Then
                CreaTableEntriesFromAltriImport = ""
                Exit Function
            End If
        Else
            rowImportMis = DsImport1.ImportMisure.FindByImportMisura(newMisID)
            If rowImportMis Is Nothing OrElse rowImportMis("MisID") Is DBNull.Value Then
                CreaTableEntriesFromAltriImport = ""
                Exit Function
            End If
            newMisID = rowImportMis("MisID")
            rowMisure = DsImport1.TabMisure.FindByID(newMisID)
        End If

        If rowMisure Is Nothing Then
            Msg = newModID & ": Artikelmaß '" & newMisID & "' in der Tabelle Maße nicht vorhanden!"
            CreaTableEntriesFromAltriImport = Msg
            Exit Function
        End If

        Dim newGruppoID As String
        Dim rowModel As DsImport.ModelliRow = Nothing
        rowModel = DsImport1.Modelli.FindByID(newModID)
        ' The model is loaded from the database only the first time it is met in this run. Later
        ' lines of the same model find it in the local table, which avoids loading or adding it
        ' twice.
        If rowModel Is Nothing Then
            'può essere che il modello non sia ancora stato scaricato o che non sia abbinato al tipo prodotto
            'trovo se ci sono modelli con ugual Cliforidprodotto: tutti dovrebbero avere lo stessa tipoprodotto ed gruppo
            'Se non ho nessun Modello collegato allo stesso cliforidprodotto :
            ' aggiungo un record Gruppo come quello dei modelli dello stesso GruppoID, se esiste,  altrimenti con il gruppo di default
            ' Aggiungo Modello con Gruppo dello stesso cliforidprodotto se esiste, altrimenti default
            ' Aggiungo Misure per tutte le Misure solo se il modello non è ancora presente (quindi solo per prodotti nuovi ?)
            ' Aggiungo Immagine solo x prodotti nuovi
            SqlConn.Open()
            'solo per evitare duplicati eventuali solo in caso di prodotto (quindi modello) nuovo nella tabella locale
            SqlSelectCommand1.Parameters(0).Value = newModID
            ' Fill merges rows into the existing tables by primary key. Models and prices are
            ' always loaded so that price updates work on existing articles. The other tables are
            ' only needed when new articles may be created.
            daModelli.Fill(DsImport1.Modelli)
            SqlSelectCommand7.Parameters(0).Value = newModID
            daPrezzi.Fill(DsImport1.Prezzi)

            If RadioArticoliNuovi.Checked Then

                SqlSelectCommand10.Parameters(0).Value = newModID
                daArtImage.Fill(DsImport1.ArtImage)
                SqlSelectCommand2.Parameters(0).Value = newModID
                daArtDetail.Fill(DsImport1.ArtDetail)
                SqlSelectCommand13.Parameters(0).Value = newModID
                SqlSelectCommand13.Parameters(1).Value = GruppoSelez
                daArtGruppi.Fill(DsImport1.ArtGruppi)
                SqlSelectCommand6.Parameters(0).Value = newModID
                daArtMagaz.Fill(DsImport1.ArtMagaz)
            End If
            SqlConn.Close()

            rowModel = DsImport1.Modelli.FindByID(newModID)
            ' When new articles are not being created, a model missing from the database stays
            ' Nothing and the line is skipped below.
            If rowModel Is Nothing AndAlso RadioArticoliNuovi.Checked Then

                rowModel = DsImport1.Modelli.NewRow
                rowModel("ID") = newModID
                rowModel("Tipo") = newTipoID
                rowModel("Gruppo") = GruppoSelez
                rowModel("DescIta") = newFullID1
                rowModel("DescDeu") = newFullID2
                rowModel("DescEng") = newFullID3
                rowModel("DescEsp") = "*"
                rowModel("DescFra") = "*"
                rowModel("Provvigione") = 0
                rowModel("Sconto") = 0
                rowModel("IvaID") = DBNull.Value
                rowModel("ContoID") = DBNull.Value
                rowModel("ForID") = forID
                rowModel("Status") = False
                rowModel("VisInternet") = True
                rowModel("DataCreazione") = Date.Now()

                DsImport1.Modelli.Rows.Add(rowModel)
            End If
        End If

        If rowModel Is Nothing Then
            'non viene trovato, quindi nessuna importazione, o errore
            CreaTableEntriesFromAltriImport = ""
            Exit Function
        End If

        ' The group comes from the model row, so an existing model keeps its stored group and does
        ' not take GruppoSelez.
        newGruppoID = rowModel("Gruppo")

        ' Only rows loaded from the database have an Original version; a model added above already
        ' has the imported descriptions.
        If CheckOverwriteDesc.Checked AndAlso rowModel.HasVersion(DataRowVersion.Original) Then
            rowModel("DescIta") = newFullID1
            rowModel("DescDeu") = newFullID2
            rowModel("DescEng") = newFullID3
        End If

        'adesso potrebbe arrivare alla fine senza errori
        Dim lowIcone(1) As Image
        If CheckAltriImpImmagini.Checked AndAlso Not arrModIDImage.Contains(newModID) Then

            arrModIDImage.Add(newModID)
            ' For this supplier the file name is adjusted: a trailing "--" loses one dash, and an
            ' 8-character code with its dash at position 5 and two digits after it gets a leading
            ' zero, so "ABCDE-12" becomes "ABCDE-012".
            If labRagioneSoc.Text.ToLower.StartsWith("lepi") Then
                If newDescID.EndsWith("--") Then
                    newDescID = newDescID.Substring(0, newDescID.Length - 1)
                ElseIf newDescID.IndexOf("-") = 5 AndAlso newDescID.Length >= 8 Then
                    If newDescID.Length = 8 AndAlso IsNumeric(newDescID.Substring(6, 2)) Then
                        newDescID = newDescID.Substring(0, 6) & "0" & newDescID.Substring(6)
                    End If
                End If
            End If
            Dim strImmagine() As String = {IO.Path.Combine(DefImportPath, labCliForSiglaID.Text, "Icons", newDescID & ".jpg"), IO.Path.Combine(DefImportPath, labCliForSiglaID.Text, "LowRes", newDescID & ".jpg")}
            For i = 0 To 1
                If System.IO.File.Exists(strImmagine(i)) Then
                    lowIcone(i) = Image.FromFile(strImmagine(i))
                    If i = 0 Then
                        ' An icon is kept only if both sides are within 150..160 pixels. A
                        ' rejected image is disposed at once, which releases the file that
                        ' Image.FromFile keeps open.
                        If lowIcone(i).Width < 150 Or lowIcone(i).Width > 160 _
                            Or lowIcone(i).Height < 150 Or lowIcone(i).Height > 160 Then
                            lowIcone(i).Dispose()
                            lowIcone(i) = Nothing
                        End If
                    Else
                        ' A LowRes image is kept if either side is within 600..620: 610x400 is
                        ' kept, 800x500 is dropped.
                        If (lowIcone(i).Width < 600 Or lowIcone(i).Width > 620) _
                        And (lowIcone(i).Height < 600 Or lowIcone(i).Height > 620) Then
                            lowIcone(i).Dispose()
                            lowIcone(i) = Nothing
                        End If
                    End If
                End If
            Next

            ' The images are encoded again as JPEG bytes and stored on the model row; the ArtImage
            ' rows below copy them from there.
            If Not lowIcone(0) Is Nothing Then
                Dim ms1 As New System.IO.MemoryStream()
                lowIcone(0).Save(ms1, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim arrImage1() As Byte = ms1.ToArray()
                ms1.Close()
                rowModel("FotoIco") = arrImage1
                lowIcone(0).Dispose()
            End If
            If Not lowIcone(1) Is Nothing Then
                Dim ms2 As New System.IO.MemoryStream()
                lowIcone(1).Save(ms2, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim arrImage2() As Byte = ms2.ToArray()
                ms2.Close()
                rowModel("FotoLow") = arrImage2
                lowIcone(1).Dispose()
            End If
        End If

        Dim rowArtImage As DsImport.ArtImageRow
        Dim rowArtDetail As DsImport.ArtDetailRow
        Dim rowArtGruppi As DsImport.ArtGruppiRow
        Dim rowPrezzo As DsImport.PrezziRow
        Dim rowArtMagaz As DsImport.ArtMagazRow

        rowArtImage = Nothing
        rowArtDetail = Nothing
        rowArtGruppi = Nothing
        rowPrezzo = Nothing

        Try
            ' One pass per colour/price pair. An exception stops the remaining pairs and becomes
            ' the returned message, but the rows already added stay in the dataset.
            For i = 0 To arrColorID.Count - 1
                newColorID = CType(arrColorID(i), String)
                newPrezzo = arrPrezzo(i)


                'ArtImage
                If RadioArticoliNuovi.Checked Then
                    ' One ArtImage row per model and colour. The photo columns are copied only for
                    ' the colour chosen in ComboImmaginiColID, and they may hold photos stored by
                    ' an earlier line of the same model.
                    rowArtImage = DsImport1.ArtImage.FindByModIDColID(newModID, newColorID)
                    If rowArtImage Is Nothing Then
                        rowArtImage = DsImport1.ArtImage.NewRow
                        rowArtImage("ModID") = newModID
                        rowArtImage("ColID") = newColorID
                        rowArtImage("FotoIco") = DBNull.Value
                        rowArtImage("FotoLow") = DBNull.Value
                        rowArtImage("FotoMid") = DBNull.Value
                        rowArtImage("FotoHig") = DBNull.Value
                        DsImport1.ArtImage.Rows.Add(rowArtImage)
                    End If
                    'se il modello stesso è cambiato non devo immagazzinare le immagini
                    'poi magari, ho dato possibilità di non utilizzare immagini dal ixsatra
                    If CheckAltriImpImmagini.Checked AndAlso newColorID = CType(ComboImmaginiColID.SelectedValue, String) Then
                        rowArtImage("FotoIco") = rowModel("FotoIco")
                        rowArtImage("FotoLow") = rowModel("FotoLow")
                    End If
                End If

                'ArtDetail
                If RadioArticoliNuovi.Checked Then
                    'Aggiungo riga ArtDetail
                    rowArtDetail = DsImport1.ArtDetail.FindByModIDMisIDColID(newModID, newMisID, newColorID)
                    If rowArtDetail Is Nothing Then
                        rowArtDetail = DsImport1.ArtDetail.NewRow
                        rowArtDetail("ModID") = newModID
                        rowArtDetail("MisID") = newMisID
                        rowArtDetail("ColID") = newColorID
                        ' The size's DescDeu and DescEng values are used as the centimetre and
                        ' inch texts of the detail row.
                        rowArtDetail("MisCm") = rowMisure("DescDeu")
                        rowArtDetail("MisInch") = rowMisure("DescEng")
                        rowArtDetail("CodControl") = newCodControl
                        rowArtDetail("LinkModID") = DBNull.Value
                        rowArtDetail("LinkMisID") = DBNull.Value
                        rowArtDetail("LinkColID") = DBNull.Value
                        DsImport1.ArtDetail.Rows.Add(rowArtDetail)
                    End If
                End If

                'ArtGruppi
                If RadioArticoliNuovi.Checked Then
                    rowArtGruppi = DsImport1.ArtGruppi.FindByModIDMisIDColIDGruppo(newModID, newMisID, newColorID, newGruppoID)

                    If rowArtGruppi Is Nothing Then
                        rowArtGruppi = DsImport1.ArtGruppi.NewRow
                        rowArtGruppi("ModID") = newModID
                        rowArtGruppi("MisID") = newMisID
                        rowArtGruppi("ColID") = newColorID
                        rowArtGruppi("Gruppo") = newGruppoID
                        DsImport1.ArtGruppi.Rows.Add(rowArtGruppi)
                    End If
                End If

                'Prezzi
                For Each rowTab As DataRow In DsImport1.TabListePrezzi.Rows
                    ' Every price list gets a row for a new article, filled with zeros, but the
                    ' imported price is written only into the list chosen in ComboListino.
                    rowPrezzo = DsImport1.Prezzi.FindByTabIDModIDMisIDColID(rowTab("ID"), newModID, newMisID, newColorID)
                    If rowPrezzo Is Nothing AndAlso RadioArticoliNuovi.Checked Then

                        rowPrezzo = DsImport1.Prezzi.NewRow
                        rowPrezzo("TabID") = rowTab("ID")
                        rowPrezzo("ModID") = newModID
                        rowPrezzo("MisID") = newMisID
                        rowPrezzo("ColID") = newColorID
                        rowPrezzo("Prezzo") = 0
                        rowPrezzo("PrezzoA1") = 0
                        rowPrezzo("PrezzoA2") = 0
                        rowPrezzo("PrezzoBack") = 0
                        rowPrezzo("PrezzoElab") = 0
                        DsImport1.Prezzi.Rows.Add(rowPrezzo)
                    End If
                    If Not rowPrezzo Is Nothing AndAlso Object.Equals(rowTab("ID"), ComboListino.SelectedValue) Then
                        'in ogni caso riporto il vecchio prezzo nella col di back per poter ripristinare
                        'serve per il ciclo invio senza salvare,
                        'riferito all'ultimo invio, non al vecchio prezzo di partenza
                        'solo se la riga non è nuova
                        If Not rowPrezzo.RowState = DataRowState.Added Then
                            ' PrezzoBack holds the price from before the latest import, so
                            ' repeated imports without saving can still be rolled back one step. A
                            ' new row keeps 0 there.
                            rowPrezzo("PrezzoBack") = rowPrezzo("Prezzo")
                        End If
                        rowPrezzo("Prezzo") = newPrezzo
                    End If
                Next

                'ArtMagaz
                If RadioArticoliNuovi.Checked Then
                    ' Stock rows go to the single warehouse MagTabID, with all quantities starting
                    ' at zero.
                    rowArtMagaz = DsImport1.ArtMagaz.FindByModIDMisIDColIDMagID(newModID, newMisID, newColorID, MagTabID)
                    If rowArtMagaz Is Nothing Then
                        rowArtMagaz = DsImport1.ArtMagaz.NewRow
                        rowArtMagaz("ModID") = newModID
                        rowArtMagaz("MisID") = newMisID
                        rowArtMagaz("ColID") = newColorID
                        rowArtMagaz("MagID") = MagTabID
                        rowArtMagaz("QIn") = 0
                        rowArtMagaz("QOut") = 0
                        rowArtMagaz("QOrdCli") = 0
                        rowArtMagaz("QOrdFor") = 0
                        rowArtMagaz("QMin") = 0
                        rowArtMagaz("QSaldo1") = 0
                        rowArtMagaz("QSaldo2") = 0

                        DsImport1.ArtMagaz.Rows.Add(rowArtMagaz)
                    End If
                End If

            Next

        Catch ex As Exception
            Msg = "Andere Imports Fehler:" & vbCrLf & ex.Message
        End Try

        ' An empty result means the line was imported or skipped on purpose; any other text is an
        ' error for the caller to collect.
        CreaTableEntriesFromAltriImport = Msg

    End Function

    ''' <summary>
    ''' Imports the selected list lines through CreaTableEntriesFromIxsatra and returns the collected
    ''' error messages, or "".
    ''' </summary>
    Private Function CreaNewItemsFromIxsatra() As String

        'va preso solo il gruppo ssegnato, non i multipli, ci sarà il btn specifico
        Dim gruppoSelez As String = ""
        ' Only the first selected group is used, even when several are ticked.
        For Each rowDataView As DataRowView In DataViewImportGruppi
            If CType(rowDataView("Selez"), Boolean) Then
                gruppoSelez = rowDataView("GruppoID").ToString
                Exit For
            End If
        Next

        Dim selColori As Int32 = 0
        For Each rowView As DataRowView In DataViewImportColori
            If CType(rowView("Selez"), Boolean) Then selColori += 1
        Next
        Dim MAXOPERAZIONI As Int32 = 2000
        ' The estimate is selected lines times selected colours; with 100 lines and 25 colours
        ' that gives 2500, which asks for confirmation, and the default button is No.
        Dim nOperaz As Int32 = ListBoxImport.SelectedItems.Count * selColori
        If nOperaz > MAXOPERAZIONI Then
            If MessageBox.Show("Sie haben " & nOperaz.ToString & " Einträge (Zeilen * Ausführungen) gewählt: " & vbCrLf &
        "Aus Geschwindigkeitsgründen wird es empfohlen nicht mehr als " & MAXOPERAZIONI.ToString & " auf einmal zu wählen" & vbCrLf &
        "Trotzdem fortfahren ?", "Übernahme",
        MessageBoxButtons.YesNo, MessageBoxIcon.Warning,
        MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                CreaNewItemsFromIxsatra = ""
                Exit Function
            End If
        End If

        ProgressBarImp.Maximum = ListBoxImport.SelectedItems.Count

        ' The field count grows by 10 for each extra import list: one list gives 58, so the array
        ' has indexes 0..58.
        Dim nEntry As Integer = 58 + (ArrImportListe.Count - 1) * 10
        Dim EntryArray(nEntry) As String

        Dim EntryLine As String
        Dim FirstPartLine() As String

        Dim Msg As String = ""
        Dim MiaMsg As String
        Dim nErr As Integer = 0


        For Each EntryLine In ListBoxImport.SelectedItems


            If TipoImport = "ArticoliIxsatra" Then

                ' Split with a limit of nEntry returns at most nEntry fields, and any extra tabs
                ' stay inside the last one.
                EntryArray = Split(EntryLine, vbTab, nEntry)

            End If

            ' Price files have a short layout. It is spread into the article layout: fields 0..17
            ' empty, the rest "0", the first column copied into 0 and 6, the second into 1..4, and
            ' the colour prices from the third column onward into 47 and up, one for each
            ' ImportColori row.
            If TipoImport = "PrezziIxsatra" Then
                Dim i As Integer
                For i = 0 To 17
                    EntryArray(i) = ""
                Next
                For i = 18 To nEntry
                    EntryArray(i) = "0"
                Next

                FirstPartLine = Split(EntryLine, vbTab)

                EntryArray(0) = FirstPartLine(0)
                For i = 1 To 4
                    EntryArray(i) = FirstPartLine(1)
                Next
                EntryArray(6) = FirstPartLine(0)
                For i = 0 To DsImport1.ImportColori.Rows.Count - 1
                    EntryArray(i + 47) = FirstPartLine(i + 2)
                Next

            End If

            'rimuovo eventuali spazi vuoti prima e dopo il contenuto delle celle

            For iEntr As Integer = 0 To nEntry - 1
                EntryArray(iEntr) = EntryArray(iEntr).Trim
            Next

            Dim NEntries As Integer = EntryArray.Length - 1

            ' The first MAXERRMSG errors are kept, then one " ... und mehr!" line is added, and
            ' any later errors are dropped.
            MiaMsg = CreaTableEntriesFromIxsatra(EntryArray, gruppoSelez)
            If Not MiaMsg = "" And nErr <= MAXERRMSG Then
                If nErr < MAXERRMSG Then
                    Msg = Msg & vbCrLf & MiaMsg
                Else
                    Msg = Msg & vbCrLf & " ... und mehr!"
                End If
                nErr += 1
            End If

            ProgressBarImp.PerformStep()
        Next

        CreaNewItemsFromIxsatra = Msg

    End Function

    Private Sub ButRejectIxsatra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButRejectIxsatra.Click

        Cursor.Current = Cursors.WaitCursor
        ' Clearing these tables throws away all pending import rows that were not saved, so the
        ' next import reloads models and prices from the database.
        DsImport1.Tables("Modelli").Clear()
        DsImport1.Tables("ArtDetail").Clear()
        DsImport1.Tables("ArtGruppi").Clear()
        DsImport1.Tables("Prezzi").Clear()
        DsImport1.Tables("ArtMagaz").Clear()
        DsImport1.Tables("ArtImage").Clear()

        DataGridMod.CaptionText = ""
        DataGridArt.CaptionText = ""
        DataGridPrezzi.CaptionText = ""

        ' The replacement rules survive a reset only when CheckPreserveSostCar is ticked.
        If Not CheckPreserveSostCar.Checked Then
            txbSostCar.Text = ""
            txbSostMis.Text = ""
        End If

        ' Supplier selection unlocks again and saving is blocked until a new import fills the
        ' tables.
        GroupFornitore.Enabled = True
        butSave.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub butSostCarEnable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSostCarEnable.Click
        GroupSostCaratteri.BringToFront()
        GroupSostCaratteri.Visible = True
    End Sub

    Private Sub DataGridArt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridArt.MouseDown
        ' Only a click on the caption raises the grid above the controls that overlap it.
        If DataGridArt.HitTest(e.X, e.Y).Type = DataGrid.HitTestType.Caption Then
            DataGridArt.BringToFront()
        End If
    End Sub

    Private Sub CheckAltriImpImmagini_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckAltriImpImmagini.CheckedChanged
        ' Taking images from files and CheckNoUpdImages cannot both be on, so turning this on
        ' clears the other option.
        If CheckAltriImpImmagini.Checked Then
            ComboImmaginiColID.Enabled = True
            CheckNoUpdImages.Checked = False
        Else
            ComboImmaginiColID.Enabled = False
        End If
    End Sub

    Private Sub LinkShowImportPath_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkShowImportPath.LinkClicked
        ' These are the folders that CreaTableEntriesFromAltriImport reads, and the size ranges in
        ' the text match its checks.
        Dim strImmagine() As String = {DefImportPath & "\" & labCliForSiglaID.Text & "\Icons", DefImportPath & "\" & labCliForSiglaID.Text & "\LowRes"}
        Dim Msg() As String = {"", "Hier werden die Bilder gesucht"}
        Msg(0) = "Die Bilder vom Lieferant '" & labRagioneSoc.Text & "' werden in folgenden Ordner gesucht:" & vbCrLf &
            "Icon Bilder (150-160 x 150-160 Pixel) in:" & vbCrLf & strImmagine(0) & vbCrLf &
            "LowRes Bilder (600-620 x NNN oder NNN x 600-620 Pixel) in:" & vbCrLf & strImmagine(1)
        MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub butChkNewOldArt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butChkNewOldArt.Click

        Dim Msg() As String = {"", "Artikelabgleich"}

        ' Every new article is assigned the default group, so the check cannot run without one.
        If DefImportGruppo = "" Then
            Msg(0) = "Es fehlt die Definition der standard Gruppe für neue Artikel!" & vbCrLf &
                    "Bestimmen Sie diese Gruppe in den Einstellungen, und wiederholen Sie den Vorgang"
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Msg(0) = "Artikelabgleich: neue und betehende Artikel werden ermittelt und im Auswahlfenster farblich hervorgehoben" & vbCrLf &
            "Es ist keine Gruppenzuweisung mehr nötig, denn alle neue Artikel werden der Standardgruppe für neu importierte Artikel zugewiesen" & vbCrLf &
            "Alle importierten Artikel werden mit einer Jahresangabe markiert, sodass Sie eventuell alte-überholte Artikel löschen können" & vbCrLf & vbCrLf &
            "Vergewissern Sie sich, dass folgende Einstellungen korrekt angegeben sind:" & vbCrLf &
                "Lieferantenzuweisung, ""erstelle neue Artikel ..."", ""mit Lieferantenkürzel"" oder ""mit Lieferanten Nr.""" _
                    & " und die Zuordnung der Ausführungen" & vbCrLf &
                "(Wenn Sie nach erfolgtem Abgleich Einstellungen ändern, führen Sie den Artikelabgleich einfach nochmals aus)" & vbCrLf _
                    & "Fortfahren?" & vbCrLf

        If MessageBox.Show(Msg(0), Msg(1),
             MessageBoxButtons.YesNo, MessageBoxIcon.Information,
             MessageBoxDefaultButton.Button1) = DialogResult.No Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ProgressBarImp.Value = 0
        ProgressBarImp.Maximum = DsPExchange1.ImportData.Rows.Count

        Dim forID As Int32 = ComboFornitore.SelectedValue
        Dim rowColori As DsImport.ImportColoriRow = Nothing
        ' One query per model, size and colour checks whether that exact variant already exists in
        ' ArtDetail.
        Dim SqlStringLoadArt1 As String = "SELECT ModID, MisID, ColID FROM ArtDetail " &
             "WHERE (ModID = @ModID AND MisID = @MisID AND ColID = @ColID)"

        Dim SqlComm As New SqlClient.SqlCommand(SqlStringLoadArt1, SqlConn)
        SqlComm.Parameters.Add("@ModID", SqlDbType.NVarChar)
        SqlComm.Parameters.Add("@MisID", SqlDbType.NVarChar)
        SqlComm.Parameters.Add("@ColID", SqlDbType.NVarChar)

        SqlConn.Open()

        Dim newModID As String
        Dim newSizeID As String
        Dim newColID As String
        Dim hashModID As New Hashtable
        For Each rowImport As DataRow In DsPExchange1.ImportData.Rows
            ' The colour column is picked by the current culture suffix, and the mapping is
            ' specific to the supplier.
            rowColori = DsImport1.ImportColori.FindByForIDImportColore(forID, rowImport("Color" & VarCulture))

            newModID = rowImport("ModelID")
            ' The prefix rule matches the one used for import, so the IDs checked here are the
            ' same ones the import would create.
            If forID <> 0 Then
                If RadioForSigla.Checked Then
                    newModID = labCliForSiglaID.Text & "-" & newModID
                    'nel caso devo anteporre "prefisso" al codice modello
                Else
                    newModID = forID & "-" & newModID
                End If
            End If
            newSizeID = rowImport("SizeID")
            newColID = ""
            If Not rowColori Is Nothing AndAlso Not rowColori("ColID") Is DBNull.Value Then
                newColID = rowColori("ColID")
            End If
            ' hashModID holds 0 for a model that was seen and 1 once any of its variants exists. A
            ' later miss never resets it to 0.
            If hashModID(newModID) Is Nothing Then
                hashModID.Add(newModID, 0)
            End If

            ' Lines without a mapped colour are not queried and cannot mark their model as
            ' existing.
            If Not newColID = "" Then
                SqlComm.Parameters("@ModID").Value = newModID
                SqlComm.Parameters("@MisID").Value = newSizeID
                SqlComm.Parameters("@ColID").Value = newColID

                Dim dr As SqlClient.SqlDataReader = SqlComm.ExecuteReader(CommandBehavior.SingleRow)
                dr.Read()
                ' HasRows does not depend on Read, so a single matching row is enough.
                If dr.HasRows Then hashModID(newModID) = 1
                dr.Close()
            End If

            ProgressBarImp.PerformStep()
        Next

        SqlConn.Close()

        For Each rowItem As ListViewItem In ListViewImport.Items
            ' The model code is the list item's text up to the first space, prefixed in the same
            ' way as above.
            newModID = rowItem.Text.Split(" ")(0)
            If forID <> 0 Then
                If RadioForSigla.Checked Then
                    newModID = labCliForSiglaID.Text & "-" & newModID
                    'nel caso devo anteporre "prefisso" al codice modello
                Else
                    newModID = forID & "-" & newModID
                End If
            End If
            ' A model missing from the table gives CInt(Nothing) = 0 and is shown red, like a
            ' model with no existing variants.
            If CInt(hashModID(newModID)) = 1 Then
                rowItem.ForeColor = Color.Green
            Else
                rowItem.ForeColor = Color.Red
            End If
        Next

        For Each rowGruppi As DataRow In DsImport1.ImportGruppi.Rows
            ' Setting every import group to the default group makes a manual group choice
            ' unnecessary before importing.
            rowGruppi("GruppoID") = DefImportGruppo
        Next

        CheckSelArtAll.Enabled = True

        Cursor.Current = Cursors.Default

    End Sub

End Class
