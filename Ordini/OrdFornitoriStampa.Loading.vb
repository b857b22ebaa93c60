' Reads settings into form fields and controls, loads lookup tables, lets the user drag the border
' between the two order grids, and builds TblCompressa, a merged copy of the order detail rows
' used for printing. LoadTblCompressa loads the clients of the detail rows when per-client mode is
' on, then calls BuildTblCompressa, which merges rows by the key of the chosen mode through
' AddTblNewRow. It can then cut quantities by warehouse stock, and it ends by calling
' ViewFilterChanged. For linked articles, AddTblNewRow first swaps codes via
' SostCodiciCollegamentoConCodiciOriginali and may merge the row into an existing one. Termini
' sets the print labels for the language, and BeginPrint resets the paging and error counters that
' EndPrint reports on.
Imports System.Data.SqlClient

Partial Public Class OrdFornitoriStampa
    Inherits System.Windows.Forms.Form

#Region "        Read Config Params from Config.xml"
    ''' <summary>
    ''' Every setting sits in one Try, so the first failing read or conversion shows its message and
    ''' skips all settings after it; only the product field widths have their own inner handler.
    ''' </summary>
    Private Sub ReadConfiguration()
        Try
            SqlConn.ConnectionString = Cfg.ReadCfg("connection")
            PkgCountry = Cfg.ReadCfg("PackageCountry")
            ImportColoriTableAdapter1.Connection = SqlConn
            ' Default margin list, kept when VendMargini is empty; the chosen list is turned into
            ' Margins by BelvevikMarginiToMargins.
            Dim ListBelvevikMargini As String = "6;6;6;6"
            Dim ListBelvevikMariginiApp As String = Cfg.ReadCfg("VendMargini")
            If ListBelvevikMariginiApp <> "" Then
                ListBelvevikMargini = ListBelvevikMariginiApp
            End If
            Dim CfgPrinting As New Config.Printing
            PrintDoc.DefaultPageSettings.Margins = CfgPrinting.BelvevikMarginiToMargins(ListBelvevikMargini)

            ' CType of a string to Boolean accepts "True"/"False"; an empty or other text throws
            ' InvalidCastException, which lands in the outer Catch and stops the rest of the
            ' configuration.
            CheckLogoDitta.Checked = CType(Cfg.ReadCfg("OrdLogoDitta"), Boolean)
            CheckCliOnlyName.Checked = CType(Cfg.ReadCfg("OrdCliOnlyName"), Boolean)
            CheckCliPosBusta.Checked = CType(Cfg.ReadCfg("OrdCliPosBusta"), Boolean)
            CheckSavePaper.Checked = CType(Cfg.ReadCfg("OrdSavePaper"), Boolean)
            ' When these radio buttons share a container, checking one unchecks the others, so if
            ' several settings are True the last one assigned stays checked.
            RadioNoSortRighe.Checked = CType(Cfg.ReadCfg("OrdForNoSortRighe"), Boolean)
            RadioSortColore.Checked = CType(Cfg.ReadCfg("OrdForSortColore"), Boolean)
            RadioSortGruppi.Checked = CType(Cfg.ReadCfg("OrdForSortGruppi"), Boolean)
            RadioSortGruppoColore.Checked = CType(Cfg.ReadCfg("OrdForSortGruppoColore"), Boolean)

            SfondoBianco = CType(Cfg.ReadCfg("OrdSfondoBianco"), Boolean)
            SfondoRighe = CType(Cfg.ReadCfg("OrdSfondoRighe"), Boolean)
            SfondoRetino = CType(Cfg.ReadCfg("OrdSfondoRetino"), Boolean)

            RadioCodiceProp.Checked = CType(Cfg.ReadCfg("OrdCodiceProp"), Boolean)
            RadioCodiceFor.Checked = CType(Cfg.ReadCfg("OrdCodiceFor"), Boolean)
            RadioCodiceAll.Checked = CType(Cfg.ReadCfg("OrdCodiceAll"), Boolean)
            RadioOrdForRaggrup.Checked = CType(Cfg.ReadCfg("OrdForRaggrup"), Boolean)
            RadioOrdForPerCli.Checked = CType(Cfg.ReadCfg("OrdForPerCli"), Boolean)
            VendPrtCodiceArt = CType(Cfg.ReadCfg("VendPrtCodiceArt"), Integer)

            DefDetailLineH = CType(Cfg.ReadCfg("OrdiniDetailLineH"), Single)
            OrdForLogoPage = CType(Cfg.ReadCfg("OrdForLogoPage"), Boolean)
            ' The loop is bounded by the length of ProdFieldWidth, not by the number of values in
            ' the setting, so a shorter list raises an index error. The inner Catch reports it and
            ' keeps the widths already set; configuration then goes on.
            Dim ProductFieldWidth() As String = Cfg.ReadCfg("OrdForProductFieldWidth").Split(CChar(","))
            Try
                Dim ix As Short
                For ix = 0 To CShort(ProdFieldWidth.Length - 1)
                    ProdFieldWidth(ix) = CType(ProductFieldWidth(ix), Single)
                Next
            Catch ex As Exception
                MsgBox("Error in Config item 'FattProductFieldWidth': expected 9 numbers")
            End Try

            Dim Fx As New Config.Printing
            FontStd = Fx.GetFontFromText(Cfg.ReadCfg("SalesFont"))


            ' Right-aligned and centred formats kept in fields for drawing text.
            FormatRight = New StringFormat
            FormatRight.Alignment = StringAlignment.Far

            FormatCenter = New StringFormat
            FormatCenter.Alignment = StringAlignment.Center

            PicturePath = Cfg.ReadCfg("PicturePath")
            DittaKeyNbr = Cfg.GetDittaKeyNbr
            ' A value outside the control's Minimum/Maximum throws, which is caught by the outer
            ' Catch.
            NumericNbrOfCopies.Value = CInt(Cfg.ReadCfg("OrdNbrOfCopies"))
            ' OrdVisualPeriodo changes only when the setting is present and numeric; otherwise it
            ' keeps its earlier value.
            Dim PeriodView As String = Cfg.ReadCfg("OrdVisualPeriodo")
            If PeriodView <> "" Then
                If IsNumeric(PeriodView) Then OrdVisualPeriodo = Integer.Parse(PeriodView)
            End If

            Dim ControlReadCfg As New Config.Control
            IsPdfEmailActive = ControlReadCfg.CtlRead("BoolPdfEmailActive")
            PdfRootDirectory = ControlReadCfg.CtlRead("StrPdfRootDirectory")
            ' Comparing a String with Nothing in VB is also true for "", so an empty setting falls
            ' back to the user's Documents folder too.
            If PdfRootDirectory = Nothing Then PdfRootDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            PdfCreaRequiredVersion = Cfg.PdfCreaRequiredVersion
            PdfCreaRequiredPrinterName = Cfg.PdfCreaRequiredPrinterName
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Fills the lookup tables; ScaricaMisure later looks up size types in TabTipoMisure by ID, so
    ''' it must be loaded first.
    ''' </summary>
    Private Sub LoadTables()
        daTabTipoMisure.Fill(DsOrdiniFor1.TabTipoMisure)
        daTabColori.Fill(DsOrdiniFor1.TabColori)
    End Sub

