' Stand-in for the vendor's ModelliMisure.ModMisTable: the price table of the price module
' (Prezzi), one row per model and size and one price column per colour. The print, preview and
' Word code of the price sheet reads it by column: ordinals 0 to 4 are ModID, MisID, DescMis,
' Gruppo and Desc, every further column is the price of one colour (named by its ColID, captioned
' with the colour's description in the chosen language, or "Deu|Ita|Eng" in three-language mode).
' The grid of the price window binds it with a table style mapped to "ModelliMisure".
Namespace ModelliMisure

    Public Class ModMisTable
        Inherits DataTable

        ''' <summary>Language suffixes in the order of the three-language captions (as GruppoAdd and ModDescAdd).</summary>
        Private Shared ReadOnly Lingue3() As String = {"Deu", "Ita", "Eng"}

        ''' <summary>Captions of the fixed columns per language: ModID, MisID, DescMis, Gruppo, Desc.</summary>
        Private Shared ReadOnly Captions As New Dictionary(Of String, String()) From {
            {"Ita", {"Modello", "Misura", "Misura", "Gruppo", "Descrizione"}},
            {"Deu", {"Modell", "Grösse", "Grösse", "Gruppe", "Beschreibung"}},
            {"Eng", {"Model", "Size", "Size", "Group", "Description"}},
            {"Esp", {"Modelo", "Talla", "Talla", "Grupo", "Descripción"}},
            {"Fra", {"Modèle", "Taille", "Taille", "Groupe", "Description"}}}

        Private Shared ReadOnly FixedCols() As String = {"ModID", "MisID", "DescMis", "Gruppo", "Desc"}

        ''' <summary>
        ''' Builds the empty table: the fixed columns, then one Decimal column per colour of ColIDs in
        ''' their order. The colour captions come from TabColori (DescIta … DescFra) of the database
        ''' that connStr names; a colour missing there is captioned with its ColID.
        ''' </summary>
        Public Sub New(ByVal connStr As String, ByVal lingua As String, ByVal colIDs As ArrayList, ByVal is3LangCol As Boolean)
            MyBase.New("ModelliMisure")
            If lingua Is Nothing OrElse Not Captions.ContainsKey(lingua) Then lingua = "Eng"
            For i As Integer = 0 To FixedCols.Length - 1
                Dim c As DataColumn = Columns.Add(FixedCols(i), GetType(String))
                Dim idx As Integer = i
                If is3LangCol Then
                    c.Caption = String.Join("|", Lingue3.Select(Function(l) Captions(l)(idx)))
                Else
                    c.Caption = Captions(lingua)(i)
                End If
            Next
            PrimaryKey = New DataColumn() {Columns("ModID"), Columns("MisID")}

            Dim colori As DataTable = Nothing
            If colIDs IsNot Nothing AndAlso colIDs.Count > 0 AndAlso Not String.IsNullOrEmpty(connStr) Then
                colori = VendorCommon.FillTable(connStr, "SELECT ID, DescIta, DescDeu, DescEng, DescEsp, DescFra FROM TabColori")
                colori.PrimaryKey = New DataColumn() {colori.Columns("ID")}
            End If
            If colIDs Is Nothing Then Return
            For Each o As Object In colIDs
                Dim colID As String = CStr(o)
                If Columns.Contains(colID) Then Continue For
                Dim c As DataColumn = Columns.Add(colID, GetType(Decimal))
                Dim r As DataRow = If(colori Is Nothing, Nothing, colori.Rows.Find(colID))
                If is3LangCol Then
                    c.Caption = String.Join("|", Lingue3.Select(Function(l) DescColore(r, l, colID)))
                Else
                    c.Caption = DescColore(r, lingua, colID)
                End If
            Next
        End Sub

        Private Shared Function DescColore(ByVal r As DataRow, ByVal lingua As String, ByVal colID As String) As String
            If r Is Nothing Then Return colID
            Dim s As String = VendorCommon.Txt(r("Desc" & lingua)).Trim()
            Return If(s = "", colID, s)
        End Function

        ''' <summary>
        ''' Puts one price into the table: the row of the model and size (added with its group,
        ''' model description and size description when it is new), the column of the colour.
        ''' A colour that has no column (not visible in the price list) is left out.
        ''' </summary>
        Public Sub AddTblPrezziRow(ByVal modID As Object, ByVal misID As Object, ByVal colID As Object, ByVal gruppo As Object,
                                   ByVal modDesc As Object, ByVal misDesc As Object, ByVal prezzo As Object)
            Dim key() As Object = {VendorCommon.Txt(modID), VendorCommon.Txt(misID)}
            Dim r As DataRow = Rows.Find(key)
            If r Is Nothing Then
                r = NewRow()
                r("ModID") = key(0)
                r("MisID") = key(1)
                r("DescMis") = VendorCommon.Txt(misDesc)
                r("Gruppo") = VendorCommon.Txt(gruppo)
                r("Desc") = VendorCommon.Txt(modDesc)
                Rows.Add(r)
            End If
            Dim col As String = VendorCommon.Txt(colID)
            If Not Columns.Contains(col) OrElse Columns(col).Ordinal < FixedCols.Length Then Return
            If prezzo Is Nothing OrElse prezzo Is DBNull.Value Then
                r(col) = DBNull.Value
            Else
                r(col) = Convert.ToDecimal(prezzo)
            End If
        End Sub

    End Class

End Namespace
