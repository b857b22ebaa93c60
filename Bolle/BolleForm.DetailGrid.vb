' Drives the detail-row grid of the document form. It keeps the cursor on cells that apply to the
' current row, locks the code columns on rows tied to an order detail, and switches the toolbar
' buttons with the grid's enabled state. When a ModID, MisID or ColID value is entered,
' TblDetail_ColumnChanging validates the code and looks up the article in the SelArt table. It
' then gets a price through GetPrezzi, fills descriptions, quantity, discount and amount, and
' moves the cursor to a target column. The handlers share NextColNbr, LastCellColNbr, IsCodTesto
' and IsSkipToField, and the CliFor* fields must be set before any row is edited.
Imports Config
Imports System.Data.SqlClient
Imports Dorribex
Imports GetPrezzi
Imports System.Drawing.Printing
Imports SelGenericDoc
Imports StampaEtichette
Imports PackageList
Imports Ordini
Imports TabVendite
Imports Bolle.GDIPrintFromWeb
Imports EmailPdfDoc
Imports Bolle.ClientiFornitori
Imports ControlsDorribex
Imports Impostazioni

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Language suffix appended to "Desc" and "Col" to pick the article description columns in the
    ''' client's language.
    ''' </summary>
    Dim CliForLingua As String
    ''' <summary>
    ''' Price list key passed to GetPrezzi as TabID.
    ''' </summary>
    Dim CliForListino As String
    ''' <summary>
    ''' Name of the SelArt column copied into DescMis.
    ''' </summary>
    Dim CliForMisDesc As String
    ''' <summary>
    ''' Written into BollaID of every row that completes an article lookup.
    ''' </summary>
    Dim SelectedBollaID As Int32
    ''' <summary>
    ''' Passed unchanged to GetPrezzi as ChkCompoInAllMisure.
    ''' </summary>
    Dim CompoInAllMisure As Boolean
    ''' <summary>
    ''' Column of the last cell handled by CurrentCellChanged; comparing it with the new column
    ''' gives the direction of movement.
    ''' </summary>
    Dim LastCellColNbr As Int32
    ''' <summary>
    ''' Replaced by a new instance on every successful article lookup.
    ''' </summary>
    Dim GetP As GetPrezzi.GetPrezzi
    ''' <summary>
    ''' When not Nothing, ToolBarButton7 is re-enabled whenever the grid becomes enabled.
    ''' </summary>
    Dim TblCopiaRighe As System.Data.DataTable

    ''' <summary>
    ''' Dataset holding the BolleDetail rows bound to the grid and the SelArt article cache searched
    ''' by key.
    ''' </summary>
    Friend WithEvents DsBolle1 As Bolle.dsBolle
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' If either A1 box is checked, the PrezzoA1 price is requested and used instead of Prezzo.
    ''' </summary>
    Friend WithEvents CheckPrezziA1_Comm As System.Windows.Forms.CheckBox
    Friend WithEvents CheckPrezziA1_Cash As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' Works on the binding manager's current row. Columns 6 to 8 are unlocked first, then locked
    ''' again only when that row is attached and its OrdDetailID is non-zero. IsCodTesto ends as 1
    ''' for text codes and -1 otherwise.
    ''' </summary>
    Private Sub ChkCodiceReadOnly(ByVal cc As Int32)

        Dim CurMan As System.Windows.Forms.BindingManagerBase = Me.BindingContext(DataGridBolleDetail.DataSource, DataGridBolleDetail.DataMember)
        DataGridTextBoxColumn6.ReadOnly = False
        DataGridTextBoxColumn7.ReadOnly = False
        DataGridTextBoxColumn8.ReadOnly = False

        If CurMan.Count > 0 Then
            With CType(CurMan.Current, System.Data.DataRowView).Row
                ' A detached row is a new row not yet added to the table, so its code columns stay
                ' editable.
                If .RowState <> DataRowState.Detached Then
                    If .Item("OrdDetailID") <> 0 Then
                        DataGridTextBoxColumn6.ReadOnly = True
                        DataGridTextBoxColumn7.ReadOnly = True
                        DataGridTextBoxColumn8.ReadOnly = True
                    End If
                End If
            End With
        End If

        ' Reset before checking so a value left from the previous row cannot carry over.
        IsCodTesto = -1
        If CurMan.Count > 0 Then
            With CType(CurMan.Current, System.Data.DataRowView).Row
                If Not .Item("CodControl") Is DBNull.Value Then
                    Dim CodControl As New Config.CodControl(.Item("CodControl"))
                    If CodControl.CodTesto Then IsCodTesto = 1
                End If
            End With
        End If

    End Sub
    ''' <summary>
    ''' Button 7 is only re-enabled when copied rows exist. Disabling the grid also hides the
    ''' document text panel.
    ''' </summary>
    Private Sub DataGridBolleDetail_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridBolleDetail.EnabledChanged
        If DataGridBolleDetail.Enabled Then
            ToolBarButton6.Enabled = True
            ToolBarButton8.Enabled = True
            If Not TblCopiaRighe Is Nothing Then
                ToolBarButton7.Enabled = True
            End If
            ToolBarButton9.Enabled = True
            ToolBarButton10.Enabled = True
        Else
            ToolBarButton6.Enabled = False
            ToolBarButton7.Enabled = False
            ToolBarButton8.Enabled = False
            ToolBarButton9.Enabled = False
            ToolBarButton10.Enabled = False
            PanelTestoDoc.Visible = False
        End If
        LinkTestoDoc.Enabled = DataGridBolleDetail.Enabled
    End Sub
    Private Sub DataGridBolleDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridBolleDetail.Enter

        ' Entering the grid always starts editing from the first column.
        If DataGridBolleDetail.CurrentCell.ColumnNumber <> 0 Then
            DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, 0)
        End If

    End Sub
    ''' <summary>
    ''' Setting CurrentCell inside this handler raises CurrentCellChanged again, so each redirect
    ''' below is handled by a nested call for the new cell. The Exit Sub statements stop the outer
    ''' call from continuing with the old column.
    ''' </summary>
    Private Sub DataGridBolleDetail_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridBolleDetail.CurrentCellChanged


        If DataGridBolleDetail.CurrentRowIndex > -1 Then
            Dim row, col As Int32
            Dim CurMan As System.Windows.Forms.BindingManagerBase
            row = DataGridBolleDetail.CurrentCell.RowNumber
            col = DataGridBolleDetail.CurrentCell.ColumnNumber

            ' NextColNbr gives the skip direction. Moving left gives -1 and moving right gives +1;
            ' staying on the same column flips the previous value. Example: LastCellColNbr 3 and
            ' col 2 gives -1, so a placeholder cell is skipped leftwards to column 1.
            Select Case LastCellColNbr
                Case Is > col
                    NextColNbr = -1
                Case col
                    If NextColNbr > 0 Then
                        NextColNbr = -1
                    Else
                        NextColNbr = 1
                    End If
                Case Is < col
                    NextColNbr = 1
            End Select

            ' A "-" placeholder in column 1 or 2 is passed over in the current direction.
            ' LastCellColNbr is not updated first, so the nested call still sees the original
            ' starting column.
            If col = 1 Or col = 2 Then
                If Not DataGridBolleDetail.Item(row, col) Is DBNull.Value AndAlso DataGridBolleDetail.Item(row, col) = "-" Then
                    DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, DataGridBolleDetail.CurrentCell.ColumnNumber + NextColNbr)
                    Exit Sub
                End If
            End If

            ' No cell beyond column 2 may be edited until the first three cells hold values;
            ' otherwise the cursor goes back to column 0.
            If col > 2 Then
                If DataGridBolleDetail.Item(row, 0) Is DBNull.Value OrElse DataGridBolleDetail.Item(row, 1) Is DBNull.Value _
                OrElse DataGridBolleDetail.Item(row, 2) Is DBNull.Value Then
                    DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, 0)
                    Exit Sub
                End If

            End If

            ' VenditeQdefArt is tested as a Boolean here, so any non-zero value counts. On a new
            ' row that already has a non-zero price, column 7 is skipped and the cursor goes to
            ' the next row.
            If col = 7 Then
                If VenditeQdefArt Then
                    Dim CurRowView As DataRowView = CType(Me.BindingContext(DataGridBolleDetail.DataSource, _
                                              DataGridBolleDetail.DataMember).Current, DataRowView)
                    With CurRowView
                        If .Row.RowState = DataRowState.Detached Then
                            If Not .Item("Prezzo") Is DBNull.Value Then
                                If .Item("Prezzo") <> 0 Then
                                    DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber + 1, 0)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End With

                End If
            End If

            ' The universal layout never stops on columns 4 and 5.
            If CurrLayout = "universal" AndAlso (col = 4 Or col = 5) Then
                DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, DataGridBolleDetail.CurrentCell.ColumnNumber + NextColNbr)
                Exit Sub
            End If

            CurMan = Me.BindingContext(DataGridBolleDetail.DataSource, DataGridBolleDetail.DataMember)
            If CurMan.Count > 0 Then
                With CType(CurMan.Current, System.Data.DataRowView)

                    If Not .Item("CodControl") Is DBNull.Value Then
                        Dim CodControl As String = .Item("CodControl")

                        ' Text codes send any column from 4 up to just before LASTDETAILCOL to the
                        ' next row. Manual-description codes with an empty description go back to
                        ' column 3 so it can be filled.
                        If col >= 4 And col < LASTDETAILCOL Then

                            If New Config.CodControl(CodControl).CodTesto Then
                                If col < LASTDETAILCOL Then
                                    DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber + 1, 0)
                                    Exit Sub
                                End If
                            ElseIf New Config.CodControl(CodControl).CodManualDesc Then
                                If Not .Item(DescFldName) Is DBNull.Value AndAlso CType(.Item(DescFldName), String) = "" Then
                                    DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, 3)
                                    Exit Sub
                                End If
                            End If
                        End If

                        ' There is no Exit Sub in this block. After the nested call for the new
                        ' cell returns, the CodNoPrezzo test and the lines below still run with
                        ' the original col.
                        If col = 7 Then 'prezzo
                            If New Config.CodControl(CodControl).CodNoQtyPrezzo Then
                                DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, DataGridBolleDetail.CurrentCell.ColumnNumber + NextColNbr)
                            End If
                            If New Config.CodControl(CodControl).CodNoPrezzo Then
                                DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber + 1, 0)
                            End If
                        End If

                    End If

                End With
            End If
            ' Stored only when no earlier redirect exited, so the next call measures direction
            ' from this column.
            LastCellColNbr = col
            ChkCodiceReadOnly(DataGridBolleDetail.CurrentCell.RowNumber)
        End If

    End Sub
    ''' <summary>
    ''' Checks and fills a detail row when a code column receives a non-null value. Key holds ModID,
    ''' MisID, ColID and Gruppo in the order Rows.Find expects for SelArt. Throwing an exception out
    ''' of this handler means the proposed value is not stored. The handlers are detached around
    ''' this method's own writes to e.Row, so those writes do not call it again.
    ''' </summary>
    Private Sub TblDetail_ColumnChanging(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        If (e.Column.ColumnName = "ModID" Or e.Column.ColumnName = "MisID" Or e.Column.ColumnName = "ColID") _
         AndAlso Not e.ProposedValue Is DBNull.Value Then

            Dim Key(3) As Object, DatiArt As String(), GruppoID As String
            ' Column the cursor jumps to after a successful lookup: 5 by default, or 3 in the
            ' universal layout, which skips 4 and 5. It is adjusted by code type further down; 0
            ' means no jump.
            Dim ForceAutoRead As Short = 5
            If CurrLayout = "universal" Then
                ForceAutoRead = 3
            End If

            Select Case e.Column.ColumnName
                Case "ModID"
                    e.ProposedValue = CType(e.ProposedValue, String).ToUpper

                    Key(0) = e.ProposedValue
                    Key(1) = e.Row("MisID")
                    Key(2) = e.Row("ColID")

                    ' GetDatiModello returns the group in element 0 and the control code in
                    ' element 1. An empty group leaves Gruppo and Key(3) unchanged.
                    DatiArt = GetDatiModello(Key(0))
                    If DatiArt(0) <> "" Then
                        RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        e.Row("Gruppo") = DatiArt(0)
                        AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        Key(3) = e.Row("Gruppo")
                    End If

                    GruppoID = DatiArt(1)
                    ' A known control code decides whether size and colour apply. If they apply, a
                    ' "-" placeholder is cleared to null so a real value must be entered; if not,
                    ' "-" is forced. Example: a group without ArtMisura gets MisID "-", and the
                    ' grid then skips that cell.
                    If GruppoID <> "" Then
                        e.Row.RowError = ""

                        RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                        If New Config.CodControl(GruppoID).ArtMisura Then
                            If Not e.Row("MisID") Is DBNull.Value Then
                                If e.Row("MisID") = "-" Then
                                    Key(1) = DBNull.Value : e.Row("MisID") = DBNull.Value
                                End If
                            End If
                        Else
                            Key(1) = "-" : e.Row("MisID") = "-"
                        End If

                        If New Config.CodControl(GruppoID).ArtColore Then
                            If Not e.Row("ColID") Is DBNull.Value Then
                                If e.Row("ColID") = "-" Then
                                    Key(2) = DBNull.Value : e.Row("ColID") = DBNull.Value
                                End If
                            End If
                        Else
                            Key(2) = "-" : e.Row("ColID") = "-"
                        End If

                        AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                        AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    Else
                        ' An unknown model code is always rejected. When CercaSubArt returns True,
                        ' the pending edit is cancelled instead of marking the row with the
                        ' message.
                        Dim msg As String = "Kodex " + Key(0) + " nicht vorhanden!"
                        If CercaSubArt(Key(0), msg) Then
                            Dim CurMan As System.Windows.Forms.BindingManagerBase = Me.BindingContext(DataViewDetail)
                            CurMan.CancelCurrentEdit()
                        Else
                            e.Row.RowError = msg
                        End If
                        Throw New System.Exception()
                    End If

                    ' The universal layout only marks the row when both size and colour are still
                    ' required. Processing continues regardless.
                    If CurrLayout = "universal" Then
                        If Key(1) Is DBNull.Value AndAlso Key(2) Is DBNull.Value Then
                            Dim msg As String = "Im Dokumentlayout ""universal"" ist der Kodex " + Key(0) + " nicht erlaubt!"
                            e.Row.RowError = msg
                        End If
                    End If

                    ' Textblock codes only show an information message; the code itself is still
                    ' accepted.
                    If Not GruppoID = "" Then
                        If New Config.CodControl(GruppoID).CodBloccoTesto Then
                            Dim RowData(1) As String

                            RowData(0) = "Dieser Kodex entspricht einem Textblock und ist nur für die Dokument Nachricht bestimmt!" + vbCrLf + vbCrLf _
                                       + "Wählen Sie den Kodex im ""suche Artikel"" Fenster, um den Textblock in die Dokumentnachricht autom. einzufügen."

                            RowData(1) = "Artikelkodex Kontrolle"
                            MessageBox.Show(RowData(0), RowData(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If

                Case "MisID"

                    ' MisID is upper-cased only in the sportswear layout, and ColID never is.
                    If CurrLayout = "sportswear" Then
                        e.ProposedValue = CType(e.ProposedValue, String).ToUpper
                    End If

                    Key(0) = e.Row("ModID")
                    Key(1) = e.ProposedValue
                    Key(2) = e.Row("ColID")
                    Key(3) = e.Row("Gruppo")
                Case "ColID"
                    Key(0) = e.Row("ModID")
                    Key(1) = e.Row("MisID")
                    Key(2) = e.ProposedValue
                    Key(3) = e.Row("Gruppo")

            End Select


            ' The lookup waits until all four key parts are present. Example: a model entered for
            ' a group that needs sizes leaves MisID null, so nothing happens until the size is
            ' typed.
            If Not Key(0) Is DBNull.Value AndAlso Not Key(1) Is DBNull.Value _
            AndAlso Not Key(2) Is DBNull.Value AndAlso Not Key(3) Is DBNull.Value Then

                ' SelArt acts as a cache. On a miss, ReadArtDetail is called and the search
                ' repeated. If it still fails, Gruppo is refreshed from GetDatiModello and the
                ' search is tried once more with the new group.
                Dim RowAnagr As DataRow = DsBolle1.SelArt.Rows.Find(Key)

                If RowAnagr Is Nothing Then
                    ReadArtDetail(Key)
                    RowAnagr = DsBolle1.SelArt.Rows.Find(Key)
                    If RowAnagr Is Nothing Then
                        DatiArt = GetDatiModello(Key(0))
                        If DatiArt(0) <> "" Then
                            RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                            e.Row("Gruppo") = DatiArt(0)
                            AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                            AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged

                            Key(3) = e.Row("Gruppo")
                        End If
                    End If


                    RowAnagr = DsBolle1.SelArt.Rows.Find(Key)
                End If

                If RowAnagr Is Nothing Then
                    Dim msg As String = "Artikel " + Key(0) + "/" + Key(1) + "/" + Key(2) + " nicht vorhanden!"
                    ' Unlike the model check above, the exception is thrown only when CercaSubArt
                    ' returns False. After a cancelled edit the method returns normally.
                    If CercaSubArt(Key(0), msg) Then
                        Dim CurMan As System.Windows.Forms.BindingManagerBase = Me.BindingContext(DataViewDetail)
                        CurMan.CancelCurrentEdit()
                    Else
                        e.Row.RowError = msg
                        Throw New System.Exception()
                    End If
                Else

                    ' Handlers are removed for the many writes below. The Finally block restores
                    ' them even when a conversion or price call throws, so validation stays
                    ' attached.
                    RemoveHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    RemoveHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    Try

                    e.Row.RowError = ""

                    Dim FldPrezzo As String = "Prezzo"
                    If CheckPrezziA1_Comm.Checked Or CheckPrezziA1_Cash.Checked Then
                        FldPrezzo = "PrezzoA1"
                    End If
                    ' A fresh GetPrezzi object is filled with the connection, price list and
                    ' article keys. The selected price field is passed as ChkPrezzoAnno.
                    GetP = New GetPrezzi.GetPrezzi
                    GetP.ConnStr = SqlConn.ConnectionString
                    GetP.PrezziKeys.CodControl = RowAnagr.Item("CodControl").ToString()
                    GetP.PrezziKeys.TabID = CliForListino
                    GetP.PrezziKeys.ModID = RowAnagr.Item("ModID").ToString()
                    GetP.PrezziKeys.MisID = RowAnagr.Item("MisID").ToString()
                    GetP.PrezziKeys.ColID = RowAnagr.Item("ColID").ToString()
                    GetP.ChkZeroInSammel = True
                    GetP.ChkPrezzoAnno = FldPrezzo
                    GetP.ChkCompoInAllMisure = CompoInAllMisure
                    GetP.Prezzi()

                    ' Any price message is shown, with an error icon when GPReturn is True and an
                    ' exclamation icon otherwise.
                    If GetP.GPMessage <> "" Then
                        If GetP.GPReturn Then
                            MessageBox.Show(RowAnagr.Item("Desc" & CliForLingua) + ":" + vbCrLf + GetP.GPMessage, "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show(RowAnagr.Item("Desc" & CliForLingua) + ":" + vbCrLf + GetP.GPMessage, "Preisermittlung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                    Dim PrezzoProIndex As Decimal
                    If CheckPrezziA1_Comm.Checked Or CheckPrezziA1_Cash.Checked Then
                        PrezzoProIndex = GetP.PrezziImporti.PrezzoA1
                    Else
                        PrezzoProIndex = GetP.PrezziImporti.Prezzo
                    End If

                    GruppoID = RowAnagr.Item("CodControl")

                    ' Defaults keep the row's current quantity and amount, and take the discount
                    ' from txbSconto as a fraction (e.g. "10" gives 0.1). Text that does not
                    ' convert to Single throws here.
                    Dim NewQuantita As Object = e.Row("Quantita")
                    Dim NewSconto As Object = CType(txbSconto.Text, Single) / 100
                    Dim NewImporto As Object = e.Row("Importo")
                    ' New rows take the code's default quantity, which VenditeQdefArt overrides
                    ' for normal codes when it is non-zero.
                    If e.Row.RowState = DataRowState.Detached Then
                        NewQuantita = CType(New Config.CodControl(GruppoID).QDefault, Single)
                        If Not VenditeQdefArt = 0 Then
                            If New Config.CodControl(GruppoID).CodNormale Then
                                NewQuantita = VenditeQdefArt
                            End If
                        End If
                    End If

                    ' Text codes carry no quantity, discount or amount. Codes without quantity or
                    ' price, other than CodImmMisure codes, use their default quantity and no
                    ' discount. For these, a found price becomes a fixed amount and the price is
                    ' reset to 0 so it is not recalculated below. With no price found, the amount
                    ' comes from ImportoPercentSuSomma.
                    If New Config.CodControl(GruppoID).CodTesto Then
                        NewQuantita = 0.0F : NewSconto = 0.0F : NewImporto = 0D
                    ElseIf Not New Config.CodControl(GruppoID).CodImmMisure AndAlso New Config.CodControl(GruppoID).CodNoQtyPrezzo Then
                        NewQuantita = CType(New Config.CodControl(GruppoID).QDefault, Single)
                        NewSconto = 0.0F
                        If Not PrezzoProIndex = 0 Then
                            NewImporto = PrezzoProIndex
                            PrezzoProIndex = 0
                        Else
                            NewImporto = ImportoPercentSuSomma(GruppoID)
                        End If
                    End If

                    e.Row("BollaID") = SelectedBollaID

                    e.Row("ModID") = RowAnagr.Item("ModID")

                    e.Row("MisID") = RowAnagr.Item("MisID")
                    e.Row("ColID") = RowAnagr.Item("ColID")
                    e.Row("DescMod") = RowAnagr.Item("Desc" & CliForLingua)
                    e.Row("DescMis") = RowAnagr.Item(CliForMisDesc)
                    e.Row("DescCol") = RowAnagr.Item("Col" & CliForLingua)
                    e.Row("DescUnica") = ""

                    ' The universal layout shows no separate size or colour descriptions.
                    If CurrLayout = "universal" Then
                        e.Row("DescMis") = "" : e.Row("DescCol") = ""
                    End If

                    e.Row("Quantita") = NewQuantita
                    e.Row("Prezzo") = PrezzoProIndex
                    e.Row("Sconto") = NewSconto
                    e.Row("Importo") = NewImporto

                    ' Order references are zeroed only on new rows. OrdDetailID 0 keeps the code
                    ' columns editable in ChkCodiceReadOnly.
                    If e.Row.RowState = DataRowState.Detached Then

                        e.Row("Note") = DBNull.Value
                        e.Row("Provvigione") = 0
                        e.Row("QEvaso") = 0
                        e.Row("QPreparato") = 0
                        e.Row("OrdDetailID") = 0
                        e.Row("OrdID") = 0

                    End If

                    e.Row("CodControl") = GruppoID

                    ' Text and manual-description codes get target 0, so the cursor stays put. A
                    ' text code whose description is already filled jumps to LASTDETAILCOL
                    ' instead. CodImmMisure moves the target one column earlier. Codes without
                    ' quantity or price, and normal codes with a skipped default quantity, move it
                    ' one later, or to LASTDETAILCOL when an amount already exists. Example:
                    ' default layout, such a code with amount 0, gives column 6.
                    If New Config.CodControl(GruppoID).CodTesto Then
                        ForceAutoRead = 0

                        If Not e.Row(DescFldName) Is DBNull.Value Then
                            If CType(e.Row(DescFldName), String) <> "" Then
                                ForceAutoRead = LASTDETAILCOL
                            End If
                        End If

                    ElseIf New Config.CodControl(GruppoID).CodManualDesc Then
                        ForceAutoRead = 0
                    ElseIf New Config.CodControl(GruppoID).CodImmMisure Then
                        ForceAutoRead = ForceAutoRead - 1
                    ElseIf New Config.CodControl(GruppoID).CodNoQtyPrezzo Then
                        ForceAutoRead = ForceAutoRead + 1

                        If CType(e.Row("Importo"), Decimal) <> 0 Then
                            ForceAutoRead = LASTDETAILCOL
                        End If

                    ElseIf SkipVenditeQdefArt AndAlso New Config.CodControl(GruppoID).CodNormale AndAlso Not VenditeQdefArt = 0 Then

                        ForceAutoRead = ForceAutoRead + 1

                        If Not e.Row("Importo") Is DBNull.Value Then
                            If CType(e.Row("Importo"), Decimal) <> 0 Then
                                ForceAutoRead = LASTDETAILCOL
                            End If
                        End If

                    End If

                    ' Amount is the price less the discount times the quantity, rounded to 2
                    ' places. Math.Round on a Double rounds halves to even. Example: price 12.50,
                    ' discount 0.1 and quantity 3 give 33.75. With price 0, an existing or fixed
                    ' amount is kept and null becomes 0.
                    If e.Row("Prezzo") <> 0 Then
                        e.Row("Importo") = CType(Math.Round(e.Row("Prezzo") * (1 - CType(e.Row("Sconto"), Double)) * CType(e.Row("Quantita"), Double), 2), Decimal)
                    Else
                        If e.Row("Importo") Is DBNull.Value Then
                            e.Row("Importo") = 0D
                        End If
                    End If

                    Finally
                    AddHandler DsBolle1.BolleDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
                    AddHandler DsBolle1.BolleDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
                    End Try
                    ' Runs after the handlers are restored, for the article row that was found.
                    LoadPibFoto(RowAnagr, pibFoto)

                    ' IsSkipToField is set before moving, so no further jump happens while it
                    ' stays True. The move raises CurrentCellChanged for the target column.
                    If ForceAutoRead <> 0 And Not IsSkipToField Then
                        IsSkipToField = True
                        DataGridBolleDetail.CurrentCell = New DataGridCell(DataGridBolleDetail.CurrentCell.RowNumber, ForceAutoRead)
                    End If

                End If
            End If

        End If

        ' Discount is typed as a percentage and stored as a fraction, so 15 becomes 0.15. The
        ' write to Sconto above happens with this handler detached, so that value is not divided
        ' again.
        If e.Column.ColumnName = "Sconto" AndAlso Not e.ProposedValue Is DBNull.Value Then
            e.ProposedValue = e.ProposedValue / 100
        End If

    End Sub

End Class
