' Keeps an order form's detail grid consistent while lines are edited. It recomputes line amounts,
' forces quantities and signs, and converts typed dimensions into quantities, using per-code flags
' read from Config.CodControl. It refreshes the order total and the save button, and filters the
' order list by status, client and date range. Helper functions query SQL Server for model,
' article-detail, stock and pool-client data. Every write the ColumnChanged handler makes into the
' detail row is wrapped in RemoveHandler/AddHandler for both ColumnChanging and ColumnChanged, so
' its own writes do not run these handlers again.
Imports System.Data.SqlClient

Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

#End Region

#Region " Codice aggiunto manualmente "

    ''' <summary>
    ''' Format string passed to Decimal.ToString when Totali writes the order total into
    ''' labTotaleOrdine.
    ''' </summary>
    Dim FormatPrezziTot As String

    ''' <summary>
    ''' Runs after a detail cell value is committed and is attached with AddHandler rather than
    ''' Handles, which lets it detach itself around its own writes. A null proposed value skips all
    ''' the rules below.
    ''' </summary>
    Private Sub TblDetail_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        IsSkipToField = False
        If Not e.ProposedValue Is System.DBNull.Value Then

            ' Order matters in this block: the forced quantity is set first, the stock light is
            ' then computed from that quantity, and the amount comes last.
            If e.Column.ColumnName = "Quantita" Or
            e.Column.ColumnName = "Prezzo" Or
            e.Column.ColumnName = "Importo" Or
            e.Column.ColumnName = "Sconto" Then

                'Quantita di default per codici gratuiti
                If e.Column.ColumnName = "Quantita" AndAlso
                    New Config.CodControl(CStr(e.Row("CodControl"))).CodNoQtyPrezzo AndAlso
                    e.ProposedValue <> 1 Then
                    ' Without detaching, writing 1 would raise ColumnChanged again and re-enter
                    ' this method. Example: typing 5 on a code flagged CodNoQtyPrezzo first stores
                    ' 5, and this block then overwrites it with 1.
                    RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    e.Row("Quantita") = 1
                    AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End If

                'Gestione magazzino
                If e.Column.ColumnName = "Quantita" AndAlso
                 Not e.Row("QtaMagaz") Is System.DBNull.Value AndAlso
                 MagActive AndAlso
                 New Config.CodControl(CStr(e.Row("CodControl"))).GestMagazzino Then
                    ' The index is written only when it differs from the stored one, so an
                    ' unchanged light causes no extra row change.
                    Dim ImaIdx As Integer = GetSemaforoMagaz(CSng(e.Row("Quantita")), CSng(e.Row("QtaMagaz")))
                    If e.Row("ImaIdx") <> ImaIdx Then
                        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row("ImaIdx") = ImaIdx
                        AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End If
                End If

                'Importo
                If e.Row("Prezzo") <> 0 Then
                    ' The recalculation also runs when Importo itself was edited. With a non-zero
                    ' price, a typed amount is therefore replaced by the value derived from the
                    ' price.
                    RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    ' Sconto is a fraction, not a percent: Prezzo 10, Sconto 0.15, Quantita 3
                    ' gives 10 * 0.85 * 3 = 25.50. The product is computed in Double and rounded
                    ' to 2 decimals. A zero price leaves a hand-entered Importo untouched.
                    e.Row("Importo") = CDec(Math.Round(CDbl(e.Row("Prezzo")) * (1 - CDbl(e.Row("Sconto"))) * CDbl(e.Row("Quantita")), 2))
                    AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End If
            End If

            ' Runs only when the edited column is Importo, after the block above may already have
            ' recomputed it from the price; codes with a negative Segno then get a negative
            ' amount, whatever sign was typed.
            If e.Column.ColumnName = "Importo" AndAlso
                e.Row("Importo") <> 0 AndAlso
                New Config.CodControl(CStr(e.Row("CodControl"))).Segno < 0 Then
                RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                ' Example: 25.50 on a code whose Segno is -1 becomes -25.50, and an amount already
                ' at -25.50 stays the same. Zero amounts are excluded by the condition.
                e.Row("Importo") = -Math.Abs(CDec(e.Row("Importo")))
                AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
            End If

            'Gestione misure opzionali
            If e.Column.ColumnName = "DescCol" AndAlso
            e.Row("DescCol") <> "-" AndAlso
            New Config.CodControl(CStr(e.Row("CodControl"))).CodImmMisure Then
                ' CalcolaMQ returns {quantity, label}. On malformed input the quantity is "0", its
                ' warning has already been shown, and the row is left unchanged. Example:
                ' "120*50*2*3" gives 120*50*2*3/1000000 = 0.036.
                Dim MQ() As String = CalcolaMQ(CStr(e.Row("DescCol")))
                Dim QtaMQ As Single = Single.Parse(MQ(0))
                If QtaMQ <> 0 Then
                    RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    Dim DescModEle As String
                    ' Only the text before the first colon is kept, so a new dimension entry
                    ' replaces the previous label instead of appending to it. Example: "Beam:
                    ' 1*2*3 CM, 4Stk." becomes "Beam: " followed by the new label.
                    If CStr(e.Row(DescFldName)).IndexOf(":") > -1 Then
                        DescModEle = CStr(e.Row(DescFldName)).Substring(0, CStr(e.Row(DescFldName)).IndexOf(":"))
                    Else
                        DescModEle = CStr(e.Row(DescFldName))
                    End If
                    e.Row(DescFldName) = DescModEle & ": " & MQ(1)
                    ' Resetting DescCol to "-" makes the guard above skip it until new dimensions
                    ' are typed. Because the handlers are detached, the Quantita write does not
                    ' run the quantity rules, so the amount is recomputed inline here.
                    e.Row("DescCol") = "-"
                    e.Row("Quantita") = QtaMQ
                    e.Row("Importo") = CDec(Math.Round(CDbl(e.Row("Prezzo")) * (1 - CDbl(e.Row("Sconto"))) * CDbl(e.Row("Quantita")), 2))
                    AddHandler DsOrdini1.OrdiniDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsOrdini1.OrdiniDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                End If
            End If

            'Spostamento dell'event su quantita
            If e.Column.ColumnName = "DescCol" AndAlso e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                ' Once quantity and price are both set, focus jumps from DescCol straight to
                ' LASTDETAILCOL.
                DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, LASTDETAILCOL)
            End If

            ' A Detached row is the new row still being typed in the grid. Only there does a
            ' completed quantity, price or amount move focus to the last column.
            If e.Row.RowState = DataRowState.Detached Then
                If e.Column.ColumnName = "Quantita" AndAlso e.Row("Quantita") <> 0 AndAlso e.Row("Prezzo") <> 0 Then
                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                End If
                If e.Column.ColumnName = "Prezzo" AndAlso e.Row("Prezzo") <> 0 Then
                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                End If
                If e.Column.ColumnName = "Importo" AndAlso e.Row("Importo") <> 0 Then
                    DataGridOrdiniDetail.CurrentCell = New DataGridCell(DataGridOrdiniDetail.CurrentCell.RowNumber, LASTDETAILCOL)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a percentage of the current order total for codes with PercentSuSomma. Totali(False)
    ''' gives the sum without updating the label. Example: total 200, 3 percent, Segno -1 gives -6.
    ''' </summary>
    Private Function ImportoPercentSuSomma(ByVal CodControl As String) As Decimal
        Dim Res As Decimal = 0
        Dim PercentSuSomma As Decimal = (New Config.CodControl(CodControl)).PercentSuSomma
        If PercentSuSomma <> 0 Then
            Dim Val As Decimal = Totali(False)
            Dim Segno As Decimal = New Decimal((New Config.CodControl(CodControl)).Segno) 'New solo per portare da int a decimal
            ' A code with no sign (0) is treated as positive, so the percentage is added.
            If Segno = 0 Then Segno = 1
            Dim ImpCalc As Decimal = (Val * PercentSuSomma) / 100 * Segno
            ' The amount is adjusted so that total plus amount is a whole number. Example: 203.40
            ' at 3 percent with Segno -1 gives -6.102. The net 197.298 rounds to 197, so Res =
            ' -6.102 - 0.298 = -6.40. Decimal Math.Round sends midpoints to the even unit.
            If (New Config.CodControl(CodControl)).ArrotondAUnita Then
                Dim ValNetto As Decimal = Val + ImpCalc
                Res = ImpCalc - (ValNetto - Math.Round(ValNetto))
            Else
                Res = ImpCalc
            End If
        End If
        Return Res
    End Function

    'Conversione misure in MQ
    Private Function CalcolaMQ(ByVal StrMisure As String) As String()
        ' Expects exactly four '*'-separated numbers. Without exactly four parts the result stays
        ' {"0", ""}. A non-numeric part leaves its slot at 0, so the product and the returned
        ' quantity are 0.
        Dim Misure As String() = {"0", ""}
        Dim ErrMisura As Boolean = False
        Dim Values As String() = StrMisure.Split(CChar("*"))   'Legge L/P/H/PZ
        Dim Misura(3) As Single
        Dim MQ As Single = 0
        If Values.Length = 4 Then
            For i = 0 To Values.Length - 1
                ' IsNumeric and CSng follow the current culture, so "12,5" is read as 12.5 where
                ' the comma is the decimal separator.
                If IsNumeric(Values(i)) Then
                    Misura(i) = CSng(Values(i))
                Else
                    ErrMisura = True
                End If
            Next
            ' Example: 12.5*14.3*33*100 = 589875, and divided by 1000000 that gives about
            ' 0.589875, computed in Single precision.
            MQ = Misura(0) * Misura(1) * Misura(2) * Misura(3) / 1000000
            Misure(0) = MQ.ToString
            ' Gives a label such as "12.5*14.3*33 CM, 100Stk.", with decimals written in the
            ' current culture.
            Misure(1) = Misura(0).ToString & "*" & Misura(1).ToString & "*" & Misura(2).ToString & " CM, " & Misura(3).ToString & "Stk."
        Else
            ErrMisura = True
        End If
        If ErrMisura Then
            ' Message text and caption are joined with "|" and then split into two parts.
            Dim Msg() As String = ("Fehler in der Massangabe: " & StrMisure & vbCrLf &
                                  "Erforderte Einagbe: Höhe * Breite * Tiefe (in CM) * Stückzahl" & "|" &
                                  "Holzbearbeitung: Massangabe").Split(CChar("|"))
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Return Misure
    End Function

    ''' <summary>
    ''' Returns {Gruppo, CodControl} for a model ID, or empty strings when no row matches. If
    ''' several rows come back, the last one wins. It opens its own connection from SqlConn's
    ''' connection string, so the state of SqlConn does not matter here.
    ''' </summary>
    Private Function GetDatiModello(ByVal ModID As String) As String()
        Dim Dati() As String = {"", ""}
        Dim mySqlConnect As New System.Data.SqlClient.SqlConnection
        mySqlConnect.ConnectionString = SqlConn.ConnectionString

        Dim SqlCommand As New System.Data.SqlClient.SqlCommand
        SqlCommand.Connection = mySqlConnect
        SqlCommand.CommandText = "SELECT dbo.Modelli.Gruppo, dbo.Modelli.ForID, dbo.TabArtTipi.CodControl " &
            "FROM dbo.Modelli INNER JOIN dbo.TabArtTipi ON dbo.Modelli.Tipo = dbo.TabArtTipi.ID WHERE (dbo.Modelli.ID = @ModID)"
        ' A Nothing ID is sent as an empty string, so the parameter always carries a value.
        SqlCommand.Parameters.AddWithValue("@ModID", If(ModID, ""))

        Try

            mySqlConnect.Open()
            Dim dr As SqlDataReader = SqlCommand.ExecuteReader
            While dr.Read
                Dati(0) = CStr(dr("Gruppo"))
                Dati(1) = CStr(dr("CodControl"))
            End While
            dr.Close()

        Catch ex As Exception
            ' Errors are only shown, and the defaults collected so far are returned.
            MsgBox(ex.Message)

        Finally
            mySqlConnect.Close()
        End Try
        Return Dati
    End Function

    ''' <summary>
    ''' Narrows SqlSelectCommand13 to one model/size/colour key for the duration of the daSelArt
    ''' fill. SelArt is not cleared here, so the fill adds to its current content.
    ''' </summary>
    Private Sub ReadArtDetail(ByVal ArtDetailKey() As Object)
        Dim SelCmdSql As String = SqlSelectCommand13.CommandText
        SqlSelectCommand13.CommandText &= " WHERE (ModID=@ModID) AND (MisID=@MisID) AND (ColID=@ColID)"
        SqlSelectCommand13.Parameters.AddWithValue("@ModID", If(CStr(ArtDetailKey(0)), ""))
        SqlSelectCommand13.Parameters.AddWithValue("@MisID", If(CStr(ArtDetailKey(1)), ""))
        SqlSelectCommand13.Parameters.AddWithValue("@ColID", If(CStr(ArtDetailKey(2)), ""))
        Try
            daSelArt.Fill(DsOrdini1.SelArt)
        Finally
            ' Restoring the text and removing the parameters in Finally lets the next call append
            ' its clause and parameters again without duplicates, even after a failed fill.
            SqlSelectCommand13.CommandText = SelCmdSql
            SqlSelectCommand13.Parameters.RemoveAt("@ModID")
            SqlSelectCommand13.Parameters.RemoveAt("@MisID")
            SqlSelectCommand13.Parameters.RemoveAt("@ColID")
        End Try
    End Sub

    ''' <summary>
    ''' Returns {CodControl, Gruppo, ColID}. The scan over the model/size rows stops at the
    ''' requested colour. With no match, the values of the last row read are returned, with a
    ''' different ColID. With no rows at all, every element is Nothing and Modelli is not queried.
    ''' </summary>
    Private Function CheckArtDetail(ByVal ArtDetailKey() As Object) As String()
        Dim ColID As String = Nothing
        Dim Gruppo As String = Nothing 'Sorgente = "Modelli"
        Dim CodControl As String = Nothing
        Dim SelCmdSql As String = "SELECT * FROM ArtDetail WHERE (ModID=@ModID) AND (MisID=@MisID)"
        Dim cmd As New SqlCommand(SelCmdSql, SqlConn)
        cmd.Parameters.AddWithValue("@ModID", If(CStr(ArtDetailKey(0)), ""))
        cmd.Parameters.AddWithValue("@MisID", If(CStr(ArtDetailKey(1)), ""))

        ' SqlConn is shared and opened here. Open throws if the connection is already open, so
        ' callers must leave it closed.
        SqlConn.Open()
        Try

        Dim rd As SqlDataReader = cmd.ExecuteReader
        While rd.Read
            CodControl = CStr(rd("CodControl"))
            ColID = CStr(rd("ColID"))
            If ColID = ArtDetailKey(2) Then Exit While
        End While
        rd.Close()

        If Not ColID Is Nothing Then
            ' The same command and its parameters are reused. Only @ModID appears in this text.
            SelCmdSql = "SELECT Gruppo FROM Modelli WHERE (ID=@ModID)"
            cmd.CommandText = SelCmdSql
            rd = cmd.ExecuteReader
            rd.Read()
            If rd.HasRows Then
                Gruppo = CStr(rd("Gruppo"))
            End If
            rd.Close()

        End If

        Finally
            SqlConn.Close()
        End Try
        Return {CodControl, Gruppo, ColID}

    End Function

    ''' <summary>
    ''' Returns QIn minus QOut for the key in warehouse 'MAIN'. Example: QIn 50 and QOut 12 give 38.
    ''' With no row it returns -999.
    ''' </summary>
    Private Function GetQtaMagazzino(ByVal ArtDetail As Object) As Single
        ' If passed to GetSemaforoMagaz, this negative value falls into index 4.
        Const NESSUN_MOVIMENTO As Single = -999.0
        Dim Res As Single = NESSUN_MOVIMENTO
        Dim SelCmdSql As String = "SELECT QIn, QOut FROM ArtMagaz WHERE ModID = @ModID AND MisID = @MisID AND ColID = @ColID AND MagID = 'MAIN'"
        Dim cmd As New SqlCommand(SelCmdSql, SqlConn)
        cmd.Parameters.AddWithValue("@ModID", If(CStr(ArtDetail(0)), ""))
        cmd.Parameters.AddWithValue("@MisID", If(CStr(ArtDetail(1)), ""))
        cmd.Parameters.AddWithValue("@ColID", If(CStr(ArtDetail(2)), ""))

        SqlConn.Open()
        Try

        Dim rd As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
        rd.Read()
        If rd.HasRows Then
            Res = CSng(rd("QIn")) - CSng(rd("QOut"))
        End If
        rd.Close()

        Finally
            SqlConn.Close()
        End Try

        Return Res
    End Function

    ''' <summary>
    ''' Maps the ordered quantity against stock to index 1 to 4. Examples: ordering 5 against stock
    ''' 10 gives 1, against 3 gives 2, and against 0 gives 3. A quantity of 0 or less, or negative
    ''' stock, gives 4.
    ''' </summary>
    Private Function GetSemaforoMagaz(ByVal Quantita As Single, ByVal QtaMagaz As Single) As Integer
        Dim Res As Integer = 0
        If Quantita > 0 And QtaMagaz >= 0 Then
            If Quantita <= QtaMagaz Then
                Res = 1 'VERDE
            ElseIf Quantita > QtaMagaz AndAlso QtaMagaz > 0 Then
                Res = 2 'GIALLO
            Else
                Res = 3 'BIANCO
            End If
        Else
            Res = 4 'ROSSO
        End If
        Return Res
    End Function

    ''' <summary>
    ''' Any committed row change or deletion in the detail table recomputes the total and refreshes
    ''' the label and the save button.
    ''' </summary>
    Private Sub TblDetail_RowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True)
    End Sub

    Private Sub TblDetail_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Totali(True)
    End Sub

    ''' <summary>
    ''' Sums Importo over the rows visible in DataViewOrdiniDetail, so its filter applies, and skips
    ''' nulls. The save button state is updated even when display is False.
    ''' </summary>
    Private Function Totali(ByVal display As Boolean) As Decimal
        Dim Tot As Decimal = 0
        ' The count comes from the form's currency manager for the view. With an empty view the
        ' total is 0 and saving is disabled.
        If Me.BindingContext(DataViewOrdiniDetail).Count > 0 Then
            For Each Row As DataRowView In DataViewOrdiniDetail
                If Not Row("Importo") Is System.DBNull.Value Then
                    Tot += Row("Importo")
                End If
            Next
            ToolBarButton1.Enabled = True 'No click su salva se non c'è almeno 1 modello presente
        Else
            ToolBarButton1.Enabled = False
        End If
        If display Then
            labTotaleOrdine.Text = Tot.ToString(FormatPrezziTot)
        End If
        Return Tot
    End Function

    ''' <summary>
    ''' Builds a tooltip for the cell under the mouse. Columns 3 to 6 show either dimension-entry
    ''' instructions for CodImmMisure codes or the text of columns 3, 4 and 5. Column 7 shows the
    ''' value in LASTDETAILCOL when MagActive is set.
    ''' </summary>
    Private Sub ToolTip_DataGridOrdiniDetail(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniDetail.MouseMove
        Dim myHitTestInfo As DataGrid.HitTestInfo
        Dim myCurrencyManager As CurrencyManager
        myHitTestInfo = DataGridOrdiniDetail.HitTest(e.X, e.Y)
        myCurrencyManager = CType(Me.BindingContext(DataGridOrdiniDetail.DataSource, DataGridOrdiniDetail.DataMember), CurrencyManager)

        ' Ottiene la riga e la cella corrente sulle coordinate del mouse
        Dim StrTooltip As String = ""
        ' The Row < Count check excludes the grid's empty new-row line, which has no list item
        ' behind it.
        If myHitTestInfo.Type = DataGrid.HitTestType.Cell AndAlso myHitTestInfo.Row < myCurrencyManager.Count Then
            If myHitTestInfo.Column >= 3 And myHitTestInfo.Column <= 6 Then
                Dim IsUtensile As Boolean = False
                Dim DatiDetail As DataRowView = CType(myCurrencyManager.List(myHitTestInfo.Row), DataRowView)
                If Not DatiDetail("CodControl") Is System.DBNull.Value Then
                    If New Config.CodControl(CStr(DatiDetail("CodControl"))).CodImmMisure Then
                        IsUtensile = True
                    End If
                End If
                If IsUtensile Then
                    StrTooltip = "wenn Sie die Menge(in MQ) von den Massen und der Anzahl der Holzblöcke berechnet haben wollen," & vbCrLf &
                        "so tippen Sie in der Spalte (HM) links der Menge: 'Länge * Breite * Höhe * Stückzahl' ein!" & vbCrLf &
                        "Angaben in Zentimeter! Z.B.: '12,5*14,3*33*100'"
                Else
                    StrTooltip = DataGridOrdiniDetail.Item(myHitTestInfo.Row, 3) &
                        " " & DataGridOrdiniDetail.Item(myHitTestInfo.Row, 4) &
                        " " & DataGridOrdiniDetail.Item(myHitTestInfo.Row, 5)
                End If
            End If
            ' HitRow is stored for every cell hit, whatever the column.
            HitRow = myHitTestInfo.Row
            If MagActive Then
                If myHitTestInfo.Column = 7 Then 'Semaforo
                    Dim QtaMagaz As Object = DataGridOrdiniDetail.Item(myHitTestInfo.Row, LASTDETAILCOL)
                    If QtaMagaz IsNot System.DBNull.Value Then
                        StrTooltip = "Lagermenge = " & QtaMagaz.ToString
                    Else
                        StrTooltip = "keine Lagerdaten"
                    End If
                End If
            End If
        End If
        ' An empty text switches the tooltip off, so cells outside the handled columns show
        ' nothing.
        If StrTooltip <> "" Then
            SetToolTipChanged(ToolTip1, Me.DataGridOrdiniDetail, StrTooltip)
            ToolTip1.Active = True
        Else
            ToolTip1.Active = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the text only when it differs, so the many MouseMove events over one cell do not
    ''' reassign the same text.
    ''' </summary>
    Private Sub SetToolTipChanged(ByVal MyToolTyp As System.Windows.Forms.ToolTip, ByVal Sender As Control, ByVal Msg As String)
        If String.Compare(MyToolTyp.GetToolTip(Sender), Msg) <> 0 Then
            MyToolTyp.SetToolTip(Sender, Msg)
        End If
    End Sub

    ''' <summary>
    ''' Switching radio buttons raises CheckedChanged on both the old and the new button. The
    ''' Checked test makes only the newly selected one refilter. The other three handlers follow the
    ''' same pattern.
    ''' </summary>
    Private Sub RadioAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        If RadioAll.Checked Then
            OptionFilter = ""
            FilterChanged()
        End If
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked Then
            OptionFilter = "Evaso = False"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioPreparato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioPreparato.CheckedChanged
        If RadioPreparato.Checked Then
            OptionFilter = "Preparato=True"
            FilterChanged()
        End If
    End Sub

    Private Sub RadioEvaso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioEvaso.CheckedChanged
        If RadioEvaso.Checked Then
            OptionFilter = "Evaso=True"
            FilterChanged()
        End If
    End Sub

    ''' <summary>
    ''' Both date pickers refilter on every change, and FilterChanged always reads both.
    ''' </summary>
    Private Sub DateTimeA_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeA.ValueChanged
        FilterChanged()
    End Sub

    Private Sub DateTimeDa_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimeDa.ValueChanged
        FilterChanged()
    End Sub

    ''' <summary>
    ''' When checked, opens the client picker. A zero ID (nothing chosen) exits without refiltering.
    ''' A client with a distributor is filtered on PoolCliID, otherwise on CliID.
    ''' </summary>
    Private Sub CheckCliente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckCliente.CheckedChanged
        If CheckCliente.Checked Then
            Dim SelCliID As Integer = 0
            Dim SelDistID As Integer
            'Windows selezione cliente
            If CheckCliente.Checked Then
                Dim FormClientiQuery = New CliForQuery.CliForQ1("Elriren")
                FormClientiQuery.ChkLingua = True
                FormClientiQuery.ChkListino = True
                FormClientiQuery.ShowQueryPoolCli = QueryPoolCli Or IsDistributor
                FormClientiQuery.ShowDialog()
                SelCliID = FormClientiQuery.CliForID
                If SelCliID = 0 Then Exit Sub Else SelDistID = FormClientiQuery.DistributorID
            End If
            If SelCliID > 0 Then
                If SelDistID <> 0 Then
                    CliFilter = "PoolCliID =" & CStr(SelCliID)
                Else
                    CliFilter = "CliID =" & CStr(SelCliID)
                End If
                ' Widens the start date so the client's whole history is shown. If the date
                ' actually changes, DateTimeDa_ValueChanged refilters before the call at the end.
                DateTimeDa.Value = "#1/1/1980#"
            End If
        Else
            CliFilter = ""
            ' The default period is restored only if the start date is still the widened value, so
            ' a date the user picked meanwhile is kept.
            If (DateTimeDa.Value = "#1/1/1980#") Then
                DateTimeDa.Value = Date.Now.AddDays(OrdEditPeriodo * (-1))
            End If
        End If
        FilterChanged()
    End Sub

    ''' <summary>
    ''' Joins OptionFilter and CliFilter with AND, then always appends the date range. Example:
    ''' "Evaso=True" with "CliID =42" gives "Evaso=True AND CliID =42 AND (Data &gt;= #from# AND
    ''' Data &lt; #to+1#)".
    ''' </summary>
    Private Sub FilterChanged()
        Dim NewFilter As String
        NewFilter = OptionFilter
        If OptionFilter > "" Then
            If CliFilter > "" Then NewFilter += " AND " & CliFilter
        Else
            NewFilter = CliFilter
        End If
        If NewFilter > "" Then NewFilter += " AND "
        ' RowFilter date literals need M/d/yyyy, hence the en-US culture. "d" drops the time, so
        ' the range runs from midnight of the from-date to just before midnight after the to-date
        ' and keeps the whole last day.
        NewFilter += "(Data >= #" & DateTimeDa.Value.ToString("d", ciEnUs) & "# AND " &
                        "Data < #" & (DateTimeA.Value.AddDays(1)).ToString("d", ciEnUs) & "#)"
        DataViewOrdini.RowFilter = NewFilter
        MonoCompat.CurrencyManagerReset.Clamp(bmTblMain)
        ' With rows in the view, the last one becomes current. With none, the details are cleared
        ' because no order is selected.
        If DataViewOrdini.Count > 0 Then
            bmTblMain.Position = bmTblMain.Count - 1
        Else
            DsOrdini1.OrdiniDetail.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills PoolCliDesc ("ID - name") and, when present, PoolCliListino for each row with a
    ''' non-zero PoolCliID. Results are cached in a Hashtable as "name|listino", so each client is
    ''' queried once. A client that is not found is not cached: it is queried again on each
    ''' occurrence and gets "ID - " as its description.
    ''' </summary>
    Private Sub LoadPoolCliInfo(ByVal TblDocument As DataTable)
        Cursor.Current = Cursors.WaitCursor
        Dim HashCli As New Hashtable
        Dim CliInfo(1) As String
        Dim SelPoolCliSrc As String = "SELECT RagioneSoc, Listino FROM Clienti WHERE (ID = @ID)"
        Dim dr As SqlDataReader
        Dim cmd As New SqlCommand(SelPoolCliSrc, SqlConn)
        ' One typed parameter is created once, and only its value changes per lookup.
        cmd.Parameters.Add("@ID", SqlDbType.Int)
        Try
            SqlConn.Open()

            ' These writes must not run TblMain_ColumnChanged. The inner Finally reattaches it
            ' even when a lookup throws, before the outer Catch shows the message.
            RemoveHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged
            Try
            For Each RowMain As DataRow In TblDocument.Rows

                ' AndAlso ensures the comparison with 0 runs only on non-null values.
                If Not RowMain("PoolCliID") Is System.DBNull.Value AndAlso RowMain("PoolCliID") <> 0 Then
                    Dim PoolCliID As Integer = CInt(RowMain("PoolCliID"))
                    If Not HashCli.Item(PoolCliID) Is Nothing Then
                        CliInfo = CStr(HashCli.Item(PoolCliID)).Split(CChar("|"))
                    Else
                        CliInfo = New String() {"", ""}
                        cmd.Parameters(0).Value = PoolCliID
                        dr = cmd.ExecuteReader(CommandBehavior.SingleRow)
                        dr.Read()
                        If dr.HasRows Then
                            CliInfo(0) = CStr(dr("RagioneSoc"))
                            CliInfo(1) = ""
                            If Not dr("Listino") Is System.DBNull.Value Then CliInfo(1) = CStr(dr("Listino"))
                            HashCli.Add(PoolCliID, CliInfo(0) & "|" & CliInfo(1))
                        End If
                        dr.Close()
                    End If
                    RowMain("PoolCliDesc") = CStr(PoolCliID) & " - " & CliInfo(0)
                    If CliInfo(1) <> "" Then RowMain("PoolCliListino") = CliInfo(1)
                End If
            Next
            Finally
                AddHandler DsOrdini1.Ordini.ColumnChanged, AddressOf TblMain_ColumnChanged
            End Try

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' SqlConn is closed whatever happens, so the next caller can open it again.
            SqlConn.Close()
            HashCli = Nothing
        End Try

        Cursor.Current = Cursors.Default

    End Sub
#End Region

End Class
