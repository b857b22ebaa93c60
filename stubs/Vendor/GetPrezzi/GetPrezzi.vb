' Stand-in for the vendor's price engine GetPrezzi.GetPrezzi: the price of one article key
' (PrezziKeys: price list, control code, model, size, colour) read from Prezzi and worked out with
' the rules of the price list in TabListePrezzi:
'   - a list with RealeCalcolo holds its own rows in Prezzi; any other list is calculated from the
'     list named first in ParamCalc ("L1|…"), or else in MaggSuLista: base price plus Maggiorazione
'     percent, times Cambio, rounded to steps of Arrotond1 below ImportoRif and of Arrotond2 from
'     ImportoRif on, and to Decimali decimals;
'   - a grouping article (CodRaggrArticoli without GestPrezzi) costs the sum of its components in
'     TabArtComponenti (QCompo times the component price, size and colour mapped by MisCompo and
'     ColCompo as "from=to;*=to", "skip" or an empty "to" leaving the component out);
'   - GetPrezziDaListino takes the prices from that other list and converts them into the currency
'     of PrezziKeys.TabID (CambioPerDiffValutaListe = Cambio of TabID / Cambio of the other list);
'   - Prezzi(spec, eccezioni): where the list spec has its own row for the key, that row wins, for
'     every list not named in eccezioni (names separated by ";", "," or "|").
' GPReturn is 0 when the price was found (GPMessage may still warn of a zero price), nonzero when
' the list or the price is missing. Text, no-price and no-quantity (surcharge) articles get their
' price from Prezzi too (a surcharge line takes it as its fixed amount), but a missing or zero
' price is no fault for them: prices 0, GPReturn 0, no message.
Imports System.Data.SqlClient
Imports System.Globalization