#Region "        MOUSE Handling DetailGrid MOVE, UP, DWN"

    ''' <summary>
    ''' While no drag is under way, only the pointer's height within the detail grid matters: rows 1
    ''' to 3 show the split cursor and set HorMove, and anything else clears it. Once MouseDown has
    ''' set HorMoveDown, each move shifts the border by e.Y. A move within rows 1 to 3 while HorMove
    ''' is already set just exits.
    ''' </summary>
    Private Sub DataGridOrdiniForDetail_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniForDetail.MouseMove
        If Not HorMoveDown Then
            Select Case e.Y
                Case 1 To 3
                    If Not HorMove Then
                        Me.Cursor = Cursors.HSplit
                        HorMove = True
                        Return
                    End If
                Case Else
                    Me.Cursor = Cursors.Default
                    HorMove = False
                    Return
            End Select
            Exit Sub
        End If
        ' Minimum height each grid keeps while dragging. Because e.Y is measured from the top of
        ' the detail grid and the grid is moved each time, every move only applies the distance
        ' since the previous one.
        Const ROW_MIN_TABLE As Integer = 72
        Dim et As Integer = e.Y
        ' An upward move (negative e.Y) needs the main grid to stay taller than 72, and a downward
        ' move needs the detail grid to. Example: e.Y = -10 with a main grid height of 200 gives
        ' 190 > 72, so the detail grid moves up 10 and grows by 10 while the main grid shrinks by
        ' 10. A zero move does nothing.
        If (et < 0 And DataGridOrdiniFor.Height + et > ROW_MIN_TABLE) Or
           (et > 0 And DataGridOrdiniForDetail.Height - et > ROW_MIN_TABLE) Then
            DataGridOrdiniForDetail.Location = New System.Drawing.Point(DataGridOrdiniForDetail.Location.X, DataGridOrdiniForDetail.Location.Y + e.Y)
            DataGridOrdiniForDetail.Height -= e.Y
            DataGridOrdiniFor.Height += e.Y
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' The drag starts only when the button is pressed while the split cursor is showing.
    ''' </summary>
    Private Sub DataGridOrdiniForDetail_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniForDetail.MouseDown
        If HorMove Then
            HorMoveDown = True
        Else
            HorMoveDown = False
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag and restores the cursor; the next MouseMove reevaluates HorMove from the
    ''' pointer position.
    ''' </summary>
    Private Sub DataGridOrdiniForDetail_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniForDetail.MouseUp
        If HorMoveDown Then
            HorMoveDown = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Only the cursor is reset here; HorMove and HorMoveDown keep their values.
    ''' </summary>
    Private Sub DataGridOrdiniForDetail_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOrdiniForDetail.MouseLeave
        Cursor = Cursors.Default
    End Sub


