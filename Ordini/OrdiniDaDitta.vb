''' <summary>
''' Copies orders and their detail lines from another company's database into the current one. On
''' load, the main connection and the list of other companies come from Cfg. Picking a company
''' builds SqlConnDitta, from which ButOrdiniLoad_Click fills orders for a date range, while the
''' RowChanged handler fetches each order's lines. ButRiporta_Click then checks the referenced keys
''' against the main database and lists misses in ListBoxError. Only a clean check enables butSalva,
''' which negates the IDs and sends the rows through both adapters; butUndo_Click restores the
''' snapshot taken after each load.
''' </summary>
Public Class OrdiniDaDitta
    Private LocCulture As String
    Private VarCulture As String
    Private Category As String
    Private Cfg As New Config.Config()
    ''' <summary>
    ''' Maps each other company's key to its database name; filled by LoadListaDitte and read when
    ''' the combo selection changes.
    ''' </summary>
    Private HashDB As Hashtable
    ''' <summary>
    ''' Snapshot of DsOrdini1 taken right after each load; butUndo_Click merges it back.
    ''' </summary>
    Private DsOrdiniCopy As DataSet

    Public Sub New()
        ' The UI culture is set before InitializeComponent so that the form's localized resources
        ' load in that culture.
        CfgCulture()
        InitializeComponent()
    End Sub

    Private Sub CfgCulture()
        'CultureInfo ReadCfg
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        'applica le options della configurazione base sul thread
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)

        Dim ProGramKey As String
        Dim UserName As String
        Dim UserNameUniversal As String

        'valuta se esiste la UserNameUniversal
        ProGramKey = Cfg.ReadCfg("DittaKey")
        UserName = System.Environment.UserName
        UserNameUniversal = Cfg.ReadCfg("UserNameUniversal")
        ' An empty setting falls back to BELVEVIK, the same string accepted as a program key
        ' below.
        If UserNameUniversal = "" Then
            UserNameUniversal = "BELVEVIK"
        End If

        ' Category becomes "universal" for key BELVEVIK, or for key ZALMEFEN when the Windows user
        ' matches UserNameUniversal, ignoring case; otherwise it stays Nothing.
        If ProGramKey = "BELVEVIK" OrElse (ProGramKey = "ZALMEFEN" And UserName.ToUpper = UserNameUniversal.ToUpper) Then
            Category = "universal"
        End If
    End Sub

    Private Sub OrdiniDaDitta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim OggiAnno As Integer

        ' ReadConfiguration must run before LoadListaDitte, because selecting the first company
        ' there raises SelectedIndexChanged, which builds SqlConnDitta from SqlConn's connection
        ' string.
        Call ReadConfiguration()
        Call LoadListaDitte()
        OggiAnno = Date.Now.Year
        ' The default range runs from the first day of the current year up to now.
        DateTimeDa.Value = New Date(OggiAnno, 1, 1)
        DateTimeA.Value = Date.Now

        ' These handlers are attached here rather than with Handles so butUndo_Click can detach
        ' them around its merge.
        AddHandler OrdiniBindingSource.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsOrdini1.Ordini.RowChanged, AddressOf TblMain_RowChanged
        AddHandler DsOrdini1.Ordini.RowDeleting, AddressOf TblMain_RowDeleting
    End Sub

    Private Sub ReadConfiguration()
        Dim NewConnStr As String

        ' SqlConn is the current company's database: it serves the key checks in SubOrdiniData and
        ' is the template for SqlConnDitta.
        NewConnStr = Cfg.ReadCfg("connection")
        SqlConn.ConnectionString = NewConnStr

    End Sub

    Private Sub LoadListaDitte()
        Dim Scelta As String
        Dim NumDitte As Integer
        Dim n As Integer
        Dim Key As String
        Dim DB As String

        Cfg.LoadDOM(True)
        Dim xDOM As Hashtable = Cfg.xItem

        HashDB = New Hashtable
        Scelta = CType(xDOM.Item("DittaKey"), String)
        ' A missing DitteListCount converts to 0, so the loop is skipped and the combo stays
        ' empty.
        NumDitte = CType(xDOM.Item("DitteListCount"), Integer)

        ComboSigleDitte.Items.Clear()
        ' Entries are numbered from 1: DittaKey1 with DittaDB1, and so on up to DitteListCount.
        ' Blank keys and the current company's own key are skipped, so only other companies are
        ' offered; a repeated key makes Hashtable.Add throw.
        For n = 1 To NumDitte
            Key = CType(xDOM.Item("DittaKey" & CType(n, String)), String)
            DB = CType(xDOM.Item("DittaDB" & CType(n, String)), String)
            If Key <> "" Then
                If Key <> Scelta Then
                    HashDB.Add(Key, DB)
                    ComboSigleDitte.Items.Add(Key)
                End If
            End If
        Next n

        If ComboSigleDitte.Items.Count > 0 Then
            ' This raises SelectedIndexChanged, so SqlConnDitta is ready as soon as the form
            ' opens; with no other company it stays unset.
            ComboSigleDitte.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboSigleDitte_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboSigleDitte.SelectedIndexChanged
        Dim NewConnStr As String

        ' The main connection string and the chosen company's database name go to
        ' Cfg.SetNewCatalogIntoConnStr, whose result becomes SqlConnDitta's string; HashDB is
        ' keyed by the same text the combo shows.
        NewConnStr = Cfg.SetNewCatalogIntoConnStr(SqlConn.ConnectionString, CType(HashDB.Item(ComboSigleDitte.Text), String))
        SqlConnDitta.ConnectionString = NewConnStr
    End Sub

    Private Sub TblMain_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim OrdineID As Integer
        Dim StrFilter As String

        ' Position is -1 when the list is empty, so no filter is set then; otherwise only the
        ' current order's lines are shown, e.g. order ID 57 gives the filter "OrdineID = 57".
        If OrdiniBindingSource.Position > -1 Then
            OrdineID = CType(DirectCast(OrdiniBindingSource.Current, DataRowView).Item("ID"), Integer)
            StrFilter = "OrdineID = " & CType(OrdineID, String)
            OrdiniDetailBindingSource.Filter = StrFilter
        End If
    End Sub

    Private Sub TblMain_RowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Dim ID As Integer
        Dim Row As DataRow
        Dim arrList As ArrayList

        ' Deleting an order also deletes the lines in OrdiniDetailBindingSource, which
        ' PositionChanged filtered to the current order, so this expects the deleted row to be the
        ' current one.
        If e.Action = DataRowAction.Delete Then

            ' IDs are collected first because deleting rows while enumerating the binding source
            ' would change the list being walked.
            arrList = New ArrayList
            For Each DrwView As DataRowView In OrdiniDetailBindingSource
                arrList.Add(DrwView.Item("ID"))
            Next


            For Each ID In arrList
                Row = DsOrdini1.OrdiniDetail.FindByID(ID)
                If Not Row Is Nothing Then
                    Row.Delete()
                End If
            Next
        End If
    End Sub

    Private Sub TblMain_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Dim KeyID As Integer

        ' With AcceptChangesDuringFill off, each row that daOrdini.Fill adds raises this with
        ' Action Add, so every loaded order pulls in its own lines; Fill appends them to
        ' OrdiniDetail without clearing earlier ones.
        If e.Action = DataRowAction.Add Then
            KeyID = CType(e.Row("ID"), Integer)
            SqlSelectCommand2.Parameters(0).Value = KeyID
            daOrdiniDetail.Fill(DsOrdini1.OrdiniDetail)
        End If

    End Sub

    Private Sub ButOrdiniLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOrdiniLoad.Click
        Dim SqlConnTmp As SqlClient.SqlConnection

        Cursor.Current = Cursors.WaitCursor

        ' Detail lines need their own connection: while daOrdini.Fill reads orders over
        ' SqlConnDitta, the RowChanged handler runs detail queries, which cannot share that
        ' connection while its reader is open. SqlConnTmp is opened once and reused by every
        ' detail fill.
        SqlConnTmp = New SqlClient.SqlConnection(SqlConnDitta.ConnectionString)

        SqlSelectCommand1.Connection = SqlConnDitta
        ' Keeping rows in the Added state is what lets daOrdini.Update and daOrdiniDetail.Update
        ' insert them on save.
        daOrdini.AcceptChangesDuringFill = False

        SqlSelectCommand2.Connection = SqlConnTmp
        daOrdiniDetail.AcceptChangesDuringFill = False

        SqlSelectCommand1.Parameters("@DataDa").Value = DateTimeDa.Value
        SqlSelectCommand1.Parameters("@DataA").Value = DateTimeA.Value

        Try
            SqlConnTmp.Open()
            daOrdini.Fill(DsOrdini1.Ordini)
        Catch ex As Exception
            ' A failed load only shows the message; the count check below still runs on whatever
            ' rows arrived.
            MsgBox(ex.Message)
        Finally
            SqlConnTmp.Close()
        End Try

        If OrdiniBindingSource.Count > 0 Then
            ' After a load the selection is locked, so further loads cannot append to the rows
            ' until Cancel or Save clears them; saving waits for a clean check.
            GroupSelez.Enabled = False
            PanelRiporta.Enabled = True
            butSalva.Enabled = False
            labCaptionOrdini.Text = "geladene Bestellungen: " & OrdiniBindingSource.Count.ToString & ", Zeilen: " & DsOrdini1.OrdiniDetail.Count.ToString
        Else
            GroupSelez.Enabled = True
            PanelRiporta.Enabled = False
            Dim msgArray As String() = "kein Eintrag gefunden!|Lade Bestellungen".Split("|"c)
            MessageBox.Show(msgArray(0), msgArray(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The snapshot holds the loaded state before any edits and is replaced on each load.
        DsOrdiniCopy = DsOrdini1.Copy()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True only when ListBoxError is empty, so the caller must clear it first. TipiTab,
    ''' KeyID and DescTipiTab are read by the same index, as are the three detail arrays; DBNull
    ''' keys are not checked.
    ''' </summary>
    Private Function ChkOrdiniData() As Boolean
        Dim Messaggio As String
        Dim TipiTab() As String = {"Clienti", "TabOperatori", "TabPagamenti", "TabAgenti", "TabCauTrasp",
                                   "TabVettori", "Clienti"}
        Dim KeyID() As String = {"CliID", "OperatoreID", "PagamentoID", "AgenteID", "CausaleTraspID", "VettoreID",
                                 "PoolCliID"}
        Dim DescTipiTab() As String = {"Kunde: ", "Operator: ", "Zahlungsbedingung: ", "Vertreter: ",
                                       "Liefergrund: ", "Frächter: ", "PoolKunde: "}

        Dim TipiDetailTab() As String = {"Modelli", "TabMisure", "TabColori", "TabArtGruppi", "TabIVa"}
        Dim KeyIDDetail() As String = {"ModID", "MisID", "ColID", "Gruppo", "IvaID"}
        Dim DescTipiDetailTab() As String = {"Modell: ", "Mass: ", "Ausführung: ", "Gruppe: ", "Mwst.Kodex: "}

        Dim MsgTmp As String
        Dim n1, n As Integer
        Dim KeyItemValue As String

        Dim DvwOrdiniDetail As New DataView(DsOrdini1.OrdiniDetail)
        Dim DrwView As DataRowView


        For Each DrwView In OrdiniBindingSource
            Messaggio = ""
            For n = 0 To TipiTab.Length - 1
                If DrwView.Item(KeyID(n)) IsNot DBNull.Value Then
                    KeyItemValue = ""
                    ' Clienti keys are passed bare, other keys wrapped in quotes that
                    ' SubOrdiniData strips again; PoolCliID is blanked and so never checked. For
                    ' AgenteID 12, the value '12' is looked up in TabAgenti and, if missing,
                    ' reported as "Vertreter: '12' nicht vorhanden!".
                    If TipiTab(n) = "Clienti" Then
                        KeyItemValue = CType(DrwView.Item(KeyID(n)), String)
                        If KeyID(n) = "PoolCliID" Then
                            KeyItemValue = ""
                        End If
                    Else
                        KeyItemValue = "'" & CType(DrwView.Item(KeyID(n)), String) & "'"
                    End If
                    If KeyItemValue <> "" Then
                        If Not SubOrdiniData("ID", TipiTab(n), KeyItemValue) Then
                            If Messaggio <> "" Then
                                Messaggio = Messaggio & ", "
                            End If
                            Messaggio = Messaggio & DescTipiTab(n) & KeyItemValue & " nicht vorhanden!"
                        End If
                    End If
                End If
            Next n

            ' An order with header errors is reported without checking its lines.
            If Messaggio <> "" Then
                ListBoxError.Items.Add("Bestellung """ & CType(DrwView.Item("RagioneSoc"), String) & """ vom " & CType(DrwView.Item("Data"), Date).ToShortDateString & ":")

                ListBoxError.Items.Add(Messaggio)
            Else
                DvwOrdiniDetail.RowFilter = "OrdineID = " & CType(DrwView.Item("ID"), String)
                ' n1 counts every line of the order, failed or not, so "Zeile 3" is the third line
                ' in the view's order; the title appears once per order, before its first failing
                ' line.
                n1 = 0
                Dim OrdineDetailTitle As Boolean = True
                For Each DrwDetailView As DataRowView In DvwOrdiniDetail
                    MsgTmp = ""
                    n1 += 1
                    For n = 0 To TipiDetailTab.Length - 1
                        If DrwDetailView.Item(KeyIDDetail(n)) IsNot DBNull.Value Then
                            KeyItemValue = "'" & CType(DrwDetailView.Item(KeyIDDetail(n)), String) & "'"

                            If KeyItemValue <> "" Then
                                If Not SubOrdiniData("ID", TipiDetailTab(n), KeyItemValue) Then
                                    If MsgTmp <> "" Then
                                        MsgTmp = MsgTmp & ", "
                                    End If
                                    MsgTmp = MsgTmp & DescTipiDetailTab(n) & KeyItemValue & " nicht vorhanden!"
                                End If
                            End If
                        End If
                    Next n

                    If MsgTmp <> "" Then
                        If OrdineDetailTitle Then
                            ListBoxError.Items.Add("Bestellzeilen in Bestellung """ & CType(DrwView.Item("RagioneSoc"), String) & """ vom " & CType(DrwView.Item("Data"), Date).ToShortDateString & ":")
                        End If
                        OrdineDetailTitle = False

                        ListBoxError.Items.Add("Zeile " & n1.ToString & ": " & MsgTmp)
                    End If
                Next
            End If
        Next DrwView


        If ListBoxError.Items.Count > 0 Then
            ChkOrdiniData = False
        Else
            ChkOrdiniData = True
        End If
    End Function

    Private Function SubOrdiniData(ByVal IDFieldName As String, ByVal Table As String, ByVal ChkItemValue As String) As Boolean
        Dim SqlCmd As New SqlClient.SqlCommand
        Dim SDReader As SqlClient.SqlDataReader
        Dim RetFunct As Boolean = False
        Dim KeyValue As String = ChkItemValue

        ' One pair of surrounding quotes is removed, so '12' and 12 are looked up alike.
        If KeyValue IsNot Nothing AndAlso KeyValue.Length >= 2 AndAlso KeyValue.StartsWith("'") AndAlso KeyValue.EndsWith("'") Then
            KeyValue = KeyValue.Substring(1, KeyValue.Length - 2)
        End If

        SqlCmd.Connection = SqlConn
        ' Column and table names are concatenated from the callers' fixed arrays; only the value
        ' is sent as a parameter.
        SqlCmd.CommandText = "SELECT " & IDFieldName & " FROM " & Table & " WHERE (" & IDFieldName & " = @KeyValue)"
        SqlCmd.Parameters.AddWithValue("@KeyValue", If(KeyValue, CObj(DBNull.Value)))
        ' Each call opens and closes SqlConn, one round trip per checked key; the inner Finally
        ' closes the reader before the outer one closes the connection.
        SqlConn.Open()
        Try
            SDReader = SqlCmd.ExecuteReader(CommandBehavior.SingleRow)
            Try
                SDReader.Read()
                ' Any matching row counts as found; SingleRow limits the read to the first.
                If SDReader.HasRows Then
                    RetFunct = True
                End If
            Finally
                SDReader.Close()
            End Try
        Finally
            SqlConn.Close()
        End Try

        SubOrdiniData = RetFunct
    End Function

    Private Sub ButCopyToClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCopyToClip.Click
        Dim sb As Text.StringBuilder
        Dim n As Integer

        sb = New Text.StringBuilder()

        For n = 0 To ListBoxError.Items.Count - 1
            ' Each list entry becomes one line of the clipboard text.
            sb.Append(ListBoxError.Items(n) & vbNewLine)
        Next n

        Clipboard.SetText(sb.ToString())

        Dim msgArray As String() = "Fehlermeldungen wurden in die Zwischenablage kopiert!|Fehlermeldungen kopieren".Split("|"c)
        MessageBox.Show(msgArray(0), msgArray(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub butUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butUndo.Click
        ' Without detaching, the merge would raise RowChanged for added rows and fill their detail
        ' lines again; RowDeleting stays attached.
        RemoveHandler OrdiniBindingSource.PositionChanged, AddressOf TblMain_PositionChanged
        RemoveHandler DsOrdini1.Ordini.RowChanged, AddressOf TblMain_RowChanged

        ' Rows matched by primary key take back the snapshot's values.
        DsOrdini1.Merge(DsOrdiniCopy)

        AddHandler OrdiniBindingSource.PositionChanged, AddressOf TblMain_PositionChanged
        AddHandler DsOrdini1.Ordini.RowChanged, AddressOf TblMain_RowChanged

        Me.Refresh()
    End Sub

    Private Sub ButRiporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRiporta.Click
        Dim RitornoTest As Boolean

        Cursor.Current = Cursors.WaitCursor
        ' ChkOrdiniData judges by the total count of list entries, so old messages must go first.
        ListBoxError.Items.Clear()

        RitornoTest = ChkOrdiniData()

        If RitornoTest Then
            Dim msgArray As String() = "klicken Sie auf 'speichern', um die übertragene Bestellungen zu speichern|Bestellungen übertragen".Split("|"c)
            MessageBox.Show(msgArray(0), msgArray(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Save is enabled only after a check with no errors.
            butSalva.Enabled = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        'punto di uscita
        'ripulisce l'oggetto del dataset
        DsOrdini1.OrdiniDetail.Clear()
        DsOrdini1.Ordini.Clear()
        'pulisce la listbox  
        ListBoxError.Items.Clear()

        'disabilita il bottone di salva
        GroupSelez.Enabled = True
        ' Re-enabling the selection group allows a new load, as after a successful save.
        PanelRiporta.Enabled = False
    End Sub

    Private Sub butSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSalva.Click

        Cursor.Current = Cursors.WaitCursor

        Try
            ' The other company's IDs are made negative first, so that the new IDs given here meet
            ' none of them (the lines follow their order through the relation).
            For Each r As DataRow In DsOrdini1.OrdiniDetail.Rows : r("ID") = -Math.Abs(CInt(r("ID"))) : Next
            For Each r As DataRow In DsOrdini1.Ordini.Rows : r("ID") = -Math.Abs(CInt(r("ID"))) : Next
            ' Orders are inserted before their lines so each line's order exists when it is sent.
            ' Math.Abs makes the negation repeatable: ID 57 becomes -57 and stays -57 if Save is
            ' pressed again after a failure.
            daOrdini.Update(DsOrdini1.Ordini)
            daOrdiniDetail.Update(DsOrdini1.OrdiniDetail)

            ' The message also warns that the document counters were reassigned.
            Dim msgArray As String() = ("Bestellungen erfolgreich übertragen und gespeichert!" & vbNewLine &
                                        "(Achtung: die Dokumentzähler wurden neu vergeben)|Bestellungen übertragen").Split("|"c)
            MessageBox.Show(msgArray(0), msgArray(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

            DsOrdini1.OrdiniDetail.Clear()
            DsOrdini1.Ordini.Clear()
            ListBoxError.Items.Clear()

            GroupSelez.Enabled = True
            PanelRiporta.Enabled = False
        Catch ex As Exception

            ' On failure the data and negated IDs stay in place, so Save can be tried again.
            Dim msgArray As String() = ("beim Speichern der Bestellungen ist folgender Fehlert aufgetreten:" & vbNewLine & ex.Message & "|" &
                                        "Bestellungen übertragen").Split("|"c)
            MessageBox.Show(msgArray(0), msgArray(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
