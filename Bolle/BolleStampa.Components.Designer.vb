' The Windows Forms designer part of BolleStampa that came without its file: InitializeComponent creates
' the controls and components that BolleStampa.vb, .Designer.vb and .Controls.Designer.vb declare, binds the
' shipping fields to the current note, gives the data adapters their SQL (BolleStampa.resx) and builds
' the grids' table styles in the column order the code indexes.
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Class BolleStampa
    Inherits System.Windows.Forms.Form

    ''' <summary>A column of a grid table style.</summary>
    Private Shared Function GridCol(ByVal col As DataGridColumnStyle, ByVal mapping As String, ByVal header As String, ByVal width As Integer, Optional ByVal format As String = "") As DataGridColumnStyle
        col.MappingName = mapping
        col.HeaderText = header
        col.Width = width
        col.NullText = ""
        If TypeOf col Is DataGridTextBoxColumn Then CType(col, DataGridTextBoxColumn).Format = format
        Return col
    End Function

    ''' <summary>Places a control with its name, bounds and text in its container.</summary>
    Private Shared Sub Place(ByVal parent As System.Windows.Forms.Control, ByVal c As System.Windows.Forms.Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer,
                             ByVal w As Integer, ByVal h As Integer, Optional ByVal text As String = Nothing)
        c.Name = name
        c.Location = New Point(x, y)
        c.Size = New Size(w, h)
        If text IsNot Nothing Then c.Text = text
        parent.Controls.Add(c)
    End Sub

    Private Sub Bind(ByVal c As System.Windows.Forms.Control, ByVal prop As String, ByVal column As String)
        c.DataBindings.Add(New Binding(prop, DataViewBolle, column, True))
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As New ComponentResourceManager(GetType(BolleStampa))

        '--- data: connection, DataSet, views, adapters --------------------------------------------
        Me.SqlConn = New SqlConnection()
        Me.DsBolle1 = New Bolle.dsBolle()
        Me.DataViewBolle = New DataView(DsBolle1.Bolle)
        Me.DataViewBolleDetail = New DataView(DsBolle1.BolleDetail) With {.Sort = "ID"}
        Me.DataViewListaDdt = New DataView(DsBolle1.Bolle)
        Me.DataViewVettDdt = New DataView(DsBolle1.TabVettori)
        Dim cmd(9) As SqlCommand
        For i As Integer = 1 To 9
            cmd(i) = New SqlCommand(resources.GetString("SqlSelectCommand" & i & ".CommandText"), SqlConn)
        Next
        Me.SqlSelectCommand1 = cmd(1) : Me.SqlSelectCommand2 = cmd(2) : Me.SqlSelectCommand3 = cmd(3) : Me.SqlSelectCommand4 = cmd(4)
        Me.SqlSelectCommand5 = cmd(5) : Me.SqlSelectCommand6 = cmd(6) : Me.SqlSelectCommand7 = cmd(7) : Me.SqlSelectCommand8 = cmd(8) : Me.SqlSelectCommand9 = cmd(9)
        For Each c As SqlCommand In New SqlCommand() {SqlSelectCommand1, SqlSelectCommand2}
            c.Parameters.Add(New SqlParameter("@DataDa", SqlDbType.DateTime, 8, "Data"))
            c.Parameters.Add(New SqlParameter("@DataA", SqlDbType.DateTime, 8, "Data"))
        Next
        Me.SqlSelectCommand3.Parameters.Add(New SqlParameter("@ID", SqlDbType.Int, 4, "ID"))
        ' Saving from the print window writes the shipping data and the "prepared" flag of the notes.
        Me.SqlUpdateCommand1 = New SqlCommand(resources.GetString("SqlUpdateCommand1.CommandText"), SqlConn) With {.UpdatedRowSource = UpdateRowSource.None}
        For Each c As String In ("Data:d,Numero:i,CliID:i,MagID:s,FatturaID:i,Fattura:s,CauPartiID:s,ConsegnaData:d,ConsegnaNote:s,OperatoreID:s,PagamentoID:s," &
                                 "AgenteID:s,CausaleTraspID:s,VettoreID:s,Porto:s,Colli:s,Peso:s,SpedNome:s,SpedInd:s,SpedLoc:s,SpedCap:s,SpedProv:s,SpedNaz:s," &
                                 "SpedTel:s,SpedEmail:s,Preparato:b,Evaso:b,PoolCliID:i,TestoDoc:s,LayoutInsegna:s").Split(","c)
            Dim p() As String = c.Split(":"c)
            Dim t As SqlDbType = If(p(1) = "i", SqlDbType.Int, If(p(1) = "d", SqlDbType.DateTime, If(p(1) = "b", SqlDbType.Bit, SqlDbType.NVarChar)))
            Me.SqlUpdateCommand1.Parameters.Add(New SqlParameter("@" & p(0), t, 0, p(0)))
        Next
        Me.SqlUpdateCommand1.Parameters.Add(New SqlParameter("@Original_ID", SqlDbType.Int, 0, "ID") With {.SourceVersion = DataRowVersion.Original})
        Me.daBolle = New SqlDataAdapter(SqlSelectCommand1) With {.UpdateCommand = SqlUpdateCommand1}
        Me.daBolleDetail = New SqlDataAdapter(SqlSelectCommand2)
        Me.daClienti = New SqlDataAdapter(SqlSelectCommand3)
        Me.daVettori = New SqlDataAdapter(SqlSelectCommand4)
        Me.daTabPorto = New SqlDataAdapter(SqlSelectCommand5)
        Me.daTabPagamenti = New SqlDataAdapter(SqlSelectCommand6)
        Me.daTabCauParti = New SqlDataAdapter(SqlSelectCommand7)
        Me.daTabCauTrasp = New SqlDataAdapter(SqlSelectCommand8)
        Me.daTabTipoMisure = New SqlDataAdapter(SqlSelectCommand9)
        Dim mappings() As Object = {daBolle, "Bolle", daBolleDetail, "BolleDetail", daClienti, "Clienti", daVettori, "TabVettori", daTabPorto, "TabPorto",
            daTabPagamenti, "TabPagamenti", daTabCauParti, "TabCauParti", daTabCauTrasp, "TabCauTrasp", daTabTipoMisure, "TabTipoMisure"}
        For i As Integer = 0 To mappings.Length - 1 Step 2
            CType(mappings(i), SqlDataAdapter).TableMappings.Add("Table", CStr(mappings(i + 1)))
        Next

        '--- components ------------------------------------------------------------------------------
        Me.PrintDialog1 = New PrintDialog() With {.UseEXDialog = True}
        Me.FontDialog1 = New FontDialog()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.ContextMenuBolleSta = New ContextMenu()

        Me.SuspendLayout()

        '--- period and selection ----------------------------------------------------------------------
        Me.GroupSelData = New GroupBox()
        Place(Me, GroupSelData, "GroupSelData", 8, 8, 312, 48, "Zeitraum")
        Me.labDataDa = New Label() : Me.DateTimeDa = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Me.labData = New Label() : Me.DateTimeA = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Place(GroupSelData, labDataDa, "labDataDa", 8, 19, 32, 18, "von")
        Place(GroupSelData, DateTimeDa, "DateTimeDa", 40, 16, 96, 21)
        Place(GroupSelData, labData, "labData", 136, 19, 24, 18, "bis")
        Place(GroupSelData, DateTimeA, "DateTimeA", 160, 16, 96, 21)
        Me.butSelDataOk = New Button()
        Place(GroupSelData, butSelDataOk, "butSelDataOk", 264, 15, 40, 23, "OK")

        Me.GroupOptions = New GroupBox()
        Place(Me, GroupOptions, "GroupOptions", 320, 8, 856, 48, "Auswahl")
        Me.butSelData = New Button()
        Place(GroupOptions, butSelData, "butSelData", 8, 16, 80, 23, "Zeitraum")
        Me.CheckCliente = New CheckBox()
        Place(GroupOptions, CheckCliente, "CheckCliente", 100, 18, 118, 20, "einzelner Kunde")
        Me.RadioAll = New RadioButton() : Me.RadioDaEvadere = New RadioButton() : Me.RadioEvaso = New RadioButton() : Me.RadioDaFatturare = New RadioButton()
        Place(GroupOptions, RadioAll, "RadioAll", 230, 18, 60, 20, "Alle")
        Place(GroupOptions, RadioDaEvadere, "RadioDaEvadere", 295, 18, 80, 20, "Offene")
        Place(GroupOptions, RadioEvaso, "RadioEvaso", 380, 18, 90, 20, "Erledigte")
        Place(GroupOptions, RadioDaFatturare, "RadioDaFatturare", 475, 18, 130, 20, "nicht verrechnete")
        Me.pibBollePreparate = New PictureBox() With {.SizeMode = PictureBoxSizeMode.Zoom}
        Place(GroupOptions, pibBollePreparate, "pibBollePreparate", 615, 14, 30, 28)
        Me.txbPwd = New TextBox() With {.UseSystemPasswordChar = True}
        Place(GroupOptions, txbPwd, "txbPwd", 655, 17, 100, 20)
        Me.butPwd = New Button() With {.Visible = False}
        Place(GroupOptions, butPwd, "butPwd", 765, 15, 80, 23, "bereit")

        '--- the notes: 0 ID, 1 Data, 2 Numero, 3 type, 4 CliID, 5 RagioneSoc, 6 pool customer, 7 total,
        '    8 invoice, 9 Evaso, 10 Preparato (shown once unlocked) -------------------------------------------
        Me.DataGridBolle = New DataGrid() With {.CaptionVisible = False, .DataSource = DataViewBolle}
        CType(Me.DataGridBolle, ISupportInitialize).BeginInit()
        Place(Me, DataGridBolle, "DataGridBolle", 8, 56, 1168, 250)
        Me.DataGridTableStyle1 = New DataGridTableStyle() With {.MappingName = CType(DataViewBolle, ITypedList).GetListName(Nothing), .AllowSorting = False,
                                                                .AlternatingBackColor = Color.FromArgb(255, 230, 255)}
        Me.DataGridTextBoxColumn1 = New DataGridNoActiveCellColumn() : Me.DataGridTextBoxColumn2 = New DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn3 = New DataGridNoActiveCellColumn() : Me.DataGridTextBoxColumn4 = New DataGridNoActiveCellColumn()
        Me.DataGridTextBoxColumn5 = New DataGridNoActiveCellColumn() : Me.DataGridComboBoxColumn1 = New ControlsDorribex.DataGridComboBoxColumn()
        Me.DataGridTextBoxColumn6 = New DataGridTextBoxColumn() With {.ReadOnly = True} : Me.DataGridTextBoxColumn7 = New DataGridTextBoxColumn() With {.ReadOnly = True}
        Me.DataGridTextBoxColumn8 = New DataGridTextBoxColumn() With {.ReadOnly = True}
        Me.DataGridBoolColumn1 = New DataGridBoolColumn() With {.AllowNull = False}
        Me.DataGridBoolColumn2 = New DataGridBoolColumn() With {.AllowNull = False, .ReadOnly = True}
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New DataGridColumnStyle() {
            GridCol(DataGridTextBoxColumn1, "ID", "Zähler", 60), GridCol(DataGridTextBoxColumn2, "Data", "Datum", 75, "d"),
            GridCol(DataGridTextBoxColumn3, "Numero", "Nummer", 60), GridCol(DataGridComboBoxColumn1, "CauPartiID", "Dokument", 130),
            GridCol(DataGridTextBoxColumn4, "CliID", "K.Nr.", 65), GridCol(DataGridTextBoxColumn5, "RagioneSoc", "Firma", 260),
            GridCol(DataGridTextBoxColumn6, "PoolCliDesc", "Poolkunde", 150), GridCol(DataGridTextBoxColumn7, "TotBolla", "Betrag", 80),
            GridCol(DataGridTextBoxColumn8, "Fattura", "Rechnung", 90), GridCol(DataGridBoolColumn2, "Evaso", "erledigt", 50),
            GridCol(DataGridBoolColumn1, "Preparato", "bereit", 0)})
        Me.DataGridBolle.TableStyles.Add(Me.DataGridTableStyle1)

        '--- the lines of the current note (shown compressed, see LoadTblCompressa) ------------------------
        Me.DataGridBolleDetail = New DataGrid() With {.CaptionText = "", .ReadOnly = True, .ContextMenu = ContextMenuBolleSta, .DataSource = DataViewBolleDetail}
        CType(Me.DataGridBolleDetail, ISupportInitialize).BeginInit()
        Place(Me, DataGridBolleDetail, "DataGridBolleDetail", 8, 306, 952, 342)
        Me.DataGridTableStyle2 = New DataGridTableStyle() With {.MappingName = CType(DataViewBolleDetail, ITypedList).GetListName(Nothing), .ReadOnly = True,
                                                                .AlternatingBackColor = Color.FromArgb(255, 230, 255)}
        Dim det() As DataGridTextBoxColumn = New DataGridTextBoxColumn(23) {}
        For i As Integer = 9 To 23
            det(i) = New DataGridTextBoxColumn()
        Next
        Me.DataGridTextBoxColumn9 = det(9) : Me.DataGridTextBoxColumn10 = det(10) : Me.DataGridTextBoxColumn11 = det(11) : Me.DataGridTextBoxColumn12 = det(12)
        Me.DataGridTextBoxColumn13 = det(13) : Me.DataGridTextBoxColumn14 = det(14) : Me.DataGridTextBoxColumn15 = det(15) : Me.DataGridTextBoxColumn16 = det(16)
        Me.DataGridTextBoxColumn17 = det(17) : Me.DataGridTextBoxColumn18 = det(18) : Me.DataGridTextBoxColumn19 = det(19) : Me.DataGridTextBoxColumn20 = det(20)
        Me.DataGridTextBoxColumn21 = det(21) : Me.DataGridTextBoxColumn22 = det(22) : Me.DataGridTextBoxColumn23 = det(23)
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New DataGridColumnStyle() {
            GridCol(det(9), "ModID", "Kodex", 55), GridCol(det(10), "MisID", "", 35), GridCol(det(11), "ColID", "", 35),
            GridCol(det(12), "DescMod", "Beschreibung", 158), GridCol(det(13), "DescMis", "", 45), GridCol(det(14), "DescCol", "", 75),
            GridCol(det(15), "Quantita", "Menge", 50), GridCol(det(16), "Prezzo", "Preis", 60, "0.00"), GridCol(det(17), "Importo", "Betrag", 75, "0.00"),
            GridCol(det(18), "Sconto", "Rabatt", 48, "0.##%"), GridCol(det(19), "Note", "Noten", 110), GridCol(det(20), "QEvaso", "geliefert", 54),
            GridCol(det(21), "Gruppo", "Gruppe", 100), GridCol(det(22), "OrdID", "Best.", 50), GridCol(det(23), "CodControl", "", 0)})
        Me.DataGridBolleDetail.TableStyles.Add(Me.DataGridTableStyle2)

        '--- shipping data of a transport document (over the lower part of the lines) -----------------------
        Me.GroupSpedizione = New GroupBox() With {.Visible = False}
        Place(Me, GroupSpedizione, "GroupSpedizione", 8, 518, 952, 130, "Transportdaten")
        Me.labVettore = New Label() : Me.ComboVettore = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .DataSource = DsBolle1.TabVettori,
                                                                               .DisplayMember = "RagioneSoc", .ValueMember = "ID"}
        Place(GroupSpedizione, labVettore, "labVettore", 8, 21, 60, 18, "Spediteur")
        Place(GroupSpedizione, ComboVettore, "ComboVettore", 70, 18, 200, 21)
        Me.labPorto = New Label() : Me.ComboPorto = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .DataSource = DsBolle1.TabPorto,
                                                                         .DisplayMember = "DescDeu", .ValueMember = "ID"}
        Place(GroupSpedizione, labPorto, "labPorto", 8, 49, 60, 18, "Fracht")
        Place(GroupSpedizione, ComboPorto, "ComboPorto", 70, 46, 200, 21)
        Me.labColli = New Label() : Me.txbColli = New TextBox()
        Place(GroupSpedizione, labColli, "labColli", 8, 77, 60, 18, "Kolli")
        Place(GroupSpedizione, txbColli, "txbColli", 70, 74, 60, 20)
        Me.labAspettoColli = New Label() : Me.ComboAspettoColli = New ComboBox()
        Place(GroupSpedizione, labAspettoColli, "labAspettoColli", 140, 77, 50, 18, "Art")
        Place(GroupSpedizione, ComboAspettoColli, "ComboAspettoColli", 190, 74, 80, 21)
        Me.labPeso = New Label() : Me.txbPeso = New TextBox()
        Place(GroupSpedizione, labPeso, "labPeso", 8, 103, 60, 18, "Gewicht")
        Place(GroupSpedizione, txbPeso, "txbPeso", 70, 100, 60, 20)
        Me.labInizioTrasp = New Label() : Me.txbInizioTrasp = New TextBox()
        Place(GroupSpedizione, labInizioTrasp, "labInizioTrasp", 140, 103, 50, 18, "Beginn")
        Place(GroupSpedizione, txbInizioTrasp, "txbInizioTrasp", 190, 100, 80, 20)
        Me.labSpedNome = New Label() : Me.txbSpedNome = New TextBox()
        Place(GroupSpedizione, labSpedNome, "labSpedNome", 290, 21, 60, 18, "Name")
        Place(GroupSpedizione, txbSpedNome, "txbSpedNome", 350, 18, 300, 20)
        Me.labSpedInd = New Label() : Me.txbSpedInd = New TextBox()
        Place(GroupSpedizione, labSpedInd, "labSpedInd", 290, 47, 60, 18, "Adresse")
        Place(GroupSpedizione, txbSpedInd, "txbSpedInd", 350, 44, 300, 20)
        Me.labSpedLoc = New Label() : Me.txbSpedLoc = New TextBox()
        Place(GroupSpedizione, labSpedLoc, "labSpedLoc", 290, 73, 60, 18, "Ort")
        Place(GroupSpedizione, txbSpedLoc, "txbSpedLoc", 350, 70, 180, 20)
        Me.labSpedCap = New Label() : Me.txbSpedCap = New TextBox()
        Place(GroupSpedizione, labSpedCap, "labSpedCap", 535, 73, 35, 18, "PLZ")
        Place(GroupSpedizione, txbSpedCap, "txbSpedCap", 570, 70, 80, 20)
        Me.labSpedProv = New Label() : Me.txbSpedProv = New TextBox()
        Place(GroupSpedizione, labSpedProv, "labSpedProv", 290, 99, 60, 18, "Prov.")
        Place(GroupSpedizione, txbSpedProv, "txbSpedProv", 350, 96, 60, 20)
        Me.labSpedNaz = New Label() : Me.ComboSpedNaz = New ComboBox()
        Place(GroupSpedizione, labSpedNaz, "labSpedNaz", 420, 99, 40, 18, "Land")
        Place(GroupSpedizione, ComboSpedNaz, "ComboSpedNaz", 460, 96, 190, 21)
        Me.labSpedTel = New Label() : Me.txbSpedTel = New TextBox()
        Place(GroupSpedizione, labSpedTel, "labSpedTel", 665, 21, 50, 18, "Telefon")
        Place(GroupSpedizione, txbSpedTel, "txbSpedTel", 715, 18, 225, 20)
        Me.lavSpedEmail = New Label() : Me.txbSpedEmail = New TextBox()
        Place(GroupSpedizione, lavSpedEmail, "lavSpedEmail", 665, 47, 50, 18, "Email")
        Place(GroupSpedizione, txbSpedEmail, "txbSpedEmail", 715, 44, 225, 20)
        Bind(ComboVettore, "SelectedValue", "VettoreID") : Bind(ComboPorto, "SelectedValue", "Porto")
        For Each c As System.Windows.Forms.Control In New System.Windows.Forms.Control() {txbColli, txbPeso, txbSpedNome, txbSpedInd, txbSpedLoc, txbSpedCap,
                                                                                        txbSpedProv, ComboSpedNaz, txbSpedTel, txbSpedEmail}
            Bind(c, "Text", c.Name.Replace("txb", "").Replace("Combo", ""))
        Next

        '--- what is printed: transport documents, other documents ---------------------------------------
        Me.GroupTraspDoc = New GroupBox()
        Place(Me, GroupTraspDoc, "GroupTraspDoc", 962, 306, 214, 150, "Transportdokument")
        Me.labCopie = New Label() : Me.NumericTraspNbrOfCopies = New NumericUpDown() With {.Minimum = 1, .Maximum = 9}
        Place(GroupTraspDoc, labCopie, "labCopie", 8, 21, 60, 18, "Kopien")
        Place(GroupTraspDoc, NumericTraspNbrOfCopies, "NumericTraspNbrOfCopies", 80, 18, 48, 21)
        Me.CheckTraspLogoDitta = New CheckBox()
        Place(GroupTraspDoc, CheckTraspLogoDitta, "CheckTraspLogoDitta", 8, 46, 190, 20, "Firmenlogo")
        Me.CheckCliPosBusta = New CheckBox()
        Place(GroupTraspDoc, CheckCliPosBusta, "CheckCliPosBusta", 8, 70, 190, 20, "Position Kuvertfenster")
        Me.CheckTraspConPrezzo = New CheckBox()
        Place(GroupTraspDoc, CheckTraspConPrezzo, "CheckTraspConPrezzo", 8, 94, 120, 20, "mit Preisen")
        Me.LinkInfoPrezziPubb = New LinkLabel()
        Place(GroupTraspDoc, LinkInfoPrezziPubb, "LinkInfoPrezziPubb", 130, 97, 70, 18, "Info")

        Me.GroupOtherDoc = New GroupBox()
        Place(Me, GroupOtherDoc, "GroupOtherDoc", 962, 460, 214, 90, "andere Dokumente")
        Me.labNbrOfCopies = New Label() : Me.NumericNbrOfCopies = New NumericUpDown() With {.Minimum = 1, .Maximum = 9}
        Place(GroupOtherDoc, labNbrOfCopies, "labNbrOfCopies", 8, 21, 60, 18, "Kopien")
        Place(GroupOtherDoc, NumericNbrOfCopies, "NumericNbrOfCopies", 80, 18, 48, 21)
        Me.CheckLogoDitta = New CheckBox()
        Place(GroupOtherDoc, CheckLogoDitta, "CheckLogoDitta", 8, 46, 190, 20, "Firmenlogo")

        Me.butStampaIndirizzi = New Button()
        Place(Me, butStampaIndirizzi, "butStampaIndirizzi", 962, 556, 105, 28, "Adressen")
        Me.butStampaEtichette = New Button()
        Place(Me, butStampaEtichette, "butStampaEtichette", 1071, 556, 105, 28, "Etiketten")
        Me.butPackageList = New Button()
        Place(Me, butPackageList, "butPackageList", 962, 590, 214, 28, "Paketliste")

        '--- layout options and page setup ---------------------------------------------------------------
        Me.GroupPrtOptions = New GroupBox()
        Place(Me, GroupPrtOptions, "GroupPrtOptions", 8, 650, 1000, 104, "Layout Optionen")
        Me.CheckCliOnlyName = New CheckBox()
        Place(GroupPrtOptions, CheckCliOnlyName, "CheckCliOnlyName", 11, 20, 150, 18, "nur Kunden Name")
        Me.CheckSavePaper = New CheckBox()
        Place(GroupPrtOptions, CheckSavePaper, "CheckSavePaper", 11, 42, 150, 18, "Papiersparmodus")
        Me.CheckFotoModello = New CheckBox()
        Place(GroupPrtOptions, CheckFotoModello, "CheckFotoModello", 11, 64, 150, 18, "Modellbilder")
        Me.GroupSortRighe = New GroupBox()
        Place(GroupPrtOptions, GroupSortRighe, "GroupSortRighe", 170, 10, 330, 88, "Zeilenreihenfolge")
        Me.RadioNoSortRighe = New RadioButton() : Me.RadioSortGruppoCol = New RadioButton() : Me.RadioSortGruppoMod = New RadioButton()
        Place(GroupSortRighe, RadioNoSortRighe, "RadioNoSortRighe", 8, 18, 300, 18, "nach Eingabe")
        Place(GroupSortRighe, RadioSortGruppoCol, "RadioSortGruppoCol", 8, 40, 300, 18, "nach Gruppe/Ausführung/Maß/Modell")
        Place(GroupSortRighe, RadioSortGruppoMod, "RadioSortGruppoMod", 8, 62, 300, 18, "nach Gruppe/Modell/Ausführung/Maß")
        Me.GroupPrtSfondo = New GroupBox()
        Place(GroupPrtOptions, GroupPrtSfondo, "GroupPrtSfondo", 506, 10, 250, 88, "Hintergrund")
        Me.RadioSfondoBianco = New RadioButton() : Me.RadioSfondoRighe = New RadioButton() : Me.RadioSfondoRetino = New RadioButton() : Me.RadioSfondoWaterSign = New RadioButton()
        Place(GroupPrtSfondo, RadioSfondoBianco, "RadioSfondoBianco", 8, 18, 110, 18, "weiss")
        Place(GroupPrtSfondo, RadioSfondoRighe, "RadioSfondoRighe", 8, 40, 110, 18, "Zeilen")
        Place(GroupPrtSfondo, RadioSfondoRetino, "RadioSfondoRetino", 125, 18, 110, 18, "Raster")
        Place(GroupPrtSfondo, RadioSfondoWaterSign, "RadioSfondoWaterSign", 125, 40, 120, 18, "Wasserzeichen")
        Me.GroupSetupPage = New GroupBox()
        Place(GroupPrtOptions, GroupSetupPage, "GroupSetupPage", 762, 10, 153, 88, "Seite einrichten")
        Me.butPageSetup = New Button() : Me.butFontSetup = New Button()
        Place(GroupSetupPage, butPageSetup, "butPageSetup", 8, 20, 136, 24, "Papier, Ränder")
        Place(GroupSetupPage, butFontSetup, "butFontSetup", 8, 50, 136, 23, "Schrift, Font")

        '--- setting the "prepared" flag (in place of the layout options, once unlocked) ------------------
        Me.GroupPreparatoOptions = New GroupBox() With {.Visible = False}
        Place(Me, GroupPreparatoOptions, "GroupPreparatoOptions", 8, 650, 1000, 104, "bereitgestellt")
        Me.RadioPreparatoSetAll = New RadioButton() : Me.RadioPreparatoSetNoFatt = New RadioButton() : Me.RadioPreparatoUnset = New RadioButton()
        Place(GroupPreparatoOptions, RadioPreparatoSetAll, "RadioPreparatoSetAll", 8, 20, 250, 18, "alle bereit")
        Place(GroupPreparatoOptions, RadioPreparatoSetNoFatt, "RadioPreparatoSetNoFatt", 8, 42, 250, 18, "nicht verrechnete bereit")
        Place(GroupPreparatoOptions, RadioPreparatoUnset, "RadioPreparatoUnset", 8, 64, 250, 18, "keine bereit")
        Me.labPreparatoDa = New Label() : Me.DateTimePreparatoDa = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Me.labPreparatoA = New Label() : Me.DateTimePreparatoA = New DateTimePicker() With {.Format = DateTimePickerFormat.Short}
        Place(GroupPreparatoOptions, labPreparatoDa, "labPreparatoDa", 270, 22, 32, 18, "von")
        Place(GroupPreparatoOptions, DateTimePreparatoDa, "DateTimePreparatoDa", 302, 19, 100, 21)
        Place(GroupPreparatoOptions, labPreparatoA, "labPreparatoA", 410, 22, 24, 18, "bis")
        Place(GroupPreparatoOptions, DateTimePreparatoA, "DateTimePreparatoA", 434, 19, 100, 21)

        '--- print, preview, PDF, save --------------------------------------------------------------------
        Me.butPDF = New Button()
        Place(Me, butPDF, "butPDF", 1012, 660, 80, 40, "PDF")
        Me.butPreview = New Button()
        Place(Me, butPreview, "butPreview", 1012, 708, 80, 40, "Vorschau")
        Me.butStampa = New Button()
        Place(Me, butStampa, "butStampa", 1096, 708, 80, 40, "Drucken")
        Me.ButSavePreparato = New Button() With {.Visible = False}
        Place(Me, ButSavePreparato, "ButSavePreparato", 1096, 660, 80, 40, "Speichern")

        '--- the form -------------------------------------------------------------------------------------
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(1184, 760)
        Me.Name = "BolleStampa"
        Me.Text = "Lieferscheine drucken"
        Me.StartPosition = FormStartPosition.CenterScreen
        CType(Me.DataGridBolle, ISupportInitialize).EndInit()
        CType(Me.DataGridBolleDetail, ISupportInitialize).EndInit()
        MonoCompat.DataGridListReset.Attach(Me)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