#End Region

#Region "          DATA CONTROL, Row Update and COMBO material Handling"
    ''' <summary>
    ''' Rebuilds TblCompressa from the current DataViewOrdiniForDetail rows, so any earlier merge is
    ''' discarded.
    ''' </summary>
    Private Sub LoadTblCompressa()

        Dim drC As DataRow = Nothing
        'svuota la tabella compressa
        TblCompressa.Clear()
        ' Clienti is emptied so that it ends up holding only the clients referenced by the current
        ' detail rows.
        DsOrdiniFor1.Clienti.Clear()
        If RadioOrdForPerCli.Checked Then
            Try
                SqlConn.Open()

                'Carica solo i clienti che hanno un ID presente nella colonna OrdineDetailID della DataViewOrdiniForDetail 
                For Each drVOrdDet As DataRowView In DataViewOrdiniForDetail
                    ' A null CliID is written back as 0 in the source detail row, so rows without
                    ' a client are grouped under client 0.
                    If drVOrdDet.Item("CliID") Is DBNull.Value Then drVOrdDet.Item("CliID") = 0
                    Dim CliID As Integer = CInt(drVOrdDet.Item("CliID"))
                    ' FindByID makes each client load once. Client 0 gets a local placeholder row,
                    ' with Piva "N.A." and the DittaKey setting as name, instead of a database
                    ' read.
                    Dim drCli As DataRow = DsOrdiniFor1.Clienti.FindByID(CliID)
                    If drCli Is Nothing Then
                        If CliID = 0 Then
                            drCli = DsOrdiniFor1.Clienti.NewRow
                            drCli.Item("ID") = 0
                            drCli.Item("Piva") = "N.A."
                            drCli.Item("RagioneSoc") = Cfg.ReadCfg("DittaKey")
                            drCli.Item("Status") = 0
                            DsOrdiniFor1.Clienti.Rows.Add(drCli)
                        Else
                            ' The first parameter of the select command takes the client ID, and
                            ' Fill appends that client's rows. SqlConn stays open across the loop
                            ' because Fill leaves an already open connection open.
                            SqlSelectCommand5.Parameters(0).Value = CliID
                            daClienti.Fill(DsOrdiniFor1.Clienti)
                        End If
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                SqlConn.Close()
            End Try
        End If

        'crea record compressi per la stampa, ordinamento, ecc., NON toccare le righe originali
        BuildTblCompressa(DataViewOrdiniForDetail, TblCompressa)
        ' AcceptChanges marks every merged row Unchanged, so the Delete below only flags a row as
        ' Deleted instead of removing it. Rows.Count and the indexes in the stock loop then stay
        ' stable.
        TblCompressa.AcceptChanges()

        'Verifica che la quantita indicata nell'ordine NON sia coperta dalla disponibilità di magazzino
        'Non prendiamo in considerazione quelle già ordinate al fornitore per verificare se coprono la differenza (??!!)
        If CheckMagazzino.Checked AndAlso TblCompressa.DefaultView.Sort = "ModID, MisID, ColID" Then
            Dim SqlCmdGetMagaz As New SqlCommand
            SqlCmdGetMagaz.Connection = SqlConn

            For i As Integer = 0 To TblCompressa.Rows.Count - 1
                drC = TblCompressa.Rows(i)
                Dim qc As Single = 0
                ' Only QIn - QOut from the 'MAIN' warehouse is used as available stock; QOrdCli
                ' and QOrdFor are read but ignored.
                SqlCmdGetMagaz.CommandText = "SELECT QIn, QOut, QOrdCli, QOrdFor  " &
                                             "FROM ArtMagaz " &
                                             "WHERE (ModID = @ModID AND MisID = @MisID AND ColID = @ColID AND MagID = 'MAIN')"
                SqlCmdGetMagaz.Parameters.Clear()
                SqlCmdGetMagaz.Parameters.AddWithValue("@ModID", CStr(drC.Item("ModID")))
                SqlCmdGetMagaz.Parameters.AddWithValue("@MisID", CStr(drC.Item("MisID")))
                SqlCmdGetMagaz.Parameters.AddWithValue("@ColID", CStr(drC.Item("ColID")))
                Try
                    SqlConn.Open()
                    ' When no stock row exists, HasRows is False and qc stays 0, leaving the row
                    ' untouched. A read error also leaves qc at 0 after the message.
                    Dim rea As SqlDataReader = SqlCmdGetMagaz.ExecuteReader(CommandBehavior.SingleRow)
                    rea.Read()
                    If rea.HasRows Then qc = CSng(rea.Item("QIn")) - CSng(rea.Item("QOut"))
                    rea.Close()
                Catch ex As Exception
                    MsgBox(ex.Message & vbCrLf &
                           CStr(drC.Item("ModID")) & ": Lagermengen konnten nicht ermittelt werden!")
                Finally
                    SqlConn.Close()
                End Try

                ' Example: Quantita 10 with stock 4 gives q = 6, so only 6 stay ordered; with
                ' stock 12, q = -2 and the row is deleted. A negative stock makes q larger than
                ' Quantita, so neither branch changes the row.
                If qc <> 0 Then
                    'ci sono pezzi in magazzino
                    Dim q As Single = CSng(drC.Item("Quantita")) - qc
                    'Devo dere al fornitore solo la differenza tra giacenza e in ordine
                    If q <= 0 Then
                        drC.Delete()
                    ElseIf q < CSng(drC.Item("Quantita")) Then
                        drC.Item("Quantita") = q
                    End If
                End If
            Next
        End If

        ' Called on every path, after the table is complete.
        ViewFilterChanged()
    End Sub

    ''' <summary>
    ''' Merges the source rows into DestTable according to the selected mode. Setting
    ''' SourceTableView.Sort also changes the order of the caller's view. Find on
    ''' DestTable.DefaultView needs its key array in the same column order as the Sort string.
    ''' </summary>
    Private Sub BuildTblCompressa(ByVal SourceTableView As DataView, ByRef DestTable As DataTable)
        If RadioOrdForPerCli.Checked Then
            'ORDINE PER CLIENTE, in coda alla lista di tutti i clienti
            SourceTableView.Sort = "CliID, OrdineDetailID"
            ' Per-client mode also keys on Note, so rows for the same article and client but with
            ' different notes stay separate lines.
            DestTable.DefaultView.Sort = "CliID, ModID, MisID, ColID, Note"
            For Each drV As DataRowView In SourceTableView
                Dim k As Object() = New Object() {drV("CliID"), drV("ModID"), drV("MisID"), drV("ColID"), drV("Note")}
                Dim ix As Integer = DestTable.DefaultView.Find(k)
                If ix > -1 Then
                    With DestTable.DefaultView(ix).Row
                        ' A row with a matching key already exists, so only quantity and amount
                        ' are summed into it; its other columns keep the values of the first row
                        ' added.
                        .Item("Quantita") += CSng(drV("Quantita"))
                        .Item("Importo") += CDec(drV("Importo"))
                    End With
                Else
                    AddTblNewRow(drV, DestTable)
                End If
            Next drV
        ElseIf RadioOrdForRaggrup.Checked Then
            ' Grouped mode ignores the client: rows of different clients with the same article,
            ' size and colour are summed, and new rows get CliID 0.
            SourceTableView.Sort = "ModID, MisID, ColID"
            DestTable.DefaultView.Sort = "ModID, MisID, ColID"
            For Each drV As DataRowView In SourceTableView
                Dim k As Object() = New Object() {drV("ModID"), drV("MisID"), drV("ColID")}
                Dim ix As Integer = DestTable.DefaultView.Find(k)
                If ix > -1 Then
                    With DestTable.DefaultView(ix).Row
                        .Item("Quantita") += CSng(drV("Quantita"))
                        .Item("Importo") += CDec(drV("Importo"))
                    End With
                Else
                    AddTblNewRow(drV, DestTable, True)
                End If
            Next drV

        Else 'No Raggruppamento
            'ORDINE senza Cliente
            SourceTableView.Sort = ""
            ' With no sort, every source row is copied one to one. Linked articles are not merged
            ' either, because AddTblNewRow merges only when a sort is set.
            DestTable.DefaultView.Sort = ""
            For Each drV As DataRowView In SourceTableView
                AddTblNewRow(drV, DestTable)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Overload that keeps the row's own CliID.
    ''' </summary>
    Private Sub AddTblNewRow(ByVal drV As DataRowView, ByRef NewTable As DataTable)
        AddTblNewRow(drV, NewTable, False)
    End Sub

    ''' <summary>
    ''' Looks up the row's ModID/MisID/ColID in ArtDetail. When all three Link columns are filled,
    ''' it replaces each code that differs and returns the same row object, changed in place.
    ''' SqlConn must be closed on entry, since the method opens it itself. A failed Open happens
    ''' outside the Try and goes back to the caller.
    ''' </summary>
    Private Function SostCodiciCollegamentoConCodiciOriginali(ByVal drT As DataRow) As DataRow
        Const sql As String = "SELECT ModID, MisID, ColID, MisCm, CodControl, LinkModID, LinkMisID, LinkColID FROM ArtDetail WHERE (ModID = @ModID) AND (MisID = @MisID) AND (ColID = @ColID)"
        Dim SqlCmdRead As New SqlCommand(sql, SqlConn)
        SqlCmdRead.Parameters.Add("@ModID", SqlDbType.NVarChar)
        SqlCmdRead.Parameters.Add("@MisID", SqlDbType.NVarChar)
        SqlCmdRead.Parameters.Add("@ColID", SqlDbType.NVarChar)
        Dim rea As SqlDataReader
        Dim IsModCollegato As Boolean = False
        SqlConn.Open()
        Try
            SqlCmdRead.Parameters(0).Value = drT.Item("ModID")
            SqlCmdRead.Parameters(1).Value = drT.Item("MisID")
            SqlCmdRead.Parameters(2).Value = drT.Item("ColID")
            rea = SqlCmdRead.ExecuteReader()
            rea.Read()
            If rea.HasRows Then
                ' If any of the three link codes is null, the row keeps its original codes.
                If rea("LinkModID") IsNot DBNull.Value AndAlso rea("LinkMisID") IsNot DBNull.Value AndAlso rea("LinkColID") IsNot DBNull.Value Then
                    'Questo controllo dovrebbe servire a fare in modo che venga effettuato il lookup della misura e la descrizione della misura è corretta rispetto alle righe per artcolo coollegato
                    If drT.Item("ModID") <> rea("LinkModID") Then
                        'MOD viene inserita nell'ordine con il codice dovuto
                        drT.Item("ModID") = rea("LinkModID")
                        ' Only a ModID change triggers the second lookup below; a change to only
                        ' MisID or ColID leaves DescMis as it was.
                        IsModCollegato = True
                    End If

                    'Se IsModCollegato è True significa che sono state posizionate le nuove chiavi di lookup e il LookUp della mis deve essere effettuato dopo
                    'il cambiamento delle chiavi.

                    If drT.Item("MisID") <> rea("LinkMisID") Then
                        'MIS viene inserita nell'ordine con il codice dovuto
                        drT.Item("MisID") = rea("LinkMisID")
                    End If
                    If drT.Item("ColID") <> rea("LinkColID") Then
                        'COLORE viene inserita nell'ordine con il codice dovuto
                        drT.Item("ColID") = rea("LinkColID")
                    End If
                End If
            End If
            ' The reader must be closed before the same command runs again on this connection,
            ' since it allows one open reader at a time.
            rea.Close()
            If IsModCollegato Then
                'Se è il caso di cambiare le referenze riprendi le descrizioni
                SqlCmdRead.Parameters(0).Value = drT.Item("ModID")
                SqlCmdRead.Parameters(1).Value = drT.Item("MisID")
                SqlCmdRead.Parameters(2).Value = drT.Item("ColID")
                rea = SqlCmdRead.ExecuteReader()
                rea.Read()
                If rea.HasRows Then
                    'MIS viene inserita nell'ordine con il codice dovuto
                    drT.Item("DescMis") = rea("MisCm")
                End If
            End If
        Catch ex As Exception
            MsgBox("Error reading LinkModID-MisID-ColID:" & vbCrLf &
                   ex.Message)
        Finally
            SqlConn.Close()
        End Try
        ' Returns the row it was given, so the caller's reference and the result are the same row.
        Return drT
    End Function

    'NoCliID = True -> senza cliente nel raggruppamento
    Private Sub AddTblNewRow(ByVal drV As DataRowView, ByRef NewTable As DataTable, ByVal NoCliID As Boolean)
        ' Copying ItemArray relies on NewTable having the same column layout as the source detail
        ' table.
        Dim ds As Object = drV.Row.ItemArray
        Dim drT As DataRow = NewTable.NewRow
        drT.ItemArray = ds
        ' Grouped mode drops the client so that rows of different clients share one key.
        If NoCliID Then drT.Item("CliID") = 0
        ' When Cod.LinkArticolo is set, codes are replaced, and the new key may now match a row
        ' already in NewTable.
        Dim Cod As New Config.CodControl(CStr(drT.Item("CodControl")))
        If Cod.LinkArticolo Then
            drT = SostCodiciCollegamentoConCodiciOriginali(drT)
            ' The key is built from the sort column names, split on commas and trimmed; for
            ' example "ModID, MisID, ColID" gives the three column values in that order. A match
            ' sums quantity and amount into the existing row, and this row is not added.
            If NewTable.DefaultView.Sort <> "" Then
                Dim SortCols() As String = NewTable.DefaultView.Sort.Split(CChar(","))
                Dim k(SortCols.Length - 1) As Object
                For i As Integer = 0 To SortCols.Length - 1
                    k(i) = drT.Item(SortCols(i).Trim)
                Next
                Dim ix As Integer = NewTable.DefaultView.Find(k)
                If ix > -1 Then
                    With NewTable.DefaultView(ix).Row
                        .Item("Quantita") += CSng(drT.Item("Quantita"))
                        .Item("Importo") += CDec(drT.Item("Importo"))
                    End With
                    Exit Sub
                End If
            End If
        End If
        ' Reached for every non-linked row and for linked rows with no matching key.
        NewTable.Rows.Add(drT)
    End Sub

    ''' <summary>
    ''' Turns a size table into one summary line: pieces of the form Value*Key, joined by two
    ''' spaces, go into DescMis. MisID is then set to "-" and Importo to Quantita * Prezzo. It uses
    ''' its own connection, so the state of SqlConn does not matter.
    ''' </summary>
    Private Sub ScaricaMisure(ByRef drT As DataRow, ByVal HashMisure As Hashtable)
        Dim BufMisura As String = ""
        If drT Is Nothing OrElse HashMisure Is Nothing Then Exit Sub

        '---Recupera il Campo UnitaMis del prodotto (A->Adulti, B->Bimbi)---
        Dim UnitaMis As String = ""
        Dim cnUnitaMis As New SqlConnection
        cnUnitaMis.ConnectionString = SqlConn.ConnectionString
        Dim cmdUnitaMis As New SqlCommand
        cmdUnitaMis.Connection = cnUnitaMis
        cmdUnitaMis.CommandText = "SELECT UnitaMis FROM Modelli WHERE (ID = @ID)"
        cmdUnitaMis.Parameters.AddWithValue("@ID", CStr(drT.Item("ModID")))
        ' Open runs outside the Try, so a connection failure goes back to the caller.
        cnUnitaMis.Open()
        Try
            Dim rea As SqlDataReader = cmdUnitaMis.ExecuteReader(CommandBehavior.SingleRow)
            rea.Read()
            If rea.HasRows Then
                If rea.Item("UnitaMis") IsNot DBNull.Value Then
                    UnitaMis = CStr(rea.Item("UnitaMis")).Trim
                End If
            End If
            rea.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cnUnitaMis.Close()
        End Try
        '---Fine recupero del campo UnitaMis

        'Ora viene utilizzato quando i codici Mis inseriti nella tabella ArtMisure non è ordinata per la forma utilizzata per ArtDetail
        '(in ArtMisure, probabilmente per errore, 40000 > F 40000, F > 40000 e 38000 > 38000, 38000 > E 38000, invece di E definito in TabTipoMisure...
        '(attuale versione priva di HashMis e DoFindMis) MODIFICA FEB 2011
        If UnitaMis <> "" AndAlso DsOrdiniFor1.TabTipoMisure.FindByID(UnitaMis) IsNot Nothing Then
            ' When the model's UnitaMis names a row in TabTipoMisure, SortMisure sets the order
            ' from that row's Mis1 to Mis20 columns.
            Dim drTipoMis As DataRow = DsOrdiniFor1.TabTipoMisure.FindByID(UnitaMis)
            SortMisure(drTipoMis, HashMisure, BufMisura)
            'gestione normale
        Else
            ' Each piece is put in front of the text built so far, so the order is the reverse of
            ' enumeration and a trailing pair of spaces remains. Example: entries 38→2 then 40→3
            ' give "3*40  2*38  ".
            Dim EnuMis As IDictionaryEnumerator = HashMisure.GetEnumerator
            While EnuMis.MoveNext
                BufMisura = CStr(EnuMis.Value) & "*" & CStr(EnuMis.Key) & "  " & BufMisura
            End While
        End If

        'ora si inseriscono i campi di riepilogo per il record (Tabella per stampa)
        drT.Item("MisID") = "-"
        drT.Item("DescMis") = BufMisura
        ' Importo is recomputed from the summed quantity and the row's price, not taken from the
        ' summed amounts.
        drT.Item("Importo") = CDec(drT.Item("Quantita") * drT.Item("Prezzo"))
    End Sub

    'MODIFICA FEB 2011
    Private Sub SortMisure(ByVal drtMis As DataRow, ByVal HashMisure As Hashtable, ByRef NewDescMis As String)
        ' Walks Mis1 to Mis20 in order and appends the hash entry whose key equals each size.
        ' Example: Mis1 "38", Mis2 "40" with entries 40→3 and 38→2 give "2*38  3*40". Sizes in the
        ' hash that are not listed in these columns are left out, and the text is appended to
        ' whatever NewDescMis already holds.
        Dim DicMisure As DictionaryEntry
        For i As Short = 1 To 20
            If drtMis.Item("Mis" & i) IsNot DBNull.Value Then
                Dim EnuTMis As IDictionaryEnumerator = HashMisure.GetEnumerator
                Dim entryMis As DictionaryEntry
                While EnuTMis.MoveNext
                    entryMis = EnuTMis.Current
                    DicMisure = entryMis
                    If DicMisure.Key = CStr(drtMis.Item("Mis" & i)) Then
                        If NewDescMis = "" Then
                            NewDescMis &= CStr(DicMisure.Value) & "*" & CStr(DicMisure.Key)
                        Else
                            NewDescMis &= "  " & CStr(DicMisure.Value) & "*" & CStr(DicMisure.Key)
                        End If
                        Exit While
                    End If
                End While
            End If
        Next i
    End Sub

#End Region

#Region "        Pagine Standard, Termini fissi, ChkCellFit (adatta campo su pagina)"

    ''' <summary>
    ''' Sets the page, column, header and footer labels for CliForLingua. "Ita" and "Deu" have their
    ''' own text, and any other value gets English.
    ''' </summary>
    Private Sub Termini()

        'Text for footer 		
        Select Case CliForLingua
            Case "Ita"
                Pagina = "pagina "
                ProdFieldDesc(0) = "Articolo for."
                ProdFieldDesc(1) = "Mis for."
                ProdFieldDesc(2) = "Articolo"
                ProdFieldDesc(3) = "Descrizione"
                ProdFieldDesc(4) = "Misura"
                ProdFieldDesc(5) = "Esecuzione"
                ProdFieldDesc(6) = "Pezzi"
                ProdFieldDesc(7) = "Prezzo"
                ProdFieldDesc(8) = "Importo"
                ProdFieldDesc(9) = "Note"

                HeadLine1Desc(0) = "Ordine Fornitore"
                HeadLine1Desc(1) = "Data: "
                HeadLine1Desc(2) = "n.: "
                HeadLine1Desc(3) = "Ordine"

                HeadLine2Desc(0) = "Fornitore n.: "
                HeadLine2Desc(1) = "data consegna: "
                HeadLine2Desc(2) = "note: "

                FootDesc(0) = "Totale"

            Case "Deu"
                Pagina = "Seite "
                ProdFieldDesc(0) = "Lief.Artikel"
                ProdFieldDesc(1) = "L.Mass"
                ProdFieldDesc(2) = "Artikel"
                ProdFieldDesc(3) = "Beschreibung"
                ProdFieldDesc(4) = "Mass"
                ProdFieldDesc(5) = "Ausführung"
                ProdFieldDesc(6) = "Menge"
                ProdFieldDesc(7) = "Preis"
                ProdFieldDesc(8) = "Betrag"
                ProdFieldDesc(9) = "Noten"

                HeadLine1Desc(0) = "Lieferantenbestellung"
                HeadLine1Desc(1) = "Datum: "
                HeadLine1Desc(2) = "Nr.: "
                HeadLine1Desc(3) = "Bestellung"

                HeadLine2Desc(0) = "Lieferant Nr.: "
                HeadLine2Desc(1) = "Liefertermin: "
                HeadLine2Desc(2) = "Noten: "

                FootDesc(0) = "Summe"

            Case Else
                Pagina = "Page "
                ProdFieldDesc(0) = "Article supp."
                ProdFieldDesc(1) = "Size supp."
                ProdFieldDesc(2) = "Article"
                ProdFieldDesc(3) = "Description"
                ProdFieldDesc(4) = "Size"
                ProdFieldDesc(5) = "Finish"
                ProdFieldDesc(6) = "Pieces"
                ProdFieldDesc(7) = "Price"
                ProdFieldDesc(8) = "Amount"
                ProdFieldDesc(9) = "Notes"

                HeadLine1Desc(0) = "Supplier order"
                HeadLine1Desc(1) = "Data: "
                HeadLine1Desc(2) = "n.: "
                HeadLine1Desc(3) = "Order"

                HeadLine2Desc(0) = "Supplier no.: "
                HeadLine2Desc(1) = "delivery date: "
                HeadLine2Desc(2) = "notes: "

                FootDesc(0) = "Total"

        End Select

        'Impostazione fisica dei Termini
        Dim ChkFitFieldIdx() As Integer = {3, 4, 5, 9}
        ' Indexes 3, 4, 5 and 9 are the description, size, finish and notes columns, paired in
        ' order with their data column names. The matching width array is allocated with all
        ' zeros.
        Dim ChkFitFieldName() As String = {"DescMod", "DescMis", "DescCol", "Note"}
        Dim ChkFitFieldWidth(ChkFitFieldIdx.Length - 1) As Single

        ' The locals have the same names as the fields, so Me. is needed to assign the fields.
        Me.ChkFitFieldIdx = ChkFitFieldIdx
        Me.ChkFitFieldName = ChkFitFieldName
        Me.ChkFitFieldWidth = ChkFitFieldWidth
    End Sub
#End Region

#Region "BeginPrint - When EndPrint MUST reset parameters"

    ''' <summary>
    ''' Runs at the start of every print job, so a second print or preview starts again from the
    ''' first row and page with an empty error list.
    ''' </summary>
    Private Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        'Qui si devono azzerare parametri modificati durante stampa o escapes
        CurrHeaderPage = 0    '0 <- now no header; n <- continuing header page n
        CurrRowMain = 0       'last loaded row of main DataTable
        CurrRowDetail = 0       'ditto Detail DataTable
        CurrPage = 0
        PrintErrMsg = ""
        NbrPrintErrMsg = 0
        MaxPrintErrMsg = 30
    End Sub

    ''' <summary>
    ''' Messages collected while printing are shown once, after the last page.
    ''' </summary>
    Private Sub PrintDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.EndPrint
        If PrintErrMsg <> "" Then
            MessageBox.Show(PrintErrMsg, "Druckinformationen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
#End Region

End Class