Namespace GetPrezzi

    Public Class GetPrezzi

        ''' <summary>The key of the article whose price is asked.</summary>
        Public Class TPrezziKeys
            Public TabID As String = ""
            Public CodControl As String = ""
            Public ModID As String = ""
            Public MisID As String = ""
            Public ColID As String = ""
        End Class

        ''' <summary>The prices found, one per price column of Prezzi.</summary>
        Public Class TPrezziImporti
            Public Prezzo As Decimal
            Public PrezzoA1 As Decimal
            Public PrezzoA2 As Decimal
            Public PrezzoElab As Decimal
        End Class

        Private Shared ReadOnly PriceCols() As String = {"Prezzo", "PrezzoA1", "PrezzoA2", "PrezzoElab"}

        Public PrezziKeys As New TPrezziKeys
        Public PrezziImporti As New TPrezziImporti
        Public Property ConnStr As String = ""
        Public Property DBType As String = "Sql"
        ''' <summary>Warn of components priced 0 in a grouping article.</summary>
        Public Property ChkZeroInSammel As Boolean
        ''' <summary>The price column that must not be 0 ("Prezzo", "PrezzoA1", "PrezzoA2", "PrezzoElab").</summary>
        Public Property ChkPrezzoAnno As String = "Prezzo"
        ''' <summary>A component without a price in the size of the grouping article is an error.</summary>
        Public Property ChkCompoInAllMisure As Boolean
        Public Property GetOnlyCambio As Boolean
        Public Property GetPrezziDaListino As String = ""
        Public Property GPMessage As String = ""
        Public Property GPReturn As Integer
        Public Property CambioPerDiffValutaListe As Decimal = 1D

        Private ReadOnly Lists As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Messages As New List(Of String)

        Private Function Conn() As String
            If ConnStr Is Nothing OrElse ConnStr = "" Then ConnStr = VendorCommon.ConnStr()
            Return ConnStr
        End Function

        ''' <summary>The TabListePrezzi row of a list, Nothing when there is none.</summary>
        Private Function ListRow(listID As String) As DataRow
            If listID Is Nothing OrElse listID = "" Then Return Nothing
            Dim r As DataRow = Nothing
            If Not Lists.TryGetValue(listID, r) Then
                Dim t As DataTable = VendorCommon.FillTable(Conn(), "SELECT * FROM TabListePrezzi WHERE ID = @ID", "@ID", listID)
                If t.Rows.Count > 0 Then r = t.Rows(0)
                Lists(listID) = r
            End If
            Return r
        End Function

        Private Shared Function Col(r As DataRow, name As String) As Object
            If r Is Nothing OrElse Not r.Table.Columns.Contains(name) Then Return DBNull.Value
            Return r(name)
        End Function

        Private Shared Function Num(v As Object, Optional dflt As Decimal = 0D) As Decimal
            If v Is Nothing OrElse v Is DBNull.Value Then Return dflt
            If TypeOf v Is Boolean Then Return If(CBool(v), 1D, 0D)
            Dim d As Decimal
            If TypeOf v Is String Then
                If Decimal.TryParse(CStr(v).Replace(","c, "."c), NumberStyles.Number, CultureInfo.InvariantCulture, d) Then Return d
                Return dflt
            End If
            Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Flag(v As Object) As Boolean
            If v Is Nothing OrElse v Is DBNull.Value Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            Dim s As String = CStr(v).Trim()
            Return s = "1" OrElse s.Equals("True", StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function Cambio(listID As String) As Decimal
            Dim c As Decimal = Num(Col(ListRow(listID), "Cambio"), 1D)
            Return If(c = 0D, 1D, c)
        End Function

        ''' <summary>The number format of the list's prices: "0.00 " followed by its currency (Valuta); Nothing when the list is unknown.</summary>
        Public ReadOnly Property FormatPrezzi As String
            Get
                Dim r As DataRow = ListRow(PrezziKeys.TabID)
                If r Is Nothing Then Return Nothing
                Dim dec As Integer = CInt(Num(Col(r, "Decimali"), 2D))
                Dim f As String = "0"
                If dec > 0 Then f &= "." & New String("0"c, dec)
                Return f & " " & VendorCommon.Txt(Col(r, "Valuta")).Trim()
            End Get
        End Property

        ''' <summary>True when the prices of the list include VAT.</summary>
        Public ReadOnly Property IsPrezziIvati As Boolean
            Get
                Return Flag(Col(ListRow(PrezziKeys.TabID), "IsPrezziIvati"))
            End Get
        End Property

        Private Function Round(v As Decimal, r As DataRow) As Decimal
            Dim rif As Decimal = Num(Col(r, "ImportoRif"))
            Dim stepV As Decimal = If(rif > 0D AndAlso Math.Abs(v) >= rif, Num(Col(r, "Arrotond2")), Num(Col(r, "Arrotond1")))
            If stepV > 0D Then v = Math.Round(v / stepV, MidpointRounding.AwayFromZero) * stepV
            Dim dec As Integer = CInt(Num(Col(r, "Decimali"), 2D))
            Return Math.Round(v, Math.Max(0, Math.Min(dec, 10)), MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>The list whose rows a calculated list works from, "" for a list with its own rows.</summary>
        Private Function BaseList(r As DataRow) As String
            If Flag(Col(r, "RealeCalcolo")) Then Return ""
            Dim p As String = VendorCommon.Txt(Col(r, "ParamCalc")).Split("|"c)(0).Trim()
            If p = "" Then
                Dim m As Object = Col(r, "MaggSuLista")
                If TypeOf m Is String AndAlso ListRow(CStr(m).Trim()) IsNot Nothing Then p = CStr(m).Trim()
            End If
            If p.Equals(CStr(r("ID")), StringComparison.OrdinalIgnoreCase) Then Return ""
            Return p
        End Function

        ''' <summary>The four prices of one article variant in a list; Nothing when the list has no row for it.</summary>
        Private Function ListPrices(listID As String, modID As String, misID As String, colID As String, depth As Integer) As Decimal()
            Dim r As DataRow = ListRow(listID)
            If r Is Nothing OrElse depth > 8 Then Return Nothing
            Dim basis As String = BaseList(r)
            If basis = "" Then
                Dim t As DataTable = VendorCommon.FillTable(Conn(), "SELECT * FROM Prezzi WHERE TabID = @TabID AND ModID = @ModID AND MisID = @MisID AND ColID = @ColID",
                                                        "@TabID", listID, "@ModID", modID, "@MisID", misID, "@ColID", colID)
                If t.Rows.Count = 0 Then Return Nothing
                Dim res(3) As Decimal
                For i As Integer = 0 To 3
                    res(i) = Num(Col(t.Rows(0), PriceCols(i)))
                Next
                Return res
            End If
            Dim b() As Decimal = ListPrices(basis, modID, misID, colID, depth + 1)
            If b Is Nothing Then Return Nothing
            Dim magg As Decimal = Num(Col(r, "Maggiorazione"))
            Dim k As Decimal = Cambio(listID) / Cambio(basis)
            For i As Integer = 0 To 3
                b(i) = Round(b(i) * (1D + magg / 100D) * k, r)
            Next
            Return b
        End Function

        ''' <summary>The control code of a model (TabArtTipi) or, when known, of its variant (ArtDetail).</summary>
        Private Function ArtCode(modID As String, misID As String, colID As String) As String
            Dim v As Object = VendorCommon.Scalar(Conn(), "SELECT CodControl FROM ArtDetail WHERE ModID = @ModID AND MisID = @MisID AND ColID = @ColID",
                                                  "@ModID", modID, "@MisID", misID, "@ColID", colID)
            If v Is Nothing OrElse v Is DBNull.Value Then
                v = VendorCommon.Scalar(Conn(), "SELECT TabArtTipi.CodControl FROM Modelli INNER JOIN TabArtTipi ON Modelli.Tipo = TabArtTipi.ID WHERE Modelli.ID = @ModID", "@ModID", modID)
            End If
            Return VendorCommon.Txt(v)
        End Function

        ''' <summary>Maps the size or colour of a grouping article to its component's ("80=90;*=skip"); "" leaves the component out.</summary>
        Private Shared Function MapCompo(rule As String, value As String) As String
            If rule = "" Then Return value
            For Each part As String In rule.Split(";"c)
                Dim kv() As String = part.Split("="c)
                If kv(0).Trim() = "*" OrElse kv(0).Trim() = value Then
                    If kv.Length = 1 OrElse kv(1).Trim() = "skip" Then Return ""
                    Return kv(1).Trim()
                End If
            Next
            Return value
        End Function

        ''' <summary>The four prices of an article in a list, grouping articles summed from their components.</summary>
        Private Function ArticlePrices(listID As String, code As String, modID As String, misID As String, colID As String, path As List(Of String)) As Decimal()
            Dim cc As New Global.Config.CodControl(code)
            If cc.CodRaggrArticoli AndAlso Not cc.GestPrezzi AndAlso Not path.Contains(modID) Then
                Dim comps As DataTable = VendorCommon.FillTable(Conn(), "SELECT * FROM TabArtComponenti WHERE ModID = @ModID", "@ModID", modID)
                If comps.Rows.Count > 0 Then
                    path.Add(modID)
                    Dim sum(3) As Decimal
                    Dim chk As Integer = Math.Max(0, Array.IndexOf(PriceCols, ChkPrezzoAnno))
                    For Each c As DataRow In comps.Rows
                        Dim compo As String = VendorCommon.Txt(c("CompoID"))
                        Dim compoCode As String = ArtCode(compo, "-", "-")
                        Dim ccc As New Global.Config.CodControl(compoCode)
                        Dim m As String = If(ccc.ArtMisura, MapCompo(VendorCommon.Txt(Col(c, "MisCompo")), misID), "-")
                        Dim k As String = If(ccc.ArtColore, MapCompo(VendorCommon.Txt(Col(c, "ColCompo")), colID), "-")
                        If m = "" OrElse k = "" Then Continue For
                        Dim p() As Decimal = ArticlePrices(listID, ArtCode(compo, m, k), compo, m, k, path)
                        If p Is Nothing Then
                            If ChkCompoInAllMisure Then
                                Messages.Add("Komponente " & compo & "/" & m & "/" & k & ": kein Preis in Liste " & listID)
                                GPReturn = 3
                            ElseIf ChkZeroInSammel Then
                                Messages.Add("Komponente " & compo & "/" & m & "/" & k & ": Preis 0")
                            End If
                            Continue For
                        End If
                        If ChkZeroInSammel AndAlso p(chk) = 0D Then Messages.Add("Komponente " & compo & "/" & m & "/" & k & ": Preis 0")
                        Dim q As Decimal = Num(Col(c, "QCompo"), 1D)
                        For i As Integer = 0 To 3
                            sum(i) += q * p(i)
                        Next
                    Next
                    path.Remove(modID)
                    Return sum
                End If
            End If
            Return ListPrices(listID, modID, misID, colID, 0)
        End Function

        Private Shared Function InList(id As String, names As String) As Boolean
            If names Is Nothing Then Return False
            For Each n As String In names.Split(";"c, ","c, "|"c)
                If n.Trim() <> "" AndAlso n.Trim().Equals(id, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>Works out the prices of PrezziKeys into PrezziImporti, GPMessage and GPReturn.</summary>
        Public Sub Prezzi(Optional listaPrezziSpec As String = "", Optional listaPrezziSpecEccezione As String = "")
            PrezziImporti = New TPrezziImporti
            GPMessage = ""
            GPReturn = 0
            CambioPerDiffValutaListe = 1D
            Messages.Clear()
            Dim tab As String = If(PrezziKeys.TabID, "").Trim()
            Dim fromList As String = If(GetPrezziDaListino, "").Trim()
            If fromList = "" Then fromList = tab
            If ListRow(tab) Is Nothing Then
                GPReturn = 1
                GPMessage = "Preisliste '" & tab & "' nicht definiert!"
                Return
            End If
            If ListRow(fromList) Is Nothing Then
                GPReturn = 1
                GPMessage = "Preisliste '" & fromList & "' nicht definiert!"
                Return
            End If
            CambioPerDiffValutaListe = Cambio(tab) / Cambio(fromList)
            If GetOnlyCambio Then Return

            Dim cc As New Global.Config.CodControl(PrezziKeys.CodControl)
            Dim noPriceOk As Boolean = cc.CodTesto OrElse cc.CodNoPrezzo OrElse cc.CodNoQtyPrezzo

            Dim src As String = fromList
            If listaPrezziSpec IsNot Nothing AndAlso listaPrezziSpec.Trim() <> "" AndAlso ListRow(listaPrezziSpec.Trim()) IsNot Nothing _
                AndAlso Not InList(tab, listaPrezziSpecEccezione) _
                AndAlso ListPrices(listaPrezziSpec.Trim(), PrezziKeys.ModID, PrezziKeys.MisID, PrezziKeys.ColID, 0) IsNot Nothing Then
                src = listaPrezziSpec.Trim()
            End If
            Dim p() As Decimal = ArticlePrices(src, PrezziKeys.CodControl, PrezziKeys.ModID, PrezziKeys.MisID, PrezziKeys.ColID, New List(Of String))
            If p Is Nothing Then
                If noPriceOk Then Return
                GPReturn = 2
                GPMessage = "Kein Preis in Preisliste '" & src & "' für " & PrezziKeys.ModID & "/" & PrezziKeys.MisID & "/" & PrezziKeys.ColID & "!"
                Return
            End If
            If Not src.Equals(tab, StringComparison.OrdinalIgnoreCase) Then
                Dim k As Decimal = Cambio(tab) / Cambio(src)
                For i As Integer = 0 To 3
                    p(i) = Round(p(i) * k, ListRow(tab))
                Next
            End If
            PrezziImporti.Prezzo = p(0)
            PrezziImporti.PrezzoA1 = p(1)
            PrezziImporti.PrezzoA2 = p(2)
            PrezziImporti.PrezzoElab = p(3)
            Dim chk As Integer = Math.Max(0, Array.IndexOf(PriceCols, ChkPrezzoAnno))
            If p(chk) = 0D AndAlso Not noPriceOk Then Messages.Insert(0, PriceCols(chk) & " = 0 in Preisliste '" & src & "'")
            GPMessage = String.Join(vbCrLf, Messages)
        End Sub

    End Class

End Namespace
