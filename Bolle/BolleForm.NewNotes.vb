' Builds, checks and deletes documents held in the DsBolle1 dataset: a Bolle header, its
' BolleDetail rows, PartiCli ledger rows and Archivio history rows. A new document starts in
' SetupBolleRowNew or SetupBolleRowDaDocumento, which clear the tables, load the customer row, add
' the header and then create PartiCli rows through SetupPartiRowNew and SubSetupPartiRowNew.
' DeleteBolle marks ledger, detail and header rows deleted, validates with TblsError and
' CheckPrezzoZero, then passes the header and the captured detail changes to UpdateBolle.
' SetupAndClosePartiRows books an offsetting PAG row and, once the ledger sums to zero, closes it
' and writes through the data adapters. The shared state includes DsBolle1, TipoBollaID, the fixed
' customer IDs and IsControlShifted.
Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed customer IDs that butPrezziOK_Click opens documents for; SetupBolleRowNew leaves the
    ''' grid caption empty when the customer is one of these.
    ''' </summary>
    Private CliDistinta As Integer
    Private CliCash As Integer


    ''' <summary>
    ''' Supplies dialog texts; DeleteBolle splits ConfirmDoCDel at "|" and uses part 0 as the
    ''' message and part 1 as the caption, so the text must contain that separator.
    ''' </summary>
    Private BelvevikMsg As BelvevikMessages

    ''' <summary>
    ''' A customer whose ID equals CfgDistributorID gets pool descriptions shown in SelOrdini;
    ''' DistributorSigla becomes RifDesc on pool ledger rows; InsegnaLayoutEnabled picks the
    ''' "insegna;layout" form of LayoutInsegna over the layout alone.
    ''' </summary>
    Private CfgDistributorID As Integer
    Private DistributorSigla As String
    Private InsegnaLayoutEnabled As Boolean

    Friend WithEvents GroupCommessa As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Appends one Archivio row mirroring a detail row read in the RowVerDetail version; rows whose
    ''' CodControl marks them as text are skipped.
    ''' </summary>
    Private Function SubWriteArchivio(ByVal drB As DataRow, ByVal drD As DataRow, ByVal RowVerDetail As DataRowVersion) As Boolean
        Dim drA As DataRow
        Dim Quantita As Single
        Dim Importo As Decimal

        Dim cf As New Config.CodControl(drD("CodControl", RowVerDetail))
        If Not cf.CodTesto Then
            Dim RowVerTest As DataRowVersion
            Dim TabID As String = CliForListino

            ' A deleted header has no Current version and reading it would throw, so its Original
            ' values are used.
            Select Case drB.RowState

                Case DataRowState.Deleted
                    RowVerTest = DataRowVersion.Original

                Case Else
                    RowVerTest = DataRowVersion.Current

            End Select

            Quantita = drD("Quantita", RowVerDetail)
            Importo = drD("Importo", RowVerDetail)
            ' Writing the Original version books a reversal: quantity 3 and amount 45.00 become -3
            ' and -45.00, cancelling the earlier entry. A zero quantity is left alone so it is not
            ' stored as a negative zero.
            If RowVerDetail = DataRowVersion.Original Then
                ' cancella il meno
                If Quantita <> 0 Then Quantita *= -1
                Importo *= -1
            End If

            drA = DsBolle1.Archivio.NewRow()
            drA("DataOperaz") = Date.Now
            drA("DataDoc") = drB("Data", RowVerTest)
            drA("NumDoc") = drB("ID", RowVerTest)
            drA("CliID") = drB("CliID", RowVerTest)
            drA("ModID") = drD("ModID", RowVerDetail)
            drA("MisID") = drD("MisID", RowVerDetail)
            drA("ColID") = drD("ColID", RowVerDetail)
            drA("DescMod") = drD("DescMod", RowVerDetail)
            drA("DescMis") = drD("DescMis", RowVerDetail)
            drA("DescCol") = drD("DescCol", RowVerDetail)
            drA("Quantita") = Quantita
            drA("Prezzo") = drD("Prezzo", RowVerDetail)
            drA("Importo") = Importo
            drA("Note") = drD("Note", RowVerDetail)
            drA("CodControl") = drD("CodControl", RowVerDetail)
            drA("Gruppo") = drD("Gruppo", RowVerDetail)
            ' TabID comes from the form's current CliForListino value, not from either row.
            drA("TabID") = TabID
            drA("CauPartiID") = drB("CauPartiID", RowVerTest)
            drA("Sconto") = drD("Sconto", RowVerDetail)
            drA("PoolCliID") = drB("PoolCliID", RowVerTest)
            drA("DescUnica") = drD("DescUnica", RowVerDetail)
            DsBolle1.Archivio.Rows.Add(drA)
        End If
    End Function

    ''' <summary>
    ''' Acts on the header under bmTblMain only when DataViewBolle has rows. It returns
    ''' UpdateBolle's result, and False when the user declines or TblsError reports a problem.
    ''' </summary>
    Private Function DeleteBolle() As Boolean
        If DataViewBolle.Count > 0 Then
            Dim drB As DataRow = CType(bmTblMain.Current, DataRowView).Row
            Dim MsgParts() As String = BelvevikMsg.ConfirmDoCDel.Split("|")
            Dim numero As String = drB("ID").ToString
            ' The prompt shows Numero when it is set and falls back to ID otherwise.
            If drB("Numero") IsNot System.DBNull.Value Then numero = drB("Numero").ToString
            MsgParts(0) = labDocTipo.Text + ": " + numero + " - " + CDate(drB("Data")).ToShortDateString + " - " + drB("RagioneSoc") + vbCrLf + vbCrLf + MsgParts(0)
            MsgParts(1) = labDocTipo.Text & " " & MsgParts(1)

            If MessageBox.Show(MsgParts(0), MsgParts(1), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' With no ledger rows loaded, only the assertion message appears and the deletion
                ' still goes ahead.
                If DsBolle1.PartiCli.Rows.Count > 0 Then
                    For i As Integer = 0 To DsBolle1.PartiCli.Rows.Count - 1
                        DsBolle1.PartiCli.Rows(i).Delete()
                    Next
                Else
                    MsgBox("Assertion failed(DeleteBolle DeleteParti()): parti rows <> 1!")
                End If

                ' The handler is detached while every detail row is deleted, so
                ' TblDetail_RowDeleted is not raised once per row; it is reattached right after.
                RemoveHandler DsBolle1.BolleDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                ' Select() returns an array snapshot, so deleting rows while looping does not
                ' change the sequence being enumerated.
                For Each drD As DataRow In DsBolle1.BolleDetail.Select()
                    drD.Delete()
                Next
                AddHandler DsBolle1.BolleDetail.RowDeleted, AddressOf TblDetail_RowDeleted
                ' Taken after the details are deleted and before the header is. GetChanges returns
                ' Nothing when there are no changes, hence the Nothing check before Dispose.
                Dim cDel As DataTable = DsBolle1.BolleDetail.GetChanges()
                drB.Delete()
                If TblsError() Then
                    MsgBox("Error while deleting bolle rows in mem")
                Else
                    DeleteBolle = UpdateBolle(drB, cDel)
                    If cDel IsNot Nothing Then
                        cDel.Dispose()
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns True when any check fails. It first settles the pending edit in the detail grid,
    ''' then checks the HasErrors flags of both tables. The zero-price check runs only if neither
    ''' table has errors.
    ''' </summary>
    Private Function TblsError() As Boolean
        Dim ErrInTbls As Boolean = False

        Try
            Dim ControlModello As String = CType(Me.BindingContext(DataViewDetail).Current, DataRowView).Item("DescMod")
            ' An empty DescMod means the row was never confirmed: the edit is cancelled and the
            ' user is told the last entry was lost. Any exception while reading the current row
            ' also cancels the edit.
            If ControlModello = "" Then
                Me.BindingContext(DataViewDetail).CancelCurrentEdit()
                Dim Values() As String = {"Die letzte Eingabe wurde nicht bestätigt und ging deshalb verloren!", "Check letzte Eingabe"}
                MessageBox.Show(Values(0), Values(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Me.BindingContext(DataViewDetail).EndCurrentEdit()
            End If
        Catch ex As Exception
            Me.BindingContext(DataViewDetail).CancelCurrentEdit()
        End Try

        If DsBolle1.Bolle.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInBolle, BelvevikMsg.ErrInBolle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ErrInTbls = True
        End If
        If DsBolle1.BolleDetail.HasErrors Then
            MessageBox.Show(BelvevikMsg.ErrInBolleDetail, BelvevikMsg.ErrInBolleDetailCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ErrInTbls = True
        End If
        If Not ErrInTbls Then
            ' check null prices
            Dim bmDet As BindingManagerBase = Me.BindingContext(DataGridBolleDetail.DataSource, DataGridBolleDetail.DataMember)
            ErrInTbls = CheckPrezzoZero(DsBolle1.BolleDetail.DefaultView, bmDet)

            If ErrInTbls Then
                ' Moves the grid's current cell to column 7 of the row that CheckPrezzoZero
                ' positioned on.
                DataGridBolleDetail.CurrentCell = New DataGridCell(bmDet.Position, 7)
            End If
        End If

        TblsError = ErrInTbls
    End Function

    ''' <summary>
    ''' Walks the view in order and skips rows whose CodControl flags no quantity/price, no price or
    ''' text. At the first row with price 0 the user is asked whether to continue. Answering Yes
    ''' ends the scan with False, so later zero prices are not asked about. Answering No returns
    ''' True and moves bmDet to that row. With prices 10, 0, 0 and the answer No, the result is True
    ''' with Position 1.
    ''' </summary>
    Private Function CheckPrezzoZero(ByVal DataViewDetail As DataView, ByVal bmDet As BindingManagerBase) As Boolean
        CheckPrezzoZero = False
        For RowNumber As Integer = 0 To DataViewDetail.Count - 1
            Dim drV As DataRowView = DataViewDetail.Item(RowNumber)
            Dim cf As New Config.CodControl(drV("CodControl"))

            If Not cf.CodNoQtyPrezzo Then
                If Not cf.CodNoPrezzo Then
                    If Not cf.CodTesto Then
                        If drV("Prezzo") = 0 Then

                            Dim Answer As DialogResult = MessageBox.Show("es wurde eine Zeile mit Preis = 0 gefunden!" & vbCrLf & "trotzdem fortfahren?", "Preiskontrolle", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                            If Answer <> DialogResult.No Then
                                Exit For
                            End If

                            CheckPrezzoZero = True
                            bmDet.Position = RowNumber
                            Exit For
                        End If
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Looks only at direct children and compares exact types, so nested controls and subclasses of
    ''' the scroll bars are left untouched.
    ''' </summary>
    Private Sub SetScrollBarEnable(ByVal aControl As Control)
        Dim c As Control

        For Each c In aControl.Controls
            If c.GetType() Is GetType(VScrollBar) Or c.GetType() Is GetType(HScrollBar) Then
                c.Enabled = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The prefix comes from the TabCauParti row of TipoBollaID, column "Cau" plus CliForLingua; a
    ''' value "X" reads column "CauX". If the causale is missing, the caption starts with the
    ''' customer parts, which callers pass already prefixed with ": " and " - ".
    ''' </summary>
    Private Sub SetupDataGridBolleDetailCaption(ByVal RagioneSoc As String, ByVal Localita As String, ByVal Telefono As String)
        Dim drTipo As DataRow = Nothing
        Dim Tipo As String = ""

        drTipo = DsBolle1.TabCauParti.FindByID(TipoBollaID)
        If Not drTipo Is Nothing Then
            Tipo = Tipo + drTipo("Cau" + CliForLingua)
        End If

        DataGridBolleDetail.CaptionText = Tipo + RagioneSoc + Localita + Telefono
    End Sub

    ''' <summary>
    ''' IsControlShifted makes repeated calls harmless, because layout moves only on a state change.
    ''' ActionAmount 1 moves the grid and GroupSelArt up by GroupBolla's height and grows them by
    ''' the same amount, and -1 undoes it. With a height of 120, a grid at Y 300 and height 200 ends
    ''' at Y 180 and height 320.
    ''' </summary>
    Private Sub ControlsShiftUp(ByVal ShiftUp As Boolean)
        Dim MoveAmount As Integer = GroupBolla.Size.Height
        Dim ActionAmount As Short = 0

        If ShiftUp Then
            If Not IsControlShifted Then ActionAmount = 1
            IsControlShifted = True
        Else
            If IsControlShifted Then ActionAmount = -1
            IsControlShifted = False
        End If
        ' A nonzero Short converts to True, so the move runs for both 1 and -1.
        If ActionAmount Then
            DataGridBolleDetail.Location = New System.Drawing.Point(DataGridBolleDetail.Location.X, DataGridBolleDetail.Location.Y - (MoveAmount * ActionAmount))
            DataGridBolleDetail.Size = New System.Drawing.Size(DataGridBolleDetail.Size.Width, DataGridBolleDetail.Size.Height + (MoveAmount * ActionAmount))

            GroupSelArt.Location = New System.Drawing.Point(GroupSelArt.Location.X, GroupSelArt.Location.Y - (MoveAmount * ActionAmount))
            GroupSelArt.Size = New System.Drawing.Size(GroupSelArt.Size.Width, GroupSelArt.Size.Height + (MoveAmount * ActionAmount))
        End If

        ' Z-order follows the state whether or not anything moved: shifted brings GroupCommessa to
        ' the front, unshifted brings DataGridBolle to the front.
        If IsControlShifted Then
            DataGridBolle.SendToBack()
            GroupSpedizione.SendToBack()

            GroupCommessa.BringToFront()
        Else
            GroupCommessa.SendToBack()

            DataGridBolle.BringToFront()
        End If
        SetTipoBollaFlag("")
    End Sub

    Private Sub butPrezziOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrezziOK.Click
        GroupSelArt.Enabled = True
        DataGridBolleDetail.Enabled = True

        ' IsPwdCli is reset first because SetupBolleRowNew stores it in the header's Preparato
        ' column.
        If IsPREDIST Then
            IsPwdCli = False
            SetupBolleRowNew(CliDistinta, 0)
        End If
        If IsPRECASH Then
            IsPwdCli = False
            SetupBolleRowNew(CliCash, 0)
        End If

        DataGridBolleDetail.Focus()
    End Sub

    ''' <summary>
    ''' The order of steps matters. Tables are cleared before the customer lookup, so a missing
    ''' customer leaves them empty. The header is added before TestoDoc is set and before the ledger
    ''' rows read its ID. Controls are enabled only when SetupPartiRowNew succeeds.
    ''' </summary>
    Private Sub SetupBolleRowNew(ByVal CliForID As Integer, ByVal PoolCliID As Integer)
        Dim drB As DataRow
        Dim user As String
        Dim OperatoreID As String

        SalvaOrdiniDetailQPreparato = False
        DateTimeA.Value = Date.Now.AddDays(2)

        user = Environment.UserName
        ' Keeps at most the first 10 characters of the user name; a 14-character name is cut to 10
        ' and shorter ones are kept whole.
        OperatoreID = user.Substring(0, Math.Min(10, user.Length))

        ClearBolleTables(True)
        Dim drC As DataRow = GetCliRow(CliForID, PoolCliID)
        If drC Is Nothing Then
            MsgBox("drC is nothing!")
            Return
        End If

        InitCliValues(drC)

        drB = DsBolle1.Bolle.NewRow()
        drB("CauPartiID") = TipoBollaID
        drB("Data") = Date.Now
        drB("CliID") = drC("ID")
        If IsPRETRASP Then
            ' The next number is the Ctl counter plus 1. The key is "Int32Prog" plus TipoBollaID
            ' plus the document's year, or plus "Univoco" when FattProgUnivoco shares one counter
            ' across years.
            Dim ctlid As String = "Int32Prog" & TipoBollaID & CDate(drB("Data")).Year.ToString
            If FattProgUnivoco Then
                ctlid = "Int32Prog" & TipoBollaID & "Univoco"
            End If
            Dim ProgLastNumBolla As Integer = CType(Ctl.CtlRead(ctlid), Integer) + 1
            drB("Numero") = ProgLastNumBolla
        Else
            drB("Numero") = DBNull.Value
        End If

        drB("MagID") = "MAIN"
        drB("FatturaID") = 0
        drB("Fattura") = ""
        If IsPREDIST Or IsPRECASH Then
            ' For the two fixed customers the note stores "lingua;listino" from the current
            ' customer values.
            drB("ConsegnaNote") = CliForLingua & ";" & CliForListino
        Else
            drB("ConsegnaNote") = ""
        End If
        drB("OperatoreID") = OperatoreID
        drB("CausaleTraspID") = "-"
        If IsPRETRASP Then drB("CausaleTraspID") = "VENDITA"
        drB("Preparato") = IsPwdCli
        drB("Evaso") = False

        ' Copies customer defaults when they are set and do not start with "pool#". Otherwise the
        ' four ID fields PagamentoID, AgenteID, VettoreID and Porto get "-", while the Sped*
        ' fields are left unset. A VettoreID of "pool#…" gives "-", and a null SpedTel stays
        ' unset.
        Dim a() As String = {"PagamentoID", "AgenteID", "VettoreID", "Porto", "SpedNome", "SpedInd", "SpedLoc", "SpedCap", "SpedProv", "SpedNaz", "SpedTel", "SpedEmail"}
        For i As Int16 = 0 To a.Length - 1
            If drC(a(i)) IsNot System.DBNull.Value AndAlso Not CStr(drC(a(i))).StartsWith("pool#") Then
                drB(a(i)) = drC(a(i))
            ElseIf a(i) = "PagamentoID" Or a(i) = "AgenteID" Or a(i) = "VettoreID" Or a(i) = "Porto" Then
                drB(a(i)) = "-"
            End If
        Next

        drB("PoolCliID") = PoolCliID
        drB("RagioneSoc") = drC("RagioneSoc")
        If InsegnaLayoutEnabled Then
            drB("LayoutInsegna") = CurrInsegna & ";" & CurrLayout
        Else
            drB("LayoutInsegna") = CurrLayout
        End If
        DsBolle1.Bolle.Rows.Add(drB)

        ' Runs after the row is added, so SetDefaultTestoDocumento receives whatever TestoDoc
        ' holds in the new row.
        drB("TestoDoc") = SetDefaultTestoDocumento(drB("TestoDoc"), "TestoDocDefaultBolla")
        ShowTestoDoc(drB)

        If CliForID = CliDistinta Or CliForID = CliCash Then
            SetupDataGridBolleDetailCaption("", "", "")
        Else
            SetupDataGridBolleDetailCaption(": " & drC("RagioneSoc").ToString, " - " & drC("Localita").ToString, " - " & drC("Telefono").ToString)
        End If

        If SetupPartiRowNew(drB, TipoBollaID) Then
            SetupControlsEnableState(True)
            SetupMainButState(False)
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the causale is missing from TabCauParti. It always adds one open row
    ''' for the document's customer. For a distributor with a nonzero pool, it also adds two rows
    ''' for the pool customer, both marked closed.
    ''' </summary>
    Private Function SetupPartiRowNew(ByVal drB As DataRow, ByVal CauID As String) As Boolean
        SetupPartiRowNew = False

        Dim drCP As DataRow = DsBolle1.TabCauParti.FindByID(CauID)
        If drCP Is Nothing Then
            MsgBox("Assertion failed(SetupPartiRowNew): causale '" & CauID & "' not found in TabCauParti!")
            Exit Function
        End If

        Dim IsClosedParti As Boolean = False
        SubSetupPartiRowNew(drB, drCP, CauID, drB("CliID"), IsClosedParti)
        Dim CliPoolID As Integer = 0
        ' A pool ID that is DBNull or 0 both mean no pool.
        If drB("PoolCliID") IsNot System.DBNull.Value AndAlso CInt(drB("PoolCliID")) <> 0 Then CliPoolID = drB("PoolCliID")
        If IsDistributor And CliPoolID <> 0 Then
            IsClosedParti = True
            SubSetupPartiRowNew(drB, drCP, CauID, CliPoolID, IsClosedParti)
            SubSetupPartiRowNew(drB, drCP, CauID, CliPoolID, IsClosedParti)
        End If

        SetupPartiRowNew = True
    End Function

    ''' <summary>
    ''' Adds one ledger row with zero amounts, linked to the header through DocID and DocNumero, so
    ''' the header must already carry those values. With customer 5 and pool 9 under a distributor,
    ''' the row for 5 gets PoolCliDesc as RifDesc and the rows for 9 get DistributorSigla.
    ''' </summary>
    Private Sub SubSetupPartiRowNew(ByVal drB As DataRow, ByVal drCP As DataRow, ByVal CauID As String, ByVal CliID As Integer, ByVal IsClosedParti As Boolean)
        Dim drP As DataRow

        drP = DsBolle1.PartiCli.NewRow()
        drP("data") = drB("Data")
        drP("CliForID") = CliID
        drP("CauID") = CauID
        drP("DocID") = drB("ID")
        drP("DocNumero") = drB("Numero")

        drP("DocDesc") = ""
        drP("RifDesc") = ""
        If IsDistributor And (drB("PoolCliID") IsNot System.DBNull.Value AndAlso CInt(drB("PoolCliID")) <> 0) Then
            If CliID <> CInt(drB("CliID")) Then
                drP("RifDesc") = DistributorSigla
            Else
                drP("RifDesc") = drB("PoolCliDesc")
            End If
        End If

        drP("Importo1") = 0
        drP("Importo2") = 0
        drP("Importo3") = 0

        drP("IsManual") = drCP("IsManual")
        ' PRECOMM documents always get hidden ledger rows, whatever the causale says.
        If TipoBollaID = "PRECOMM" Then
            drP("IsHidden") = True
        Else
            drP("IsHidden") = drCP("IsHidden")
        End If
        drP("IsClosed") = IsClosedParti

        ' RifPag is set to 0 only on closed rows.
        If IsClosedParti Then drP("RifPag") = 0
        DsBolle1.PartiCli.Rows.Add(drP)
    End Sub

    ''' <summary>
    ''' Adds a PAG row for PartiCliID whose Importo3 offsets DocImporto, then sums all three amount
    ''' columns. With one row at Importo3 50 and DocImporto 50, the PAG row holds -50 and the totals
    ''' are zero. Any nonzero total leaves the PAG row pending in memory and writes nothing.
    ''' </summary>
    Private Function SetupAndClosePartiRows() As Boolean
        Dim drCP As DataRow = DsBolle1.TabCauParti.FindByID("PAG")
        If drCP Is Nothing Then
            MsgBox("Assertion failed(SetupPartiRowNew): causale 'PAG' not found in TabCauParti!")
            Exit Function
        End If

        Dim drP As DataRow
        drP = DsBolle1.PartiCli.NewRow()
        drP("data") = Date.Now
        drP("CliForID") = PartiCliID
        drP("CauID") = drCP("ID")
        drP("DocID") = 0
        drP("DocNumero") = DBNull.Value
        drP("DocDesc") = ""
        drP("RifDesc") = "auto"
        drP("Importo1") = 0
        drP("Importo2") = 0
        drP("Importo3") = DocImporto * -1
        drP("IsManual") = drCP("IsManual")
        drP("IsHidden") = drCP("IsHidden")
        drP("IsClosed") = False
        DsBolle1.PartiCli.Rows.Add(drP)

        Dim ItemTotals(2) As Decimal
        Dim drPC As DataRow
        For Each drPC In DsBolle1.PartiCli.Rows
            ItemTotals(0) += CDec(drPC("Importo1"))
            ItemTotals(1) += CDec(drPC("Importo2"))
            ItemTotals(2) += CDec(drPC("Importo3"))
        Next
        If ItemTotals(0) = 0 And ItemTotals(1) = 0 And ItemTotals(2) = 0 Then
            Dim DelDocRifParti As Boolean = Cfg.ReadCfg("DelDocRifParti")
            Dim DocID As Integer
            Dim ListToDel As New ArrayList

            For Each drPC In DsBolle1.PartiCli.Rows
                drPC("IsClosed") = True
                ' CauID must have at least three characters. "PAG" yields "PAG" and causes no
                ' action; only "PRE…" causes set their document to Evaso.
                Dim CauPrefix As String = CStr(drPC("CauID")).Substring(0, 3)
                DocID = CInt(drPC("DocID"))
                Select Case CauPrefix
                    Case "PRE"
                        Dim drB As DataRow = DsBolle1.Bolle.FindByID(DocID)
                        If drB IsNot Nothing Then
                            drB("Evaso") = True
                            If DelDocRifParti Then ListToDel.Add(drB)
                        End If
                End Select
            Next

            ' The ledger is written and then cleared before any documents are deleted.
            daPartiCli.Update(DsBolle1.PartiCli)
            DsBolle1.PartiCli.Clear()

            If ListToDel.Count > 0 Then
                For Each drB As DataRow In ListToDel
                    For Each drD As DataRow In DsBolle1.BolleDetail.Select()
                        If drD("BollaID") = drB("ID") Then
                            drD.Delete()
                        End If
                    Next
                    drB.Delete()
                Next

                ' Only Deleted rows go to the adapters, so the Evaso flags set above are not
                ' written by these calls. Detail deletions are sent before header deletions so no
                ' detail is left pointing at a removed header.
                daBolleDetail.Update(DsBolle1.BolleDetail.Select("", "", DataViewRowState.Deleted))
                daBolle.Update(DsBolle1.Bolle.Select("", "", DataViewRowState.Deleted))
            End If
        End If
    End Function

    ''' <summary>
    ''' Opens SelOrdini in "Select" mode. When both config flags are set, orders take precedence
    ''' over offers. On a confirmed selection the chosen source tables are merged into DsBolle1 and
    ''' the header is built from them. Cancelling clears the customer link and returns False.
    ''' </summary>
    Private Function SetupBolleRowDaDocumento(ByVal CliForID As Integer, ByVal PoolCliID As Integer) As Boolean
        Dim drC As DataRow
        Dim isOk As Boolean = False

        SalvaOrdiniDetailQPreparato = False
        DateTimeA.Value = Date.Now.AddDays(2)

        ClearBolleTables(True)
        drC = GetCliRow(CliForID, PoolCliID)
        If drC Is Nothing Then
            MsgBox("drC is nothing!")
            Return False
        End If

        InitCliValues(drC)

        Dim Distributor As Boolean = False
        ' Controls only whether SelOrdini shows pool descriptions. It is true for pool customers,
        ' for a distributor with a pool, or for the configured distributor ID.
        If IsCliWithPool Or (IsDistributor And PoolCliID <> 0) Or CInt(drC("ID")) = CfgDistributorID Then Distributor = True
        Dim BolleDaOrdini As Boolean = Cfg.ReadCfg("BolleDaOrdini")
        Dim BolleDaOfferte As Boolean = Cfg.ReadCfg("BolleDaOfferte")
        Dim SelOrdini As New SelOrdini
        SelOrdini.CliRow = drC
        SelOrdini.PoolCliID = PoolCliID
        SelOrdini.IsDistributor = IsDistributor
        SelOrdini.ShowPoolCliDesc = Distributor
        SelOrdini.FormatPrezziTot = FormatPrezziTot
        SelOrdini.Mode = "Select"

        If BolleDaOrdini Then
            SelOrdini.DaTipoDocumento = "DaOrdine"
        ElseIf BolleDaOfferte Then
            SelOrdini.DaTipoDocumento = "DaOfferta"
        End If
        SelOrdini.ShowDialog()

        If SelOrdini.SelOk AndAlso SelOrdini.DaTipoDocumento IsNot Nothing Then
            Dim user As String = Environment.UserName
            Dim OperatoreID As String = user.Substring(0, Math.Min(10, user.Length))
            DaTipoDocumento = SelOrdini.DaTipoDocumento
            DataGridBolleDetail.Enabled = True

            SetupControlsEnableState(True)
            SetupMainButState(False)

            If DaTipoDocumento = "DaOrdine" Then
                DsBolle1.Merge(SelOrdini.DsBolle1.Ordini)
                DsBolle1.Merge(SelOrdini.DsBolle1.OrdiniDetail)
                SetupBolleRowDaOrdine(OperatoreID, drC)
            ElseIf DaTipoDocumento = "DaOfferta" Then
                DsBolle1.Merge(SelOrdini.DsBolle1.Offerte)
                DsBolle1.Merge(SelOrdini.DsBolle1.OfferteDetail)
                SetupBolleRowDaOfferta(OperatoreID, drC)
            End If
            isOk = True
        Else
            LinkLabCliente.Text = ""
        End If

        SetupBolleRowDaDocumento = isOk
    End Function

    ''' <summary>
    ''' Returns True only when some OrdiniDetail row has a nonzero QPreparato and the user answers
    ''' Yes to taking just the prepared quantities; No is the default button. If every QPreparato is
    ''' 0, no question is asked and the result is False.
    ''' </summary>
    Private Function ApplicaQuantitaDaPreparato() As Boolean
        Dim Changed As Boolean = False
        For Each drV As DataRow In DsBolle1.OrdiniDetail.Rows
            If drV("QPreparato") <> 0 Then
                Changed = True
                Exit For
            End If
        Next
        If Changed Then
            Dim Values() As String = {"Es wurden bereitgestellete Mengen gefunden." & vbCrLf & "Sollen nur die bereitgstellten Mengen übernommen werden?", "Bereitgestellte Mengen"}
            If MessageBox.Show(Values(0), Values(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.No Then Changed = False
        End If
        ApplicaQuantitaDaPreparato = Changed
    End Function
End Class
