' Maintains the document form's detail lines, totals and list filter. When a detail cell changes,
' the column handlers recalculate the line amount from price, discount and quantity, force the
' sign the line's code asks for, and turn a typed dimension string into a quantity. Every write
' made from inside a handler detaches both column handlers first, so the write does not re-enter
' them. Row changes and deletions call Totali, which updates the total label, DocImporto and the
' PartiCli share amounts. The radio buttons, client check and date pickers each set part of a row
' filter that FilterChanged joins and applies to DataViewBolle.
Imports System.Globalization.CultureInfo
Imports System.Data.SqlClient
Imports ClientiFornitori
Imports Config
Imports VariabiliGlobali
Imports TabVendite
Imports GetPrezzi
Imports Ordini
Imports QueriesTableAdapters
Imports DocDataNumLibero
Imports CliForQuery
Imports ControlsDorribex
Imports SelGenericDoc
Imports UpdateMagaz
Imports StampaEtichette
Imports Impostazioni
Imports PDFCreator.ComWrapper.[Interop]
Imports EmailPdfDoc
Imports PackageList

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed to the client/supplier query dialog when it is created in
    ''' CheckCliente_CheckedChanged.
    ''' </summary>
    Private Const PKGNAME As String = "Elriren"
    ''' <summary>
    ''' Grid column index the detail cursor jumps to once a line has enough data to be complete.
    ''' </summary>
    Private Const LASTDETAILCOL As Integer = 11
    Private VarCulture As String
    ''' <summary>
    ''' Passed as the last argument to ChkNumDataLibero when the document number is validated.
    ''' </summary>
    Private FattProgUnivoco As Boolean
    ''' <summary>
    ''' Format string used to show the document total in labTotaleBolla.
    ''' </summary>
    Private FormatPrezziTot As String
    ''' <summary>
    ''' Only the value "PRETRASP" turns on document number validation in txbDocNum_Validating.
    ''' </summary>
    Private TipoBollaID As String

    ''' <summary>
    ''' Binding manager of the document list: its current row supplies CliID and PoolCliID to Totali
    ''' and the row checked on number validation, and FilterChanged moves it to the last row.
    ''' </summary>
    Private bmTblMain As BindingManagerBase

    ''' <summary>
    ''' When set, Totali tracks percentage lines separately for the pool client, and the client
    ''' dialog offers the pool query.
    ''' </summary>
    Private IsDistributor As Boolean
    ''' <summary>
    ''' Factor applied to the document total before it is written as the document client's share in
    ''' PartiCli.
    ''' </summary>
    Private CambioPerDiffValutaListe As Decimal
    ''' <summary>
    ''' When false, the document list also hides rows whose Preparato is not 0.
    ''' </summary>
    Private IsPwdCli As Boolean
    ''' <summary>
    ''' Last total computed by Totali, whether or not it was displayed.
    ''' </summary>
    Private DocImporto As Decimal

#Region " WindowsForm Generated Code "
    Friend WithEvents DataViewBolle As System.Data.DataView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents labDocTipo As System.Windows.Forms.Label
    Friend WithEvents txbDocNum As System.Windows.Forms.TextBox
