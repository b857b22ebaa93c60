' Turns one row of a supplier export into the local catalogue dataset: it resolves colour, group,
' size and article type, maps the source model code to a local model code, then creates or updates
' the model, detail, image, group, price and stock rows. The work depends on which import mode
' radio button is checked. A Hashtable passed in by the caller carries the source-to-local model
' code mapping across every row of one import, so rows of the same model share the work done by
' the first one. Missing models are loaded from the database on demand, and a second method
' resolves own codes from supplier codes with a direct query.
Imports System.Data.SqlClient
Imports Config

Partial Public Class BvImportForm
    Inherits System.Windows.Forms.Form

#Region "Declares"

#End Region

#Region "Prezzi"

    ''' <summary>
    ''' Processes one export row and returns an error message for it, or an empty message when the
    ''' row is skipped or succeeds. HashImpModID must be the same instance for the whole import,
    ''' because later rows read the local code the first row of their model stored there.
    ''' </summary>
    Private Function CreaTableEntriesFromSimoart(ByVal drExp As DataRow, _
                                                 ByRef HashImpModID As Hashtable) As String
        Dim MessaggioErrore As String
        Dim r As DataRow
        Dim GruppoID As String

        Dim OldModelID As String
        Dim OldMisID As String

        Dim ModID As String


        ' With the "non-zero price" option checked, a row priced 0 is dropped before any lookup or
        ' dataset change.
        If CheckPrezzoNoZero.Checked = True AndAlso CType(drExp("Price"), Decimal) = 0 Then
            Return ""
        End If

        MessaggioErrore = ""

        ' dati generatori
        Dim ForID As Integer = ComboFornitore.SelectedValue
        ModID = drExp("ModelID")
        OldModelID = drExp("ModelID")
        OldMisID = drExp("SizeID")

        ' Optional size conversion: a numeric SizeID such as "40" is parsed to 40.0 and looked up
        ' in hashMisID; if there is no entry, the raw SizeID is kept.
        If Me.CheckConvertiSizeID.Checked Then
            If IsNumeric(CStr(drExp("SizeID"))) Then
                Dim tmp As Single = Single.Parse(drExp("SizeID"))
                If hashMisID(tmp) IsNot Nothing Then
                    OldMisID = CStr(hashMisID(tmp))
                End If
            End If
        End If


        ' generati veri e propri 
        Dim TipoID As String = ""
        GruppoID = ""
        Dim Desc As String = ""

        ' Traduzione della ID colore
        r = DsImport1.ImportColori.FindByForIDImportColore(ForID, drExp("Color" & VarCulture))
        ' The colour must be mapped for this supplier, otherwise the row fails; a mapping with a
        ' null ColID skips the row silently.
        If r Is Nothing Then
            MessaggioErrore = "Die Ausführung konnte nicht ermittelt werden!"
            Return MessaggioErrore
        Else
            If r("ColID") Is DBNull.Value Then
                Return MessaggioErrore
            End If
        End If

        If RadioArticoliNuovi.Checked Then
            GruppoID = DsImport1.ImportGruppi.FindByForIDImportGruppo(ForID, drExp("Group" & VarCulture))("GruppoID")
        End If

        Dim ColID As String = r("ColID")

        Dim AddedByMe As Boolean = False
        ' HashImpModID is shared across all rows of one import. Only the first row of a source
        ' model (AddedByMe) works out the type, description and new code. Later rows of that model
        ' reuse the mapped code at the lookup below; in own-code price mode each row maps its size.
        If HashImpModID.ContainsKey(OldModelID) = False Then
            HashImpModID.Add(OldModelID, OldModelID)
            AddedByMe = True
        End If

        ' determinazione prezzo

        If RadioArticoliNuovi.Checked Then
            If AddedByMe Then

                ' controllo diviso Fornitore-PROPRIO
                If IsImportProprio Then
                    Dim ArtCode As String = drExp("ArtCode")

                    ' bit articolo PROPRIO indica Espositore
                    Dim TipiID() As String = {"0F0103", "0B0103", "090103", _
                                             "0F0200", "0F0100", "0B0100", "090100", "0F0200"}
                    Dim TipiDescriz() As String = {"100 articolo prop", "110 articolo prop no col", "120 articolo prop no mis-col", _
                                                 "310 articolo raggr.proprio", "810 colleg prop", "811 colleg prop no col", "812 colleg prop no mis-col", "831 colleg raggr.proprio"}
                    Dim j As Integer
                    j = TipiID.Length

                    ' SOLO se richiesto diverso da Espositore...
                    If CByte("&H" & ArtCode.Substring(0, 2)) And CByte("&H0008") Then
                        For j = 0 To TipiID.Length - 1
                            If ArtCode.StartsWith(TipiID(j)) Then
                                TipoID = TipiDescriz(j)
                                Exit For
                            End If
                        Next
                    End If
                    ' j still equals the array length either when the bit was clear (the loop
                    ' never ran) or when no prefix matched, so the type table is then searched
                    ' instead.
                    If j = TipiID.Length Then
                        ' terzo tentativo
                        Dim row As DataRow
                        For Each row In DsImport1.TabArtTipi.Rows
                            ' A type row matches when its CodControl has the same length as
                            ' ArtCode and the same first 4 and last characters from position 30
                            ' on; characters 4 to 29 are ignored.
                            If CStr(row("CodControl")).Length = ArtCode.Length AndAlso (CStr(row("CodControl")).Substring(0, 4) = _
                                     ArtCode.Substring(0, 4) And CStr(row("CodControl")).Substring(30) = ArtCode.Substring(30)) Then
                                TipoID = row("ID")
                                ' individuato
                                Exit For
                            End If
                        Next
                    End If
                ElseIf ForID = 0 Then
                    ' When the supplier value is 0, or for a real supplier in the Else branch, the
                    ' type comes only from whether size and colour are "-".
                    If OldMisID = "-" And ColID = "-" Then
                        TipoID = "120 articolo prop no mis-col"
                    ElseIf ColID = "-" Then
                        TipoID = "110 articolo prop no col"
                    Else
                        TipoID = "100 articolo prop"
                    End If
                Else
                    If OldMisID = "-" And ColID = "-" Then
                        TipoID = "220 articolo for no mis-col"
                    ElseIf ColID = "-" Then
                        TipoID = "210 articolo for no col"
                    Else
                        TipoID = "200 articolo for"
                    End If
                End If


                ' Each failure from here on removes the hash entry, so the next row of the same
                ' model tries the whole resolution again instead of reusing an unfinished code.
                If DsImport1.TabArtTipi.FindByID(TipoID) Is Nothing Then
                    MessaggioErrore = "Neuer Artikel '" & ModID & "': Artikeltyp konnten nicht ermittelt werden!"
                    HashImpModID.Remove(OldModelID)
                    Return MessaggioErrore
                End If

                ' controllo esistenza nuovo modID/MisID CHE SARA' INSERITO IN MODELLI/ARTDETAIL
                If drExp("Desc" & VarCulture) Is DBNull.Value OrElse CType(drExp("Desc" & VarCulture), String) = "" Then
                    MessaggioErrore = "Beschreibung des Artikels " & ModID & " ist ungültig!"
                    HashImpModID.Remove(OldModelID)
                    Return MessaggioErrore
                End If

                Desc = drExp("Desc" & VarCulture)

                ' post read: introducing missing char
                For Each strSost As String In txbSostCar.Lines
                    Dim strCodDesc() As String = strSost.Split(";")
                    If strCodDesc.Length = 2 Then
                        If ModID.IndexOf(strCodDesc(0)) > -1 Then
                            ModID = ModID.Substring(0, ModID.IndexOf(strCodDesc(0))) & strCodDesc(1) & ModID.Substring(ModID.IndexOf(strCodDesc(0)) + strCodDesc(0).Length)
                        End If
                    End If
                Next

                ModID = Cfg.ValidFileName(ModID, True)

                ' Supplier articles get a prefix, either the supplier's abbreviation or its
                ' numeric ID; e.g. ForID 12 and "A1" give "12-A1".
                If ForID <> 0 Then
                    If RadioForSigla.Checked Then
                        ModID = labCliForSiglaID.Text & "-" & ModID
                    Else
                        ModID = ForID & "-" & ModID
                    End If
                End If

                If Cfg.ValidModello(ModID) = False Then
                    MessaggioErrore = drExp("ModelID") & ": neuer Kodex '" & OldMisID & "' enthält mehr als ein '-' Zeichen!"
                    HashImpModID.Remove(OldModelID)
                    Return MessaggioErrore
                End If
                ' tabella conversione modID > ImpModID
                HashImpModID(OldModelID) = ModID

            End If
        ElseIf RadioSoloPrezzi.Checked Then
            If AddedByMe Then
                If ForID <> 0 Then
                    If RadioForSigla.Checked Then
                        ModID = labCliForSiglaID.Text & "-" & ModID
                    Else
                        ModID = ForID & "-" & ModID
                    End If
                End If
                HashImpModID(OldModelID) = ModID
            End If
        ElseIf RadioSoloPrezziCodProprio.Checked Then
            If Not IsImportProprio Then
                ' In own-code price mode, a supplier import is translated to the own model and
                ' size stored in ArtDetail; the size is replaced for this row too, so every row of
                ' the model looks up its own size.
                Dim res() As String = GetModMisProprioFromCodiceFornitore(ModID, OldMisID)
                If res(0) = "" Then
                    HashImpModID.Remove(OldModelID)
                    MessaggioErrore = "Lieferantenkodex " & ModID & " " & OldMisID & ": nicht vorhanden!"
                    Return MessaggioErrore
                End If
                ModID = res(0)
                OldMisID = res(1)
                HashImpModID(OldModelID) = ModID
            End If
        End If
        ' Every mode ends here, so a later row of the same model picks up the code stored by its
        ' first row.
        ModID = HashImpModID(OldModelID)


        ' gestione modello e artdetail
        r = Nothing
        ' Rows for the model are loaded only if the dataset does not already hold it, and only the
        ' tables the current mode uses are filled. The connection is opened and closed around the
        ' fills.
        r = DsImport1.Modelli.FindByID(ModID)
        If r Is Nothing Then
            ' LETTURA MODELLO ON-DEMAND
            ' IMPLEMENTATO COSI POICHE' SE MODELLO ERA PRESENTE SOLO IN TABLE LINKMODELLI
            ' PER PRODOTTI LINKATI NON LO LEGGEVA!!
            SqlConn.Open()
            SqlSelectCommand1.Parameters(0).Value = ModID
            daModelli.Fill(DsImport1.Modelli)
            SqlSelectCommand7.Parameters(0).Value = ModID
            daPrezzi.Fill(DsImport1.Prezzi)
            If RadioArticoliNuovi.Checked Or TipoImport = "PrezziXml" Then
                SqlSelectCommand10.Parameters(0).Value = ModID
                daArtImage.Fill(DsImport1.ArtImage)
            End If
            If RadioArticoliNuovi.Checked Or CheckOverwriteDesc.Checked Then
                SqlSelectCommand2.Parameters(0).Value = ModID
                daArtDetail.Fill(DsImport1.ArtDetail)
            End If
            If RadioArticoliNuovi.Checked Then
                SqlSelectCommand6.Parameters(0).Value = ModID
                daArtMagaz.Fill(DsImport1.ArtMagaz)
            End If
            SqlConn.Close()

            r = DsImport1.Modelli.FindByID(ModID)

            ' qui, se ancora non trovato: procedura per Articoli Nuovi
            If r Is Nothing Then
                ' A new model row is built only in new-article mode; in the other modes r stays
                ' Nothing and the row ends at the check below without an error.
                If RadioArticoliNuovi.Checked Then
                    r = DsImport1.Modelli.NewRow
                    r("ID") = ModID
                    r("Tipo") = TipoID
                    r("Gruppo") = GruppoID
                    r("DescIta") = ChkDesc(drExp("DescIta"), Desc)
                    r("DescDeu") = ChkDesc(drExp("DescDeu"), Desc)
                    r("DescEng") = ChkDesc(drExp("DescEng"), Desc)
                    r("DescEsp") = ChkDesc(drExp("DescEsp"), Desc)
                    r("DescFra") = ChkDesc(drExp("DescFra"), Desc)
                    r("Misura") = DBNull.Value
                    r("Provvigione") = 0
                    r("Sconto") = 0
                    r("IvaID") = DBNull.Value
                    r("ContoID") = DBNull.Value
                    r("ForID") = ForID
                    r("UnitaMis") = DBNull.Value
                    r("Proprieta") = drExp("ArtProp")
                    r("Status") = False
                    r("VisInternet") = True
                    r("DataCreazione") = Date.Now
                    Try
                        DsImport1.Modelli.Rows.Add(r)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
            Else
                ' An own-article import in new-article mode must not hit a model that already
                ' exists in the database.
                If IsImportProprio And RadioArticoliNuovi.Checked Then
                    MessaggioErrore = ModID & ": konnte nicht als eigener Artikel importiert werden weil er bereits vorhanden ist!"
                    Return MessaggioErrore
                End If
            End If

        End If

        ' Every path that reaches this check with no model row returns whatever message has been
        ' set, which is empty for a silent skip.
        If r Is Nothing Then
            Return MessaggioErrore
        End If

        If RadioArticoliNuovi.Checked Then
            ' A size is translated through the first exact "from;to" line of txbSostMis, then must
            ' exist in TabMisure or have a mapping in ImportMisure; otherwise the row fails.
            For Each strSost As String In txbSostMis.Lines
                Dim strCodDesc() As String = strSost.Split(";")
                If strCodDesc.Length = 2 Then
                    If OldMisID = strCodDesc(0) Then
                        OldMisID = strCodDesc(1)
                        Exit For
                    End If
                End If
            Next
            ' controllo misura
            If DsImport1.TabMisure.FindByID(OldMisID) Is Nothing Then
                Dim misID As dsImport.ImportMisureRow = DsImport1.ImportMisure.FindByImportMisura(OldMisID)
                If Not misID Is Nothing AndAlso Not misID("MisID") Is DBNull.Value Then
                    OldMisID = misID("MisID")
                Else
                    MessaggioErrore = ModID & ": Artikelmass '" & OldMisID & "' Ausf. '" & ColID & "' in der Tab.Masse nicht vorhanden!"
                    Return MessaggioErrore
                End If
            End If
        End If

        If RadioArticoliNuovi.Checked Then
            ' individuazione gruppo corretto
            SqlSelectCommand13.Parameters(0).Value = ModID
            ' The group is taken from the model row, so an existing model keeps its stored group
            ' rather than the one mapped from the export.
            GruppoID = CType(r("Gruppo"), String)
            Dim GruppoIDSql As String = GruppoID
            SqlSelectCommand13.Parameters(1).Value = GruppoIDSql
            daArtGruppi.Fill(DsImport1.ArtGruppi)
        End If

        If AddedByMe Then

            ' Rows added in this run have no Original version, so the overwrite options only touch
            ' models that were loaded from the database.
            If CheckOverwriteDesc.Checked AndAlso r.HasVersion(DataRowVersion.Original) Then
                r("DescIta") = ChkDesc(drExp("DescIta"), Desc)
                r("DescDeu") = ChkDesc(drExp("DescDeu"), Desc)
                r("DescEng") = ChkDesc(drExp("DescEng"), Desc)
                r("DescEsp") = ChkDesc(drExp("DescEsp"), Desc)
                r("DescFra") = ChkDesc(drExp("DescFra"), Desc)
            End If

            If CheckOverwriteProprieta.Checked AndAlso r.HasVersion(DataRowVersion.Original) Then
                r("Proprieta") = drExp("ArtProp")
            End If

        End If


        Dim drImagesLink As PExchange.ImportImageRow = Nothing
        If TipoImport = "PrezziXml" AndAlso Not Me.CheckNoUpdImages.Checked AndAlso DsPExchange1.ImportImage.Rows.Count > 0 Then
            ' trova immagini LINK proprio modello (e non fornitore per gestione interna prodotti prop modificati)
            If AddedByMe And DataExportVersion >= 3.0 Then
                drImagesLink = DsPExchange1.ImportImage.FindByModelIDColorID(drExp("ModelID"), drExp("ModelID"))
                If Not drImagesLink Is Nothing Then
                    If Not drImagesLink("FotoIco") Is DBNull.Value Then r("FotoIco") = drImagesLink("FotoIco")
                    If Not drImagesLink("FotoLow") Is DBNull.Value Then r("FotoLow") = drImagesLink("FotoLow")
                End If
            End If

            ' trova immagini prodotto verso loro cartella X 
            drImagesLink = DsPExchange1.ImportImage.FindByModelIDColorID(drExp("ModelID"), drExp("ColorID"))
            If AddedByMe And DataExportVersion <= 2.0 Then
                If Not drImagesLink Is Nothing Then
                    If Not drImagesLink("FotoIco") Is DBNull.Value Then r("FotoIco") = drImagesLink("FotoIco")
                End If
            End If
        End If

        ' TipoArtProp dalla tab TipiART
        Dim CodControl As String = ""
        If IsImportProprio Then
            CodControl = drExp("ArtCode")
        Else
            CodControl = DsImport1.TabArtTipi.FindByID(r("Tipo").ToString)("CodControl")
        End If

        ' impostazione VisInternet
        If Not drExp("VisInternet") Is DBNull.Value Then
            ' Characters 6 and 7 of CodControl are read as a hex byte, and bit 0x08 is set or
            ' cleared from VisInternet; e.g. "03" with True becomes "0B", and "0B" with False
            ' becomes "03".
            Dim TipArtProp As Byte = CByte("&H" & CodControl.Substring(6, 2))
            If CType(drExp("VisInternet"), Boolean) Then
                TipArtProp = TipArtProp Or CByte("&H08")
            Else
                TipArtProp = TipArtProp And Not CByte("&H08")
            End If
            CodControl = CodControl.Substring(0, 6) & TipArtProp.ToString("X2") & CodControl.Substring(8)
        End If


        ' ArtImage
        Dim drEx As DataRow = Nothing
        If RadioArticoliNuovi.Checked Or TipoImport = "PrezziXml" Then
            ' An ArtImage row is created only for new articles. In price-only XML imports, an
            ' existing row just receives the colour image and the low-resolution image.
            drEx = DsImport1.ArtImage.FindByModIDColID(ModID, ColID)
            If drEx Is Nothing And RadioArticoliNuovi.Checked Then
                drEx = DsImport1.ArtImage.NewRow
                drEx("ModID") = ModID
                drEx("ColID") = ColID
                drEx("FotoIco") = DBNull.Value
                drEx("FotoLow") = DBNull.Value
                drEx("FotoMid") = DBNull.Value
                drEx("FotoHig") = DBNull.Value
                DsImport1.ArtImage.Rows.Add(drEx)
            End If
            If Not drEx Is Nothing AndAlso Not drImagesLink Is Nothing Then
                If Not drImagesLink("FotoCol") Is DBNull.Value Then drEx("FotoIco") = drImagesLink("FotoCol")
                If Not drImagesLink("FotoLow") Is DBNull.Value Then drEx("FotoLow") = drImagesLink("FotoLow")
            End If
        End If

        ' ArtDetail
        r = DsImport1.ArtDetail.FindByModIDMisIDColID(ModID, OldMisID, ColID)
        If r Is Nothing And RadioArticoliNuovi.Checked Then
            If r Is Nothing Then
                r = DsImport1.ArtDetail.NewRow
                r("ModID") = ModID
                r("MisID") = OldMisID
                r("ColID") = ColID
                r("MisCm") = drExp("SizeCm")
                r("MisInch") = drExp("SizeInch")
                r("CodControl") = CodControl
                r("LinkModID") = DBNull.Value
                r("LinkMisID") = DBNull.Value
                r("LinkColID") = DBNull.Value
                Try
                    DsImport1.ArtDetail.Rows.Add(r)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
        If Not r Is Nothing And CheckOverwriteDesc.Checked Then
            ' sovrascrivo misure
            If Not drExp("SizeCm") Is DBNull.Value Then r("MisCm") = drExp("SizeCm")
            If Not drExp("SizeInch") Is DBNull.Value Then r("MisInch") = drExp("SizeInch")
        End If
        ' ARTICODE: aggiorno filtro annata
        If Not r Is Nothing Then
            ' Characters 20 to 23 of CodControl are replaced by the current four-digit year; this
            ' needs a CodControl of at least 24 characters.
            r("CodControl") = CType(r("CodControl"), String).Substring(0, 20) & Date.Now.Year.ToString & CType(r("CodControl"), String).Substring(24)
        End If

        If RadioArticoliNuovi.Checked Then
            ' The ArtGruppi table was filled for this model just above, so this lookup sees both
            ' stored and newly added group links.
            r = DsImport1.ArtGruppi.FindByModIDMisIDColIDGruppo(ModID, OldMisID, ColID, GruppoID)
            If r Is Nothing Then
                r = DsImport1.ArtGruppi.NewRow
                r("ModID") = ModID
                r("MisID") = OldMisID
                r("ColID") = ColID
                r("Gruppo") = GruppoID
                Try
                    DsImport1.ArtGruppi.Rows.Add(r)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If


        ' ArtPrezzi
        For Each dr As DataRow In DsImport1.TabListePrezzi.Rows
            r = DsImport1.Prezzi.FindByTabIDModIDMisIDColID(dr("ID"), ModID, OldMisID, ColID)
            If r Is Nothing AndAlso RadioArticoliNuovi.Checked Then
                r = DsImport1.Prezzi.NewRow
                r("TabID") = dr("ID")
                r("ModID") = ModID
                r("MisID") = OldMisID
                r("ColID") = ColID
                r("Prezzo") = 0
                r("PrezzoA1") = 0
                r("PrezzoA2") = 0
                r("PrezzoBack") = 0
                r("PrezzoElab") = 0
                Try
                    DsImport1.Prezzi.Rows.Add(r)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            If Not r Is Nothing AndAlso Object.Equals(dr("ID"), ComboListino.SelectedValue) Then
                ' A new row gets the imported price as its backup. An existing row keeps its old
                ' price as the backup; e.g. Prezzo 10 and an import of 12 leave PrezzoBack 10 and
                ' Prezzo 12.
                If r.RowState = DataRowState.Added Then
                    r("PrezzoBack") = CType(drExp("Price"), Decimal)
                Else
                    r("PrezzoBack") = r("Prezzo")
                End If
                r("Prezzo") = CType(drExp("Price"), Decimal)
            End If
        Next


        ' gestione Magazzino: verifica esistenza
        If RadioArticoliNuovi.Checked Then
            ' One stock row per model, size, colour and warehouse MagTabID is created with all
            ' quantities at zero; an existing row is left untouched.
            r = DsImport1.ArtMagaz.FindByModIDMisIDColIDMagID(ModID, OldMisID, ColID, MagTabID)
            If r Is Nothing Then
                r = DsImport1.ArtMagaz.NewRow
                r("ModID") = ModID
                r("MisID") = OldMisID
                r("ColID") = ColID
                r("MagID") = MagTabID
                r("QIn") = 0
                r("QOut") = 0
                r("QOrdCli") = 0
                r("QOrdFor") = 0
                r("QMin") = 0
                r("QSaldo1") = 0
                r("QSaldo2") = 0
                Try
                    DsImport1.ArtMagaz.Rows.Add(r)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

        Return MessaggioErrore
    End Function

    ''' <summary>
    ''' Looks up own ModID, MisID and CodControl for a supplier model code and, when it is given, a
    ''' supplier size code. The result always has three elements; element 0 stays empty when nothing
    ''' matches, which the caller treats as not found.
    ''' </summary>
    Private Function GetModMisProprioFromCodiceFornitore(ByVal ImportModID As String, ByVal ImportMisID As String) As String()
        Dim modmisProprio() As String = {"", "", ""}
        Dim strSql As String
        ' An empty size code filters by supplier model only, so the first matching detail row of
        ' that model is used.
        If ImportMisID = "" Then
            strSql = "SELECT ModID, MisID, CodControl FROM ArtDetail WHERE (ForModID = @ForModID)"
        Else
            strSql = "SELECT ModID, MisID, CodControl FROM ArtDetail WHERE (ForModID = @ForModID AND ForMisID = @ForMisID)"
        End If
        Dim myCmd As New SqlCommand(strSql, SqlConn)
        myCmd.Parameters.AddWithValue("@ForModID", If(ImportModID, ""))
        If ImportMisID <> "" Then
            myCmd.Parameters.AddWithValue("@ForMisID", ImportMisID)
        End If
        SqlConn.Open()
        ' SingleRow limits the read to one row, so the loop copies at most one match.
        Dim myDr As SqlDataReader = myCmd.ExecuteReader(CommandBehavior.SingleRow)
        While myDr.Read()
            modmisProprio(0) = myDr("ModID")
            modmisProprio(1) = myDr("MisID")
            modmisProprio(2) = myDr("CodControl")
        End While
        myDr.Close()
        SqlConn.Close()
        Return modmisProprio
    End Function

#End Region


End Class
