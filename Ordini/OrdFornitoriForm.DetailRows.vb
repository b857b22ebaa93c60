' Manages the detail rows of a supplier order form: it checks and completes article codes as they
' are typed into the grid, recomputes amounts, stock indicators and the order total, and filters
' the order list by date and supplier. When ModID, MisID or ColID changes,
' TblDetail_ColumnChanging looks up the model with GetDatiModello. It then finds the article in
' the cached SelArt table, loading it through ReadArtDetail when it is missing, prices it through
' GetPrezzi and fills the row. TblDetail_ColumnChanged keeps Importo, its sign and the stock
' indicator consistent as quantities, prices and amounts are edited. Both handlers detach
' themselves from OrdiniForDetail before writing to the row and reattach afterwards, so their own
' writes do not re-enter them. Totali sums detail amounts into the current order's Totale, and
' problems are recorded as RowError, which TblsError reports.
#Region " Imports "

Imports Config
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports GetPrezzi
Imports ControlsDorribex.SimoDataGrid

#End Region

Partial Public Class OrdFornitoriForm
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' Culture used only to format the filter dates, so RowFilter receives them month first
    ''' whatever the user's locale is.
    ''' </summary>
    Private ciEnUs As System.Globalization.CultureInfo
    ''' <summary>
    ''' Supplier clause of the row filter, either "ForID =n" or empty; FilterChanged joins it with
    ''' OptionFilter and the date range.
    ''' </summary>
    Private ForFilter As String
    ''' <summary>
    ''' Second filter clause; FilterChanged places it before ForFilter when both are set.
    ''' </summary>
    Private OptionFilter As String

#End Region

#Region " Dett Controls "

    ''' <summary>
    ''' Runs before the value is stored, so e.Row still holds the old value and e.ProposedValue
    ''' holds the new one. Throwing from this handler rejects the change; setting RowError only
    ''' flags the row.
    ''' </summary>
    Private Sub TblDetail_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        ' Only edits to the three key columns that carry a real value trigger the lookup; clearing
        ' a key to DBNull passes through untouched.
        If (e.Column.ColumnName = "ModID" Or e.Column.ColumnName = "MisID" Or e.Column.ColumnName = "ColID") _
           AndAlso e.ProposedValue IsNot System.DBNull.Value Then

            'Controllo corrispondenza modello tipo (nel caso modifichino il codice ModID nel datagrid)

            Dim drvCurrent As DataRowView = CType(bmTblMain.Current, DataRowView)
            Dim drCurrent As DataRow = drvCurrent.Row
            ' Lookup key in SelArt's primary key order: ModID, MisID, ColID, Gruppo. Rows.Find
            ' needs all four, in this order.
            Dim keysTest(3) As Object
            Dim strCodControl As String
            ' Grid column the cursor moves to after a successful lookup; later branches adjust it,
            ' and 0 means leave the cursor where it is.
            Const ModFieldIdx As Short = 5
            Dim FieldIdx As Short = ModFieldIdx

            Select Case e.Column.ColumnName
                Case "ModID"

                    ' Assigning ProposedValue changes what gets stored, so model codes are kept
                    ' and looked up in upper case.
                    e.ProposedValue = CType(e.ProposedValue, String).ToUpper()
                    keysTest(0) = e.ProposedValue
                    keysTest(1) = e.Row("MisID")
                    keysTest(2) = e.Row("ColID")

                    Dim ModDataArray() As String = GetDatiModello(keysTest(0))

                    ' Gruppo comes from the model rather than from the grid, so it must be written
                    ' to the row before it can serve as the fourth key.
                    If ModDataArray(0) <> "" Then

                        e.Row("Gruppo") = ModDataArray(0)
                        keysTest(3) = e.Row("Gruppo")

                    End If

                    strCodControl = ModDataArray(1)

                    If strCodControl <> "" Then

                        ' The handlers are detached because the writes to MisID and ColID below
                        ' would otherwise raise this same event again.
                        e.Row.RowError = ""
                        With DsOrdiniFor1.OrdiniForDetail
                            RemoveHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End With

                        Dim CodControl As New CodControl(strCodControl)

                        ' Types without a size get "-" as their MisID. Types with a size have a
                        ' leftover "-" cleared to DBNull, which makes the null check below skip
                        ' the lookup until the user enters a real size.
                        If CodControl.ArtMisura Then
                            If e.Row("MisID") IsNot System.DBNull.Value Then
                                If e.Row("MisID") = "-" Then
                                    keysTest(1) = System.DBNull.Value
                                    e.Row("MisID") = System.DBNull.Value
                                End If
                            End If
                        Else

                            keysTest(1) = "-"
                            e.Row("MisID") = "-"

                        End If

                        ' Same rule for colour: "-" is forced when the type has no colour, and a
                        ' stale "-" is cleared when it has one.
                        If CodControl.ArtColore Then
                            If e.Row("ColID") IsNot System.DBNull.Value Then
                                If e.Row("ColID") = "-" Then
                                    keysTest(2) = System.DBNull.Value
                                    e.Row("ColID") = System.DBNull.Value
                                End If
                            End If
                        Else

                            keysTest(2) = "-"
                            e.Row("ColID") = "-"

                        End If

                        With DsOrdiniFor1.OrdiniForDetail
                            AddHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End With

                    Else

                        ' An unknown model both flags the row and throws, so the typed code is
                        ' rejected; the handlers were not detached on this path, so nothing needs
                        ' reattaching.
                        e.Row.RowError = "Kodex " + keysTest(0) + " nicht vorhanden"

                        Throw New Exception()

                    End If

                    If strCodControl <> "" Then
                        Dim CodControl As New CodControl(strCodControl)
                        ' Text-block codes only trigger an informational message; the edit itself
                        ' still goes through.
                        If CodControl.CodBloccoTesto Then
                            Dim msgs(1) As String
                            msgs(0) = "Dieser Kodex entspricht einem Textblock und ist nur für die Dokument Nachricht bestimmt!" + vbCrLf + vbCrLf + "Wählen Sie den Kodex im ""suche Artikel"" Fenster, um den Textblock in die Dokumentnachricht autom. einzufügen."
                            msgs(1) = "Artikelkodex Kontrolle"
                            MessageBox.Show(msgs(0), msgs(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                ' For size and colour edits, the key is built from the row with the proposed value
                ' substituted in, since the row still holds the old value.
                Case "MisID"
                    keysTest(0) = e.Row("ModID")
                    keysTest(1) = e.ProposedValue
                    keysTest(2) = e.Row("ColID")
                    keysTest(3) = e.Row("Gruppo")

                Case "ColID"
                    keysTest(0) = e.Row("ModID")
                    keysTest(1) = e.Row("MisID")
                    keysTest(2) = e.ProposedValue
                    keysTest(3) = e.Row("Gruppo")

            End Select

            ' A lookup is attempted only once all four parts of the key are known; otherwise the
            ' row stays as it is.
            If keysTest(0) IsNot System.DBNull.Value AndAlso
               keysTest(1) IsNot System.DBNull.Value AndAlso
               keysTest(2) IsNot System.DBNull.Value AndAlso
               keysTest(3) IsNot System.DBNull.Value Then

                'Se esite il dato nello ricerca articoli, si fa il Setup Detail
                'Per l'articolo altrimentti non si fa niente perchè il controllo si fa nel CancelEdit

                Dim r As DataRow = DsOrdini1.SelArt.Rows.Find(keysTest)

                ' On a cache miss, the article is loaded from the database into SelArt and
                ' searched again. If it is still missing, Gruppo is refreshed from the model,
                ' because a stale group in the row would make the key miss, and the search is
                ' tried once more.
                If r Is Nothing Then
                    ReadArtDetail(keysTest)
                    r = DsOrdini1.SelArt.Rows.Find(keysTest)
                    If r Is Nothing Then
                        Dim ModDataArray() As String = GetDatiModello(keysTest(0))
                        If ModDataArray(0) <> "" Then
                            e.Row("Gruppo") = ModDataArray(0)
                            keysTest(3) = e.Row("Gruppo")
                        End If
                    End If

                    r = DsOrdini1.SelArt.Rows.Find(keysTest)
                End If

                If r Is Nothing Then
                    ' An article that cannot be found only flags the row; the typed value is kept
                    ' so the user can correct another part of the key.
                    e.Row.RowError = "Artikel '" + keysTest(0) + "/" + keysTest(1) + "/" + keysTest(2) + "' nicht vorhanden"
                Else
                    e.Row.RowError = ""
                    ' The checkbox decides both which price field the lookup is asked for and
                    ' which of the returned prices is written to the row.
                    Dim ChkPrezzoInizVendita As String = "Prezzo"
                    If CheckPrezziA1.Checked = True Then
                        ChkPrezzoInizVendita = "PrezzoA1"
                    End If

                    ' The price lookup is keyed by article type, the customer/supplier price list
                    ' and the three article ids. A non-empty GPMessage is shown with the article
                    ' description in CliForLingua, but the returned price is still used.
                    GetP = New GetPrezzi.GetPrezzi
                    GetP.ConnStr = SqlConn.ConnectionString
                    GetP.PrezziKeys.CodControl = r("CodControl").ToString()
                    GetP.PrezziKeys.TabID = CliForListino
                    GetP.PrezziKeys.ModID = r("ModID").ToString()
                    GetP.PrezziKeys.MisID = r("MisID").ToString()
                    GetP.PrezziKeys.ColID = r("ColID").ToString()
                    GetP.ChkZeroInSammel = True
                    GetP.ChkPrezzoAnno = ChkPrezzoInizVendita
                    GetP.ChkCompoInAllMisure = CompoInAllMisure
                    GetP.Prezzi()
                    If GetP.GPMessage <> "" Then MessageBox.Show(r("Desc" + CliForLingua) + ":" + vbCrLf + GetP.GPMessage, "Preis", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Dim decPrezzo As Decimal
                    If CheckPrezziA1.Checked = True Then
                        decPrezzo = GetP.PrezziImporti.PrezzoA1
                    Else
                        decPrezzo = GetP.PrezziImporti.Prezzo
                    End If
                    strCodControl = r("CodControl")

                    ' QtaMagaz stays DBNull unless stock handling is active and the article type
                    ' manages stock. A DBNull value makes ColumnChanged skip the stock indicator.
                    Dim QtaMagaz As Object = System.DBNull.Value
                    If MagActive Then
                        Dim CodControl As New Config.CodControl(strCodControl)
                        If CodControl.GestMagazzino Then
                            QtaMagaz = GetQtaMagazzino(keysTest)
                        End If
                    End If

                    With DsOrdiniFor1.OrdiniForDetail
                        RemoveHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End With

                    ' Ids are copied back from SelArt so the row holds the stored spelling.
                    ' Description columns are picked by the CliForLingua suffix.
                    e.Row("OrdineForID") = drCurrent("ID")
                    e.Row("ModID") = r("ModID")
                    e.Row("MisID") = r("MisID")
                    e.Row("ColID") = r("ColID")
                    e.Row("DescMod") = r("Desc" + CliForLingua)
                    e.Row("DescMis") = r("MisCm")
                    e.Row("DescCol") = r("Col" + CliForLingua)
                    ' Detached means the row is still being added from the grid. Only new rows get
                    ' the type's default quantity, so re-keying an existing row keeps its
                    ' quantity.
                    If e.Row.RowState = DataRowState.Detached Then
                        e.Row("Quantita") = CSng((New CodControl(strCodControl)).QDefault)
                    End If
                    e.Row("Prezzo") = decPrezzo
                    ' Importo is reset first and then derived below according to the article type.
                    e.Row("Importo") = 0

                    ' Text rows carry no quantity or amount. The cursor stays put unless a
                    ' description is already present, in which case it moves to the last column.
                    If (New CodControl(strCodControl)).CodTesto = True Then
                        e.Row("Quantita") = 0
                        FieldIdx = 0

                        If e.Row("DescMod") IsNot System.DBNull.Value Then
                            If CType(e.Row("DescMod"), String) <> "" Then
                                FieldIdx = LASTDETAILCOL
                            End If
                        End If
                    Else

                        ' FieldIdx becomes 4 for CodImmMisure types. For CodNoQtyPrezzo types it
                        ' becomes 7 and the amount is a percentage of the current total; a
                        ' non-zero result sends the cursor to the last column instead.
                        If (New CodControl(strCodControl)).CodImmMisure = True Then
                            FieldIdx -= 1

                        ElseIf (New CodControl(strCodControl)).CodNoQtyPrezzo = True Then
                            FieldIdx += 2
                            e.Row("Importo") = ImportoPercentSuSomma(strCodControl)
                            If CDec(e.Row("Importo")) <> 0 Then
                                FieldIdx = LASTDETAILCOL 'Place cursore on Note Field
                            End If
                        Else
                            ' Ordinary articles: for example, Prezzo 12.50 and Quantita 3 give
                            ' Importo 37.50.
                            e.Row("Importo") = e.Row("Prezzo") * e.Row("Quantita")
                        End If

                    End If

                    ' Defaults for a new row only: no customer order link (ids 0), nothing
                    ' delivered yet, and the date of the current order as OrdineData.
                    If e.Row.RowState = DataRowState.Detached Then

                        e.Row("Note") = System.DBNull.Value
                        e.Row("CliID") = System.DBNull.Value
                        e.Row("QEvaso") = 0
                        e.Row("ForModID") = r("ForModID")
                        e.Row("ForMisID") = r("ForMisID")
                        e.Row("CliID") = 0
                        e.Row("OrdineID") = 0
                        e.Row("OrdineData") = drCurrent("Data")
                        e.Row("OrdineDetailID") = 0

                    End If

                    e.Row("CodControl") = strCodControl

                    e.Row("QtaMagaz") = QtaMagaz

                    With DsOrdiniFor1.OrdiniForDetail
                        AddHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End With

                    ' The cursor is moved only after the handlers are reattached, so any events
                    ' raised by moving between cells are handled normally.
                    If FieldIdx <> 0 Then
                        CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell = _
                            New DataGridCell(CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell.RowNumber, FieldIdx)
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after the value is stored, so e.Row already holds the new value. Every write back into
    ''' the row is wrapped in detaching and reattaching both handlers to avoid recursion.
    ''' </summary>
    Private Sub TblDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        If e.ProposedValue IsNot System.DBNull.Value Then

            If e.Column.ColumnName = "Quantita" Or (e.Column.ColumnName = "Prezzo" Or e.Column.ColumnName = "Importo") Then
                ' The stock indicator is recomputed only when the quantity changes and a stock
                ' figure was loaded. ImaIdx is written only when the value differs, which avoids
                ' needless row changes.
                If e.Column.ColumnName = "Quantita" AndAlso e.Row("QtaMagaz") IsNot System.DBNull.Value Then
                    If MagActive AndAlso (New Config.CodControl(CType(e.Row("CodControl"), String))).GestMagazzino Then
                        Dim semaf As Integer = GetSemaforoMagaz(e.Row("Quantita"), e.Row("QtaMagaz"))
                        If e.Row("ImaIdx") <> semaf Then
                            With DsOrdiniFor1.OrdiniForDetail
                                RemoveHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                                RemoveHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                            End With
                            e.Row("ImaIdx") = semaf
                            With DsOrdiniFor1.OrdiniForDetail
                                AddHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                                AddHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                            End With
                        End If
                    End If
                End If
                ' With a price set, Importo is always Prezzo × Quantita, even when the user edited
                ' Importo directly. With Prezzo 0, a typed amount is kept as entered.
                If e.Row("Prezzo") <> 0 Then
                    'Se il Prezzo è diverso da zero, ricalcola l'Importo
                    With DsOrdiniFor1.OrdiniForDetail
                        RemoveHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End With
                    e.Row("Importo") = e.Row("Prezzo") * e.Row("Quantita")
                    With DsOrdiniFor1.OrdiniForDetail
                        AddHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End With
                End If
            End If

            ' Example: with a negative Segno, typing 50 stores -50, and typing -50 stays -50.
            If e.Column.ColumnName = "Importo" Then
                If e.Row("Importo") <> 0 Then
                    Dim CodControl As New Config.CodControl(CType(e.Row("CodControl"), String))
                    ' A negative Segno makes an entered amount negative. The handlers are
                    ' detached so the change does not fire ColumnChanged again.
                    If CodControl.Segno < 0 Then
                        With DsOrdiniFor1.OrdiniForDetail
                            RemoveHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End With
                        e.Row("Importo") = -Math.Abs(CDec(e.Row("Importo")))
                        With DsOrdiniFor1.OrdiniForDetail
                            AddHandler .ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler .ColumnChanged, AddressOf TblDetail_ColumnChanged
                        End With
                    End If
                End If
            End If

            ' Once a description is entered on a text row, the cursor jumps to the last column.
            If e.Column.ColumnName = "DescMod" And Not e.Row("DescMod") Is System.DBNull.Value _
               AndAlso (New Config.CodControl(CType(e.Row("CodControl"), String))).CodTesto = True Then
                CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell = _
                    New DataGridCell(CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell.RowNumber, LASTDETAILCOL)
            End If

            If e.Column.ColumnName = "DescCol" AndAlso e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                'Il controllo della colonna 'Prezzo' deve passare prima di quello della Colonna 'Note'; per questo motivo i due controlli vengono separati
                CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell = _
                    New DataGridCell(CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell.RowNumber, LASTDETAILCOL)
            End If

            ' On a row still being added, entering a non-zero quantity, price or amount moves the
            ' cursor straight to the last column.
            If e.Row.RowState = DataRowState.Detached Then

                If e.Column.ColumnName = "Quantita" AndAlso e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                    'Il controllo della colonna 'Prezzo' deve passare prima di quello della Colonna 'Note'; per questo motivo i due controlli vengono separati
                    CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell = _
                        New DataGridCell(CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell.RowNumber, LASTDETAILCOL)
                End If

                If e.Column.ColumnName = "Prezzo" AndAlso e.Row("Prezzo") <> 0 Then
                    'Il controllo della colonna 'Prezzo' deve passare prima di quello della Colonna 'Note'; per questo motivo i due controlli vengono separati
                    CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell = _
                        New DataGridCell(CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell.RowNumber, LASTDETAILCOL)
                End If

                If e.Column.ColumnName = "Importo" AndAlso e.Row("Importo") <> 0 Then
                    'Il controllo della colonna 'Prezzo' deve passare prima di quello della Colonna 'Note'; per questo motivo i due controlli vengono separati
                    CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell = _
                        New DataGridCell(CType(Me.DataGridOrdiniForDetail, DataGrid).CurrentCell.RowNumber, LASTDETAILCOL)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Either date picker re-applies the whole filter.
    ''' </summary>
    Private Sub DateTimeA_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimeA.ValueChanged
        FilterChanged()
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DateTimeDa.ValueChanged
        FilterChanged()
    End Sub

    ''' <summary>
    ''' Checking the box opens the supplier picker. If it is cancelled (code 0), the method leaves
    ''' without refiltering, so the box stays checked and the previous ForFilter remains. Unchecking
    ''' clears the supplier clause.
    ''' </summary>
    Private Sub CheckFornitore_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckFornitore.CheckedChanged
        If CheckFornitore.Checked Then
            Dim Codice As Integer = 0
            If CheckFornitore.Checked Then
                Dim Q1 As New CliForQuery.CliForQ1("Elriren") With {.CliForTyp = "Fornitori"}
                CType(Q1, Form).ShowDialog()
                Codice = Q1.CliForID
                If Codice = 0 Then Exit Sub
            End If
            If Codice > 0 Then
                ForFilter = "ForID =" & Codice
            End If
        Else
            ForFilter = ""
        End If
        FilterChanged()
    End Sub

    ''' <summary>
    ''' Builds the RowFilter from OptionFilter, ForFilter and the date range, joined with AND, for
    ''' example "ForID =12 AND (Data &gt;= #..# AND Data &lt; #..#)".
    ''' </summary>
    Private Sub FilterChanged()
        Dim ft As String = OptionFilter
        If OptionFilter > "" Then
            If ForFilter > "" Then
                ft &= " AND " & ForFilter
            End If
        Else
            ft = ForFilter
        End If
        If ft > "" Then
            ft &= " AND "
        End If
        ' RowFilter reads #...# date literals month first, so the date must not be formatted in
        ' the local culture. The upper bound is the day after DateTimeA, compared with <. For
        ' example, with A set to day N, the test is Data < midnight of day N+1.
        ft &= "(Data >= #" & DateTimeDa.Value.ToString("d", ciEnUs) & "# AND Data < #" & DateTimeA.Value.AddDays(1).ToString("d", ciEnUs) & "#)"

        DataViewOrdiniFor.RowFilter = ft
        ' When orders match, the last one is selected. When none match, the detail rows of the
        ' previous selection are cleared so they are not left on screen.
        If DataViewOrdiniFor.Count > 0 Then
            bmTblMain.Position = bmTblMain.Count - 1 'Position on Last Record
        Else
            DsOrdiniFor1.OrdiniForDetail.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns {Gruppo, CodControl} of the model joined with its article type, or two empty strings
    ''' when the model does not exist or the query fails. On failure the error is shown in a message
    ''' box. If several rows match, the last one read wins.
    ''' </summary>
    Private Function GetDatiModello(ByVal ModID As String) As String()

        Dim ret(1) As String
        ret(0) = ""
        ret(1) = ""

        Dim myConnection As New SqlConnection
        myConnection.ConnectionString = SqlConn.ConnectionString

        Dim myCommand As New SqlCommand
        myCommand.Connection = myConnection
        myCommand.CommandText = "SELECT dbo.Modelli.Gruppo, dbo.Modelli.ForID, dbo.TabArtTipi.CodControl FROM dbo.Modelli INNER JOIN " + _
                                "dbo.TabArtTipi ON dbo.Modelli.Tipo = dbo.TabArtTipi.ID WHERE (dbo.Modelli.ID = @ModID)"
        myCommand.Parameters.AddWithValue("@ModID", ModID)

        Try
            myConnection.Open()
            Dim myReader As SqlDataReader = myCommand.ExecuteReader()
            While myReader.Read()
                ret(0) = myReader("Gruppo")
                ret(1) = myReader("CodControl")
            End While
            myReader.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConnection.Close()
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Appends a key WHERE clause and its parameters to the shared select command, fills SelArt,
    ''' then restores the original text and removes the parameters so later uses of the command
    ''' start unchanged. Fill merges the result into the existing cached rows.
    ''' </summary>
    Private Sub ReadArtDetail(ByVal ArtDetailKey() As Object)

        Dim selCommand As String = SqlSelectCommand13.CommandText

        SqlSelectCommand13.CommandText += " WHERE (ModID=@ModID) AND (MisID=@MisID) AND (ColID=@ColID)"
        SqlSelectCommand13.Parameters.AddWithValue("@ModID", CType(ArtDetailKey(0), String))
        SqlSelectCommand13.Parameters.AddWithValue("@MisID", CType(ArtDetailKey(1), String))
        SqlSelectCommand13.Parameters.AddWithValue("@ColID", CType(ArtDetailKey(2), String))

        daSelArt.Fill(DsOrdini1.SelArt)
        SqlSelectCommand13.CommandText = selCommand
        SqlSelectCommand13.Parameters.RemoveAt("@ModID")
        SqlSelectCommand13.Parameters.RemoveAt("@MisID")
        SqlSelectCommand13.Parameters.RemoveAt("@ColID")

    End Sub

    ''' <summary>
    ''' Returns QIn - QOut for the article in warehouse 'MAIN', or -999 when there is no stock row.
    ''' ArtDetail is read by position 0 to 2, as keysTest is laid out.
    ''' </summary>
    Private Function GetQtaMagazzino(ByVal ArtDetail) As Single

        GetQtaMagazzino = -999

        Dim sqlString As String = "SELECT QIn, QOut FROM ArtMagaz WHERE ModID = @ModID" + _
                                  " AND MisID = @MisID" + _
                                  " AND ColID = @ColID" + _
                                  " AND MagID = 'MAIN'"

        Dim sqlCom As New SqlCommand(sqlString, SqlConn)
        sqlCom.Parameters.AddWithValue("@ModID", CStr(ArtDetail(0)))
        sqlCom.Parameters.AddWithValue("@MisID", CStr(ArtDetail(1)))
        sqlCom.Parameters.AddWithValue("@ColID", CStr(ArtDetail(2)))
        ' Uses the form's shared SqlConn, so it must be closed when this is called; it is closed
        ' again at the end.
        SqlConn.Open()
        Dim dr As SqlDataReader = sqlCom.ExecuteReader(CommandBehavior.SingleRow)
        dr.Read()
        If dr.HasRows Then
            GetQtaMagazzino = CSng(dr("QIn")) - CSng(dr("QOut"))
        End If
        dr.Close()
        SqlConn.Close()

    End Function

    ''' <summary>
    ''' Maps the ordered quantity against stock. For example, with 8 in stock: quantity 5 gives 1,
    ''' quantity 10 gives 2, and with 0 in stock any positive quantity gives 3. A zero quantity or
    ''' negative stock, including -999, gives 4.
    ''' </summary>
    Private Function GetSemaforoMagaz(ByVal Quantita As Single, ByVal QtaMagaz As Single) As Integer

        GetSemaforoMagaz = 0
        If Quantita > 0 And QtaMagaz >= 0 Then
            If Quantita <= QtaMagaz Then
                Return 1
            ElseIf Quantita > QtaMagaz AndAlso QtaMagaz > 0 Then
                Return 2
            Else
                Return 3
            End If
        Else
            Return 4
        End If

    End Function

    ''' <summary>
    ''' Returns PercentSuSomma percent of the current detail total, signed by Segno (0 is treated as
    ''' 1), or 0 when no percentage is set. Example: total 123.40, 10%, Segno -1 gives -12.34. With
    ''' ArrotondAUnita set, 123.40 - 12.34 = 111.06 is rounded to 111, so -12.40 is returned.
    ''' Rounding a midpoint goes to the even unit.
    ''' </summary>
    Private Function ImportoPercentSuSomma(ByVal CodControl As String) As Decimal

        ImportoPercentSuSomma = 0
        Dim CodControlX As New Config.CodControl(CodControl)
        Dim PercSum As Decimal = CodControlX.PercentSuSomma
        If PercSum <> 0 Then
            ' A row still being added is not in Rows, so it does not count toward this total. The
            ' call also updates Totale on the current order without refreshing the label.
            Dim Somma As Decimal = Totali(False, Nothing)
            Dim Segno As Decimal = CodControlX.Segno
            If Segno = 0 Then
                Segno = 1
            End If
            Dim ImpoPercSuSomma As Decimal = Somma * PercSum / 100 * Segno
            If CodControlX.ArrotondAUnita Then
                Dim mySomma As Decimal = Somma + ImpoPercSuSomma
                ImportoPercentSuSomma = ImpoPercSuSomma - (mySomma - Round(mySomma, 0))
            Else
                ImportoPercentSuSomma = ImpoPercSuSomma
            End If
        End If

    End Function

    ''' <summary>
    ''' After a delete, the total is refreshed and ToolBarButton1 is enabled only while detail rows
    ''' remain.
    ''' </summary>
    Private Sub TblDetail_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True, Nothing)
        If BindingContext(DsOrdiniFor1.OrdiniForDetail).Count > 0 Then
            ToolBarButton1.Enabled = True
        Else
            ToolBarButton1.Enabled = False
        End If
    End Sub

    Private Sub TblDetail_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        If e.Action = DataRowAction.Add Then '--- this event happens also at Endedit of row, not only Add
            Totali(True, Nothing)
            ToolBarButton1.Enabled = True
        Else
            ' On changes other than Add, the button can only be turned on here, never off.
            Totali(True, Nothing)
            If BindingContext(DsOrdiniFor1.OrdiniForDetail).Count > 0 Then
                ToolBarButton1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums Importo over all non-deleted detail rows, stores the sum in Totale of the current order
    ''' and, if display is set, shows it formatted with FormatPrezziTot. DetachedRow lets a caller
    ''' include a row not yet added to the table.
    ''' </summary>
    Private Function Totali(ByVal display As Boolean, ByVal DetachedRow As System.Data.DataRow) As Decimal

        Dim Somma As Decimal = 0

        For Each row As DataRow In DsOrdiniFor1.OrdiniForDetail.Rows
            If row.RowState <> DataRowState.Deleted Then
                Somma += row("Importo")
            End If
        Next
        ' A row RowChanged reports as added is already among the rows above and is not counted twice.
        If DetachedRow IsNot Nothing AndAlso DetachedRow.RowState = DataRowState.Detached Then
            Somma += DetachedRow("Importo")
        End If
        Dim DRV As DataRowView = CType(bmTblMain.Current, DataRowView)
        Dim DR As DataRow = DRV.Row
        If DR IsNot Nothing Then
            DR("Totale") = Somma
        End If
        If display Then
            labTotaleOrdine.Text = (Somma.ToString(FormatPrezziTot))
        End If
        Return Somma

    End Function

    ''' <summary>
    ''' Returns True when either table has rows flagged with RowError, showing one message for each
    ''' table that has them, so both messages can appear.
    ''' </summary>
    Private Function TblsError() As Boolean

        TblsError = False
        If DsOrdiniFor1.OrdiniFor.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInOrdini, BelvevikMsg.ErrInOrdini, _
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
            TblsError = True
        End If

        If DsOrdiniFor1.OrdiniForDetail.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInOrdiniDetail, BelvevikMsg.ErrInOrdiniDetailCaption, _
                       MessageBoxButtons.OK, MessageBoxIcon.Error)
            TblsError = True
        End If

    End Function

#End Region

End Class