#End Region


    ''' <summary>
    ''' Runs after a detail cell is committed and derives dependent cells: Importo from Prezzo,
    ''' Sconto and Quantita; the Importo sign; quantity from a dimension string in DescCol; and the
    ''' grid cursor position.
    ''' </summary>
    Private Sub TblDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        IsSkipToField = False
        ' A cleared cell triggers no recalculation and leaves the other cells as they are.
        If e.ProposedValue Is DBNull.Value Then Exit Sub

        If e.Column.ColumnName = "Quantita" Or e.Column.ColumnName = "Prezzo" Or e.Column.ColumnName = "Importo" Or e.Column.ColumnName = "Sconto" Then
            'qty attrb 1 se cod tipo prevede senza q.ta e prezzo
            If e.Column.ColumnName = "Quantita" AndAlso New CodControl(e.Row.Item("CodControl")).CodNoQtyPrezzo AndAlso e.ProposedValue <> 1 Then
                ' Both handlers are detached so forcing Quantita to 1 does not run this method
                ' again while it is still in progress.
                RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
                RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
                e.Row.Item("Quantita") = 1
                AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
                AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            End If
            ' With a zero price nothing is recalculated, so an amount typed by hand is kept.
            If e.Row("Prezzo") <> 0 Then

                RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
                RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
                ' Sconto is a fraction: Prezzo 10, Sconto 0.15 and Quantita 3 give 10 * 0.85 * 3 =
                ' 25.5, stored as 25.50.
                e.Row.Item("Importo") = Math.Round(e.Row("Prezzo") * (1 - e.Row("Sconto")) * CDbl(e.Row("Quantita")), 2)
                AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
                AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            End If
        End If

        'in uscita il segno su importo ripristinato al segno positivo
        If e.Column.ColumnName = "Importo" AndAlso e.Row("Importo") <> 0 AndAlso New CodControl(e.Row.Item("CodControl")).Segno < 0 Then
            ' This only runs when Importo itself was edited. With a nonzero price, that edit has
            ' just been replaced by the recalculated value above. The amount is made negative,
            ' whatever sign was typed; the handlers stay detached so this does not run again.
            RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            ' For example 12.30 becomes -12.30, while -5 stays -5.
            e.Row.Item("Importo") = -Math.Abs(CDec(e.Row.Item("Importo")))
            AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
            AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
        End If

        ' A DescCol of "-" marks a dimension entry already turned into a quantity; the handler
        ' writes "-" back below, so the same entry is not parsed twice.
        If e.Column.ColumnName = "DescCol" AndAlso e.Row("DescCol") <> "-" AndAlso New CodControl(e.Row.Item("CodControl")).CodImmMisure Then
            'qty -> MQ
            Dim res() As String = CalcolaMQ(e.Row("DescCol"))
            ' On any parse error CalcolaMQ returns "0", so qty is 0 and the row is left as it was.
            Dim qty As Single = Single.Parse(res(0))

            If qty <> 0 Then
                RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
                RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
                Dim strPrefixDesc As String
                ' Only the text before the first colon is kept, so an earlier dimension suffix is
                ' replaced rather than stacked: "Pine: 10*20*30 CM, 5Stk." keeps "Pine".
                If e.Row(DescFldName).IndexOf(":") > -1 Then
                    strPrefixDesc = e.Row(DescFldName).Substring(0, e.Row(DescFldName).IndexOf(":"))
                Else
                    strPrefixDesc = e.Row(DescFldName)
                End If
                e.Row(DescFldName) = strPrefixDesc & ": " & res(1)
                e.Row.Item("DescCol") = "-"
                e.Row.Item("Quantita") = qty
                ' The amount is recalculated here by hand because the handlers are detached and
                ' the new quantity would not otherwise update it.
                e.Row.Item("Importo") = Math.Round(e.Row("Prezzo") * (1 - e.Row("Sconto")) * CDbl(e.Row("Quantita")), 2)
                AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf Me.TblDetail_ColumnChanging
                AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf Me.TblDetail_ColumnChanged
            End If
        End If

        ' Once quantity and price are both set, the cursor jumps to the last column so the user
        ' can skip the cells in between.
        If e.Column.ColumnName = "DescCol" AndAlso e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
            DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, Me.LASTDETAILCOL)
        End If

        ' A detached row is a new line still being typed into the grid and not yet added to the
        ' table; for it, a completed quantity, price or amount also moves the cursor to the last
        ' column.
        If e.Row.RowState = DataRowState.Detached Then
            If e.Column.ColumnName = "Quantita" AndAlso e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, Me.LASTDETAILCOL)
            End If
            If e.Column.ColumnName = "Prezzo" AndAlso e.Row("Prezzo") <> 0 Then
                DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, Me.LASTDETAILCOL)
            End If
            If e.Column.ColumnName = "Importo" AndAlso e.Row("Importo") <> 0 Then
                DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, Me.LASTDETAILCOL)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the amount of a percentage line whose code has a nonzero PercentSuSomma, computed on
    ''' the current total; any other code gives 0.
    ''' </summary>
    Private Function ImportoPercentSuSomma(ByVal CodControl As String) As Decimal
        ImportoPercentSuSomma = 0
        Dim PercentSuSomma As Decimal = New CodControl(CodControl).PercentSuSomma
        If PercentSuSomma = 0 Then Exit Function

        ' Passing False computes the total without updating the label.
        Dim Totale As Decimal = Me.Totali(False)
        Dim Segno As Decimal = New CodControl(CodControl).Segno
        ' A Segno of 0 is treated as positive.
        If Segno = 0 Then Segno = 1
        Dim ToFind As Decimal = (((Totale * PercentSuSomma) / 100) * Segno)

        ' With rounding on, the amount is adjusted so the new total lands on a whole unit: Totale
        ' 1234.56, 10 %, Segno -1 gives ToFind -123.456, newTot 1111.104, rounded 1111, result
        ' -123.56, and 1234.56 - 123.56 = 1111.00.
        If New CodControl(CodControl).ArrotondAUnita Then
            Dim newTot As Decimal = Totale + ToFind
            ImportoPercentSuSomma = ToFind - (newTot - (Math.Round(newTot, 0)))
        Else
            ImportoPercentSuSomma = ToFind
        End If

    End Function

    ''' <summary>
    ''' Parses "a*b*c*n" into the product of the four numbers divided by 1,000,000, returned as text
    ''' in result(0), with a readable "a*b*c CM, nStk." form in result(1).
    ''' </summary>
    Private Function CalcolaMQ(ByVal StrMisure As String) As String()
        Dim result(1) As String
        result(0) = "0"
        result(1) = ""
        Dim HasErr As Boolean = False
        ' Anything other than exactly four parts is an error; "100*50*20*10" gives 1,000,000 /
        ' 1,000,000 = 1.
        Dim StrSplit() As String = StrMisure.Split("*")
        Dim ArrMisure(3) As Single
        Dim qty As Single = 0
        If StrSplit.Length = 4 Then
            For t As Integer = 0 To StrSplit.Length - 1
                If IsNumeric(StrSplit(t)) Then
                    ArrMisure(t) = CType(StrSplit(t), Single)
                Else
                    ' A non-numeric part leaves its slot at 0, so the product, and with it
                    ' result(0), comes out as 0.
                    HasErr = True
                End If
            Next
            qty = (ArrMisure(0) * ArrMisure(1) * ArrMisure(2) * ArrMisure(3)) / 1000000
            result(0) = qty.ToString
            result(1) = ArrMisure(0).ToString & "*" & ArrMisure(1).ToString & "*" & ArrMisure(2).ToString & " CM, " & ArrMisure(3).ToString & "Stk."
        Else
            HasErr = True
        End If
        If HasErr Then
            ' The text is split on "|" into message body and caption; the warning shows once for
            ' any error.
            Dim strErrMsgGerman() As String = ("Fehler in der Massangabe: " & StrMisure & vbCrLf & "Erforderte Einagbe: Höhe * Breite * Tiefe (in CM) * Stückzahl|Holzbearbeitung: Massangabe").Split("|")
            MessageBox.Show(strErrMsgGerman(0), strErrMsgGerman(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Looks up a model's Gruppo and the CodControl of its type on a separate connection built from
    ''' SqlConn's connection string; if no row is found both entries stay empty, and if several rows
    ''' are found the last one wins.
    ''' </summary>
    Private Function GetDatiModello(ByVal ModID As String) As String()
        Dim result(1) As String
        result(0) = ""
        result(1) = ""
        Dim OwnSqlConn As New SqlConnection
        OwnSqlConn.ConnectionString = SqlConn.ConnectionString
        Dim cmd As New SqlCommand
        cmd.Connection = OwnSqlConn
        cmd.CommandText = "SELECT dbo.Modelli.Gruppo, dbo.Modelli.ForID, dbo.TabArtTipi.CodControl FROM dbo.Modelli INNER JOIN dbo.TabArtTipi ON dbo.Modelli.Tipo = dbo.TabArtTipi.ID WHERE (dbo.Modelli.ID = @ModID)"
        ' A null ModID is passed as an empty string, not as a database null.
        cmd.Parameters.AddWithValue("@ModID", If(ModID, ""))
        Try
            OwnSqlConn.Open()

            Dim SqlRead As SqlDataReader = cmd.ExecuteReader()
            While SqlRead.Read
                result(0) = CType(SqlRead("Gruppo"), String)
                result(1) = CType(SqlRead("CodControl"), String)
            End While
            SqlRead.Close()

        Catch ex As Exception
            ' On a database error the message is shown and whatever was read so far is returned.
            MsgBox(ex.Message)
        Finally
            OwnSqlConn.Close()
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Loads the article detail rows for the key (ModID, MisID, ColID) into SelArt through the
    ''' shared select command.
    ''' </summary>
    Private Sub ReadArtDetail(ByVal ArtDetailKey() As Object)
        Dim oldCommandText As String = SqlSelectCommand11.CommandText
        ' The filter is appended to the shared command text; the Finally block removes the
        ' parameters and restores the text, so the next call starts from the same base query.
        SqlSelectCommand11.CommandText &= " WHERE (ModID=@ModID) AND (MisID=@MisID) AND (ColID=@ColID)"
        SqlSelectCommand11.Parameters.AddWithValue("@ModID", If(CType(ArtDetailKey(0), String), ""))
        SqlSelectCommand11.Parameters.AddWithValue("@MisID", If(CType(ArtDetailKey(1), String), ""))
        SqlSelectCommand11.Parameters.AddWithValue("@ColID", If(CType(ArtDetailKey(2), String), ""))
        Try
            ' Fill adds rows to SelArt as it stands; the table is not cleared first.
            daSelArt.Fill(DsBolle1.SelArt)
        Finally
            SqlSelectCommand11.Parameters.RemoveAt("@ModID")
            SqlSelectCommand11.Parameters.RemoveAt("@MisID")
            SqlSelectCommand11.Parameters.RemoveAt("@ColID")
            SqlSelectCommand11.CommandText = oldCommandText
        End Try
    End Sub

    ''' <summary>
    ''' Any deleted detail row refreshes the displayed total.
    ''' </summary>
    Private Sub TblDetail_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True)
    End Sub

    ''' <summary>
    ''' Any changed detail row refreshes the displayed total.
    ''' </summary>
    Private Sub TblDetail_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True)
    End Sub

    ''' <summary>
    ''' Sums Importo over the detail view, updates DocImporto, the toolbar button and optionally the
    ''' total label, and writes the share amounts into PartiCli.
    ''' </summary>
    Private Function Totali(ByVal display As Boolean) As Decimal
        Dim Tot As Decimal = 0
        Dim TotDistributor As Decimal = 0
        If Me.BindingContext.Item(Me.DataViewDetail).Count > 0 Then
            For Each Rowvw As DataRowView In Me.DataViewDetail
                ' Rows with a null amount add nothing.
                If Rowvw.Item("Importo") IsNot DBNull.Value Then Tot += Rowvw.Item("Importo")
                If Me.IsDistributor AndAlso Rowvw.Item("Importo") IsNot DBNull.Value AndAlso Rowvw.Item("CodControl") IsNot DBNull.Value AndAlso New CodControl(Rowvw.Item("CodControl")).PercentSuSomma <> 0 Then TotDistributor += (Rowvw.Item("Importo") * -1)
            Next
            If DsBolle1.PartiCli.Rows.Count > 0 Then
                Dim boolPool As Boolean = True
                Dim curTbl As DataRow = CType(bmTblMain.Current, DataRowView).Row
                For Each CliPart As DataRow In DsBolle1.PartiCli.Rows
                    If CliPart.Item("CliForID") = curTbl.Item("CliID") Then
                        ' The document client's row takes the total converted by
                        ' CambioPerDiffValutaListe.
                        CliPart.Item("Importo3") = Tot * CambioPerDiffValutaListe
                        If Me.IsPRECASH Then CliPart.Item("Importo1") = Tot * CambioPerDiffValutaListe
                    End If
                    If CliPart.Item("CliForID") = curTbl.Item("PoolCliID") Then
                        ' The first PartiCli row matching the pool client gets the positive
                        ' amount; any later match gets it negated.
                        If boolPool Then
                            boolPool = False
                            CliPart.Item("Importo3") = Tot + TotDistributor
                        Else
                            CliPart.Item("Importo3") = (Tot + TotDistributor) * (-1)
                        End If
                    End If
                Next
            End If
            ' The button is usable only when the document has detail lines.
            Me.ToolBarButton1.Enabled = True
        Else
            Me.ToolBarButton1.Enabled = False
        End If
        Me.DocImporto = Tot
        If display Then
            Me.labTotaleBolla.Text = Tot.ToString(FormatPrezziTot)
        End If
        Return Tot
    End Function

    ''' <summary>
    ''' On mouse move, picks a tooltip for the detail cell under the pointer and remembers the
    ''' hovered row in HitRow.
    ''' </summary>
    Private Sub ToolTip_DataGridBolleDetail(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridBolleDetail.MouseMove
        Dim myDataGrid As SimoDataGrid = CType(sender, SimoDataGrid)
        Dim myHitTest As DataGrid.HitTestInfo
        myHitTest = myDataGrid.HitTest(e.X, e.Y)
        Dim myCurrencyManager As CurrencyManager = Me.BindingContext.Item(myDataGrid.DataSource, myDataGrid.DataMember)
        Dim ToolTipString As String = ""
        ' Limiting the row to the currency manager's count excludes the empty new-row line at the
        ' bottom of the grid.
        If myHitTest.Type = DataGrid.HitTestType.Cell AndAlso myHitTest.Row < myCurrencyManager.Count Then
            Dim isDimMQ As Boolean = False
            Dim curRowVw As DataRowView
            ' The dimension mode is judged on the grid's current row, while the other text below
            ' is taken from the hovered row.
            curRowVw = myCurrencyManager.Current
            If curRowVw.Item("CodControl") IsNot DBNull.Value AndAlso New CodControl(curRowVw.Item("CodControl")).CodImmMisure Then isDimMQ = True
            ' Columns 3 to 6 show either entry help for dimension codes or the text of columns 3,
            ' 4 and 5 joined with spaces.
            If myHitTest.Column >= 3 And myHitTest.Column <= 6 Then
                If isDimMQ Then
                    ToolTipString = "wenn Sie die Menge(in MQ) von den Massen und der Anzahl der Holzblöcke berechnet haben wollen," & vbCrLf & "so tippen Sie in der Spalte (HM) links der Menge: 'Länge * Breite * Höhe * Stückzahl' ein!" & vbCrLf & "Angaben in Zentimeter! Z.B.: '12,5*14,3*33*100'"
                Else
                    ToolTipString = myDataGrid.Item(myHitTest.Row, 3) & " " & myDataGrid.Item(myHitTest.Row, 4) & " " & myDataGrid.Item(myHitTest.Row, 5)
                End If
            End If
            Me.HitRow = myHitTest.Row

        End If
        ' An empty text turns the tooltip off rather than showing an empty box.
        If ToolTipString <> "" Then
            Me.SetToolTipChanged(Me.ToolTip1, DataGridBolleDetail, ToolTipString)
            ToolTip1.Active = True
        Else
            ToolTip1.Active = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the tooltip only when its text differs, so repeated mouse moves over the same cell do
    ''' not reset it.
    ''' </summary>
    Private Sub SetToolTipChanged(ByVal MyToolTyp As ToolTip, ByVal MyControl As System.Windows.Forms.Control, ByVal Msg As String)
        If (String.Compare(MyToolTyp.GetToolTip(MyControl), Msg) = 0) Then
        Else
            MyToolTyp.SetToolTip(MyControl, Msg)
        End If
    End Sub

    Private Sub RadioAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked; only the one becoming checked
        ' applies its filter.
        If Me.RadioAll.Checked Then
            Me.OptionFilter = ""
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If Me.RadioDaEvadere.Checked Then
            ' Shows only documents whose FatturaID is 0.
            Me.OptionFilter = "FatturaID = 0"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioEvaso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioEvaso.CheckedChanged
        If Me.RadioEvaso.Checked Then
            ' Shows only documents whose FatturaID is nonzero.
            Me.OptionFilter = "FatturaID <> 0"
            FilterChanged()
        End If
    End Sub

    ''' <summary>
    ''' Either date picker change reapplies the whole filter.
    ''' </summary>
    Private Sub DateTimeA_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeA.ValueChanged
        FilterChanged()
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeDa.ValueChanged
        FilterChanged()
    End Sub

    ''' <summary>
    ''' Checking opens the client dialog and filters the list by the chosen client; unchecking drops
    ''' the client filter.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        If Me.CheckCliente.Checked Then
            Dim id As Integer = 0
            Dim DistribID As Integer
            If Me.CheckCliente.Checked Then
                Dim dialogoQueryCliFor As New CliForQ1(PKGNAME)
                dialogoQueryCliFor.ChkLingua = True
                dialogoQueryCliFor.ChkListino = True
                dialogoQueryCliFor.ShowQueryPoolCli = Me.QueryPoolCli Or Me.IsDistributor
                dialogoQueryCliFor.ShowDialog()
                id = dialogoQueryCliFor.CliForID
                ' If the dialog returns no client, the method exits before FilterChanged and the
                ' check box stays checked.
                If id = Nothing Then Exit Sub
                DistribID = dialogoQueryCliFor.DistributorID
            End If
            If id > 0 Then
                ' A nonzero DistribID filters on the pool client column instead of the document
                ' client.
                If DistribID Then
                    Me.CliFilter = "PoolCliID =" & id
                Else
                    Me.CliFilter = "CliID =" & id
                End If
                ' The start date is moved to a fixed early date so all of that client's documents
                ' are listed.
                Me.DateTimeDa.Value = CType("#1/1/1980#", Date)
            End If
        Else
            Me.CliFilter = ""
            ' On uncheck, the start date goes back to today minus DocEditPeriodo days, but only if
            ' it still holds the fixed early date set above.
            If Me.DateTimeDa.Value = CType("#1/1/1980#", Date) Then Me.DateTimeDa.Value = Date.Now.AddDays(Me.DocEditPeriodo * -1)
        End If
        FilterChanged()
    End Sub

    ''' <summary>
    ''' Joins the status filter, the client filter and the date range with AND and applies them to
    ''' the document list.
    ''' </summary>
    Private Sub FilterChanged()
        Dim FilterStr As String = Me.OptionFilter
        ' A string compared > "" is true exactly when it is not empty; "FatturaID = 0" and "CliID
        ' =42" give "FatturaID = 0 AND CliID =42 AND (Data ...)".
        If Me.OptionFilter > "" Then
            If Me.CliFilter > "" Then FilterStr &= " AND " & Me.CliFilter
        Else
            FilterStr = Me.CliFilter
        End If
        If FilterStr > "" Then FilterStr &= " AND "
        ' Dates are written as M/d/yyyy, the form DataView expressions read inside #...#. The end
        ' bound is midnight of the day after DateTimeA, excluded, so the whole last day is included.
        FilterStr &= "(Data >= #" & Me.DateTimeDa.Value.ToString("d", ciEnUs) & "# AND Data < #" & Me.DateTimeA.Value.AddDays(1).ToString("d", ciEnUs) & "#)"

        If Me.IsPwdCli Then
            DataViewBolle.RowFilter = FilterStr
        Else
            DataViewBolle.RowFilter = FilterStr & " AND (Preparato = 0)"
        End If
        ' The binding manager is handed to Clamp after the filter has changed the list and before
        ' its position is set.
        MonoCompat.CurrencyManagerReset.Clamp(bmTblMain)
        If Me.DataViewBolle.Count > 0 Then
            ' The last matching document becomes current.
            Me.bmTblMain.Position = bmTblMain.Count - 1
        Else
            ' With no matching document the detail table is emptied so no stale lines remain on
            ' screen.
            Me.DsBolle1.BolleDetail.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Fills PoolCliDesc and PoolCliListino for each document row with a nonzero PoolCliID,
    ''' querying each client once and caching found clients in a Hashtable as "name|listino".
    ''' </summary>
    Private Sub LoadPoolCliInfo(ByVal TblDocument As DataTable)
        Cursor.Current = Cursors.WaitCursor
        Dim CliListHt As New Hashtable
        Dim CliInfo(1) As String
        Dim sqlText As String = "SELECT RagioneSoc, Listino FROM Clienti WHERE (ID = @ID)"
        Dim cmd As New SqlClient.SqlCommand(sqlText, Me.SqlConn)
        cmd.Parameters.Add("@ID", SqlDbType.Int)
        Dim rd As SqlClient.SqlDataReader
        Try
            'Disabilito il gestore degli eventi durante l'UPDATE 
            RemoveHandler DsBolle1.Bolle.ColumnChanged, AddressOf Me.TblMain_ColumnChanged
            ' The shared SqlConn is opened here and closed in the Finally block, even on error.
            SqlConn.Open()
            For Each riga As DataRow In TblDocument.Rows
                If riga.Item("PoolCliID") IsNot DBNull.Value Then
                    If riga.Item("PoolCliID") <> 0 Then
                        Dim cliID As Integer = riga.Item("PoolCliID")
                        If CliListHt.Item(cliID) IsNot Nothing Then
                            ' Cached clients skip the query; clients not found are not cached and
                            ' are queried again for each row.
                            CliInfo = CStr(CliListHt.Item(cliID)).Split("|")
                        Else
                            cmd.Parameters.Item(0).Value = cliID
                            rd = cmd.ExecuteReader(CommandBehavior.SingleRow)
                            rd.Read()
                            If rd.HasRows Then
                                CliInfo(0) = rd.Item("RagioneSoc")
                                CliInfo(1) = ""
                                If rd.Item("Listino") IsNot DBNull.Value Then CliInfo(1) = rd.Item("Listino")
                                CliListHt.Add(cliID, CliInfo(0) & "|" & CliInfo(1))
                            Else
                                CliInfo(0) = ""
                                CliInfo(1) = ""
                            End If
                            rd.Close()
                        End If
                        ' A client not found still gets "id - " as its description.
                        riga.Item("PoolCliDesc") = cliID & " - " & CliInfo(0)
                        ' An empty listino leaves the row's existing PoolCliListino value
                        ' untouched.
                        If CliInfo(1) <> "" Then riga.Item("PoolCliListino") = CliInfo(1)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            AddHandler DsBolle1.Bolle.ColumnChanged, AddressOf Me.TblMain_ColumnChanged
            Me.SqlConn.Close()
            CliListHt = Nothing
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Validates the typed number against the document date through DocDataNumLibero, and only for
    ''' "PRETRASP" documents.
    ''' </summary>
    Private Sub txbDocNum_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txbDocNum.Validating
        If Me.TipoBollaID = "PRETRASP" Then
            If IsNumeric(txbDocNum.Text) Then
                Dim curRow As DataRow = CType(bmTblMain.Current, DataRowView).Row
                'Controllo numero(ogni anno)/data fattura
                Dim DocDataNumLiberoChk As New DocDataNumLibero.DocDataNumLibero(SqlConn.ConnectionString, "Bolle")
                DocDataNumLiberoChk.VarCulture = Me.VarCulture
                DocDataNumLiberoChk.DescDocumento = labDocTipo.Text
                Select Case DocDataNumLiberoChk.ChkNumDataLibero(curRow.RowState, CInt(txbDocNum.Text), CDate(txbDocData.Text), "", True, Me.FattProgUnivoco)
                    ' 0 means no problem; 1 rejects the number, keeps focus and restores the
                    ' stored number; 2 to 4 put the message on the date box and accept the number.
                    Case 0
                        Me.ErrorProvider1.SetError(txbDocNum, "")
                    Case 1
                        e.Cancel = True
                        Me.ErrorProvider1.SetError(txbDocNum, DocDataNumLiberoChk.ErrMessage)
                        txbDocNum.Text = curRow.Item("Numero")
                    Case 2
                        Me.ErrorProvider1.SetError(txbDocData, DocDataNumLiberoChk.ErrMessage)
                        Me.ErrorProvider1.SetError(txbDocNum, "")
                    Case 3
                        Me.ErrorProvider1.SetError(txbDocData, DocDataNumLiberoChk.ErrMessage)
                        Me.ErrorProvider1.SetError(txbDocNum, "")
                    Case 4
                        Me.ErrorProvider1.SetError(txbDocData, DocDataNumLiberoChk.ErrMessage)
                        Me.ErrorProvider1.SetError(txbDocNum, "")
                End Select
                ' A warning is shown on the number box next to the error text, whatever the result
                ' code was.
                If DocDataNumLiberoChk.WarnMessage > "" Then
                    Me.ErrorProvider1.SetError(txbDocNum, DocDataNumLiberoChk.ErrMessage & " " & DocDataNumLiberoChk.WarnMessage)
                End If
            Else
                ' A non-numeric number keeps focus in the box without showing an error.
                e.Cancel = True
            End If
        End If
    End Sub

End Class
