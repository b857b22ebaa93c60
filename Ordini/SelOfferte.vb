Option Explicit On

Imports Config

Public Class SelOfferte


    '-------- Private variables
    Const SELEZCOL As Integer = 10

    '-------- Global variables
    'Culture utilizzata dal programma
    Private LocCulture As String
    Private VarCulture As String
    Private Cfg As New Config.Config


    'gestione INSEGNA (firmenschild / nameplate) sul documento di stampa (non attivata dalla versione 2.4.8494.31773
    Private InsegnaLayoutEnabled As Boolean
    Private InsegnaLayoutCombinaz
    Private CurrInsegna As String = ""
    Private CurrLayout As String = "woodcarvings"


    Private saveDGDescModColumnWidth As Integer


#Region "--------------------- Properties interface"

    Public Property CliRow As DataRow

    Public Property SelOK As Boolean
    Public Property FormatPrezziTot As String

#End Region

    Public Sub New()
        MyBase.New()
        ' The UI culture is set before InitializeComponent so resources it reads use the
        ' configured culture.
        CfgCulture()
        InitializeComponent()
    End Sub

    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        VarCulture = Cfg.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)
    End Sub

    Private Sub SelOfferte_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim LabCliStr As String

        ' The base width is saved before any layout change because universal adds the four hidden
        ' columns to it. For example, 320+40+40+55+100 = 555. Recomputing from the saved value
        ' keeps repeated switches from growing the column.
        saveDGDescModColumnWidth = DescModDataGridViewTextBoxColumn.Width

        LoadInsegnaLayout_SelDoc()
        SetupControlsAccordingLayout()

        ' This must run before the quotes are loaded, as it supplies the adapters' connection.
        ReadConfiguration()

        ' RagioneSoc must not be DBNull, while Localita and Telefono are optional.
        LabCliStr = CliRow("RagioneSoc")

        If CliRow("Localita") IsNot DBNull.Value Then
            LabCliStr = LabCliStr & " - " & CStr(CliRow("Localita"))
        End If

        If CliRow("Telefono") IsNot DBNull.Value Then
            LabCliStr = LabCliStr & " - " & CStr(CliRow("Telefono"))
        End If

        labCliente.Text = LabCliStr


        CaricaOfferteDaEvadere()


        SelOK = False
    End Sub

    Private Sub ReadConfiguration()
        SqlConn.ConnectionString = Cfg.ReadCfg("connection")

        OfferteTableAdapter1.Connection = SqlConn
        OfferteDetailTableAdapter1.Connection = SqlConn
    End Sub

    '************************************************************************************************

    'gestione INSEGNA (firmenschild / nameplate)
    '+++++++++++++++++++++++++++++++++Gestione LayoutInsegna

    'gestione INSEGNA (firmenschild / nameplate) livello form che visualizza la lista dei documenti
    Private Sub LoadInsegnaLayout_SelDoc()
        Dim dittaKeyNbr As String

        CurrInsegna = ""

        'qui si effettua sul valore numerico della stringa Ditta su Comandi
        dittaKeyNbr = Cfg.GetDittaKeyNbr()
        'inizializza Layout
        CurrLayout = Cfg.ReadCfg("ElrirenLayout" & dittaKeyNbr)

        'inizializza abilitazione opzione 
        InsegnaLayoutEnabled = CType(Cfg.ReadCfg("EnableInsegnaLayout" & dittaKeyNbr), Boolean)

        ' With nameplates enabled, layout starts as woodcarvings until a quote becomes current.
        If InsegnaLayoutEnabled Then
            CurrLayout = "woodcarvings"
        End If

    End Sub

    Private Sub SetCurrInsegnaLayout(LayoutInsegnaValue As String)
        Dim LayoutInsegnaSplit As String()

        ' Format is "insegna;layout" or just "layout". "A;universal" gives layout universal, and
        ' insegna A only when enabled. Any other count of parts, e.g. "a;b;c", takes the first
        ' part as layout.
        LayoutInsegnaSplit = LayoutInsegnaValue.Split(";"C)

        'inizializza stringa
        CurrInsegna = ""

        If LayoutInsegnaSplit.Length = 2 Then

            CurrLayout = LayoutInsegnaSplit(1)
            If InsegnaLayoutEnabled Then
                CurrInsegna = LayoutInsegnaSplit(0)
            End If
        Else
            CurrLayout = LayoutInsegnaSplit(0)
        End If


    End Sub

    'gestione INSEGNA (firmenschild / nameplate) che appare ogniqualvolta cambia la selezione in FormComandi (gestito con CurrentChanged evento nome tabella_nomecampo)
    '										    che appare ogniqualvolta cambia la selezione in FormComandiDett (azione su bindingsource nel medesimo form)
    Private Sub SetupControlsAccordingLayout()
        If CurrLayout = "universal" Then
            DescModDataGridViewTextBoxColumn.Width = saveDGDescModColumnWidth + MisIDDataGridViewTextBoxColumn.Width + ColIDDataGridViewTextBoxColumn.Width + DescMisDataGridViewTextBoxColumn.Width + DescColDataGridViewTextBoxColumn.Width
            MisIDDataGridViewTextBoxColumn.Visible = False
            ColIDDataGridViewTextBoxColumn.Visible = False
            DescMisDataGridViewTextBoxColumn.Visible = False
            DescColDataGridViewTextBoxColumn.Visible = False

        Else
            If CurrLayout = "woodcarvings" Then
                DescModDataGridViewTextBoxColumn.Width = saveDGDescModColumnWidth
                MisIDDataGridViewTextBoxColumn.Visible = True
                ColIDDataGridViewTextBoxColumn.Visible = True
                DescMisDataGridViewTextBoxColumn.Visible = True
                DescColDataGridViewTextBoxColumn.Visible = True
            End If

        End If


    End Sub
    Private Sub CaricaOfferteDaEvadere()
        OfferteTableAdapter1.FillByCliID(DsOrdini1.Offerte, CType(CliRow("ID"), Integer))
        OfferteDetailTableAdapter1.FillByCliID(DsOrdini1.OfferteDetail, CType(CliRow("ID"), Integer))

        OfferteBindingSource.Filter = "Evaso = False"
        RadioDaEvadere.Checked = True

        'se c'è solo un record lo seleziona direttamente
        If OfferteBindingSource.Count = 1 Then
            CheckSelezAll.Checked = True
        End If

        SetOfferteButRiportaEnabled()

    End Sub

    Private Sub OfferteBindingSource_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OfferteBindingSource.PositionChanged
        'gestione INSEGNA (firmenschild / nameplate) che appare ogniqualvolta cambia la selezione in SelDoc_Ordini (gestito con PositionChanged evento nome bindingsource)
        'cambio layout insegne
        Dim TmpRr As DataRow

        If OfferteBindingSource.Count > 0 Then
            ' LayoutInsegna must not be DBNull here. The Count guard avoids a missing Current on
            ' an empty view.
            TmpRr = CType(OfferteBindingSource.Current, DataRowView).Row
            'setta per insegna
            SetCurrInsegnaLayout(CType(TmpRr("LayoutInsegna"), String))
            SetupControlsAccordingLayout()
        End If

    End Sub

    Private Sub SetOfferteButRiportaEnabled()
        Dim RowV As DataRowView
        Dim RiportaEnabled As Boolean = False
        For Each RowV In OfferteBindingSource
            ' Only visible rows count, and Selez must not be DBNull.
            If CBool(RowV.Item("Selez")) Then
                RiportaEnabled = True
                Exit For
            End If
        Next
        butRiporta.Enabled = RiportaEnabled
    End Sub

    Private Sub RadioDaEvadere_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDaEvadere.CheckedChanged
        If RadioDaEvadere.Checked = True Then
            OfferteBindingSource.Filter = "Evaso = False"
        End If

    End Sub

    Private Sub RadioAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAll.CheckedChanged
        If RadioAll.Checked = True Then
            OfferteBindingSource.Filter = ""
        End If

    End Sub

    Private Sub CheckSelezAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckSelezAll.CheckedChanged
        Dim RowV As DataRowView
        ' Setta tutti i record visibili
        For Each RowV In OfferteBindingSource
            ' Only rows passing the current filter are ticked or unticked.
            RowV.Row("Selez") = CheckSelezAll.Checked
        Next

        SetOfferteButRiportaEnabled()

    End Sub

    Private Sub DataGridVOfferte_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridVOfferte.CellContentClick

        ' 10 is the position of the Selez column in DataGridVOfferte's column list; adding,
        ' removing or reordering grid columns must keep this index in step. CommitEdit pushes the
        ' clicked checkbox into the row first, so the button state reflects the click.
        If e.ColumnIndex = SELEZCOL Then
            Me.DataGridVOfferte.CommitEdit(DataGridViewDataErrorContexts.Commit)
            SetOfferteButRiportaEnabled()
        End If

    End Sub

    Private Function InsegnaLayoutUguali() As Boolean
        Dim uguali As Boolean = True

        'esplicito confronto Insegna&Layout per correggere bug precedente release:
        '->se trovo almeno una insegna non nulla la memorizzo
        '->se stesso numero di insegne, anche con insegna nulla o vuota, allora va bene e conta layout
        'se anche un layout diverso si lancia un errore
        'discrimina solo insegne 

        Dim tmpInsLay As String = ""
        Dim Dv As DataView

        'cerca una insegna abilitata
        Dim offRow As DataRow, offTab As DataTable
        offTab = DsOrdini1.Offerte
        ' The reference value comes from the last ticked row with Testata, or else the last ticked
        ' row; all rows are scanned, not only visible ones.
        For Each offRow In offTab.Rows
            If CType(offRow("Selez"), Boolean) Then
                If CType(offRow("Testata"), Boolean) Then
                    tmpInsLay = CType(offRow("LayoutInsegna"), String)
                End If
            End If
        Next

        'Verifca se le righe selezionate hanno testates (lo stesso in SelOrdine
        Dv = New DataView(offTab)
        Dv.RowFilter = "Selez = True"
        'non trovata prima insegna cerca ultima
        If tmpInsLay = "" Then
            If Dv.Count > 0 Then tmpInsLay = CType(Dv.Item(Dv.Count - 1).Item("LayoutInsegna"), String)
        End If
        Dim dvrv As DataRowView
        For Each dvrv In Dv
            Dim InsegnaLayoutSplit() As String
            InsegnaLayoutSplit = CStr(dvrv("LayoutInsegna")).Split(";"c)
            ' Two-part values must equal the reference exactly. A single part only has to occur
            ' inside it, e.g. "woodcarvings" passes against "A;woodcarvings". Three or more parts
            ' are never compared. No ticked rows returns True.
            If InsegnaLayoutSplit.Length = 2 Then
                If CType(dvrv("LayoutInsegna"), String) <> tmpInsLay Then
                    uguali = False
                    Exit For
                End If
            ElseIf InsegnaLayoutSplit.Length = 1 Then
                'controlla che la parola chiave non sia contenuta
                If tmpInsLay.IndexOf(CType(dvrv("LayoutInsegna"), String)) = -1 Then
                    uguali = False
                    Exit For
                End If
            End If
        Next

        Return uguali

    End Function

    Private Sub RiportaOfferta()
        ' Bisogna scorrere le righe nodiDaEvadere
        '		e portare le righe selezionate nella griglia sottostante

        Dim RowV As DataRowView
        Dim Dv As BindingSource = OfferteBindingSource
        Dim tblOfferte As DataTable = DsOrdini1.Offerte
        Dim tblOfferteDetail As DataTable = DsOrdini1.OfferteDetail
        Dv.EndEdit()


        Dim selezOfferte As New ArrayList

        Dim filter As String = Dv.Filter
        ' rende visibili solo le righe selezionate
        Dv.Filter = "Selez = True"
        For Each RowV In Dv
            selezOfferte.Add(RowV("ID"))
        Next

        'Toglie dal dataset OfferteDetail le righe non scelte
        Dim RowDet As DataRow
        ' Rows loaded by Fill are unchanged, so Delete only marks them and this loop keeps
        ' enumerating; AcceptChanges then removes them. Contains uses Equals on boxed values, so
        ' ID and OffertaID must have the same type, or every line is dropped.
        For Each RowDet In tblOfferteDetail.Rows
            If Not selezOfferte.Contains(RowDet("OffertaID")) Then
                RowDet.Delete()
            End If
        Next
        tblOfferteDetail.AcceptChanges()

        ' Scorre le righe delle Offerte e toglie quelle non selezionate
        Dim HasTestata As Boolean
        HasTestata = False
        For Each RowOfferte As DataRow In tblOfferte.Rows

            If Not CBool(RowOfferte("Selez")) Then
                RowOfferte.Delete()
            Else
                If CBool(RowOfferte("Testata")) Then
                    HasTestata = True
                End If
            End If
        Next
        tblOfferte.AcceptChanges()

        Dv.Filter = filter
        ' Guarantees at least one remaining quote has Testata; with none ticked, the last kept row
        ' gets it.
        If Not HasTestata And tblOfferte.Rows.Count > 0 Then
            tblOfferte.Rows(tblOfferte.Rows.Count - 1).Item("Testata") = True
        End If

    End Sub

    Private Sub butRiporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRiporta.Click
        OfferteBindingSource.EndEdit()
        If InsegnaLayoutEnabled Then
            ' On mismatch nothing is changed and the dialog stays open.
            If Not InsegnaLayoutUguali() Then
                'NB stringa in tedesco, anche qui è fatta sulla lingua della applicazione impostata
                Dim messaggioStringa() As String = {"für diese Firma wurden mehrere Firmenschilder aktiviert." & vbNewLine & _
                     "Wähle Dokumente mit dem selben Firmenschild!", _
                    "Firmenschild Kontrolle"}
                MessageBox.Show(messaggioStringa(0), messaggioStringa(1), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        End If

        RiportaOfferta()

        ' SelOK is True only after a successful takeover; any other close leaves it False.
        SelOK = True

        Me.Close()

    End Sub

End Class
