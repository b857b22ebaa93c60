' Lets the user review an import preview and link imported sizes, colours and article groups to
' the master tables before the import is saved. On load, sizes are first matched automatically, by
' numeric value and then by several text spellings. After that, handlers on the DsImport1 tables
' keep the description and Selez columns in step whenever an ID column changes. Context menus and
' buttons either clear a link or create master rows from the import data. New colours and groups
' take their five language texts from the caller-supplied parallel lists. Saving writes the master
' tables first and then the import tables, and AttribuzioniOk tells the caller whether the user
' confirmed.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class AnteprimaImport
    ''' <summary>
    ''' Culture name read from the configuration; CfgCulture uses it for the UI culture.
    ''' </summary>
    Dim LocCulture As String
    ''' <summary>
    ''' Suffix appended to column names such as "Desc" and "Grup", so that the language columns
    ''' (DescIta, DescDeu, ...) are used for display, sorting and descriptions.
    ''' </summary>
    Dim VarCulture As String
    ''' <summary>
    ''' Name of the grid that opened the context menu, set in ContextMenu1_Opening and read by both
    ''' menu item handlers to pick the table they act on.
    ''' </summary>
    Dim ContextSourceName As String
    ''' <summary>
    ''' Supplier name the caller sets; Load shows it in labFornitore.
    ''' </summary>
    Property RagioneSocFornitore As String
    ''' <summary>
    ''' Result for the caller: Load resets it to False, and only the save and OK buttons set it to
    ''' True before closing.
    ''' </summary>
    Property AttribuzioniOk As Boolean
    ''' <summary>
    ''' Group names searched by AddNuoviGruppi; entry i belongs with entry i of ArrGruppiLingue, so
    ''' both lists must have the same order and length.
    ''' </summary>
    Property ArrGruppi As ArrayList
    ''' <summary>
    ''' Each entry is a "|"-separated string read as five texts in the order Ita, Deu, Eng, Esp,
    ''' Fra; fewer than five parts makes AddNuoviGruppi fail on the missing index.
    ''' </summary>
    Property ArrGruppiLingue As ArrayList
    ''' <summary>
    ''' Colour names searched by AddNuoviColori, parallel by index to ArrColoriLingue.
    ''' </summary>
    Property ArrColori As ArrayList
    ''' <summary>
    ''' Each entry is a "|"-separated string of five language texts (Ita, Deu, Eng, Esp, Fra) used
    ''' for a new TabColori row.
    ''' </summary>
    Property ArrColoriLingue As ArrayList

    Public Sub New()

        ' Dies ist für den Designer erforderlich. 
        CfgCulture()
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Reads the culture setting, derives the column suffix from it and applies the culture to the
    ''' UI thread.
    ''' </summary>
    Private Sub CfgCulture()
        Dim objCfg As New Config.Config
        LocCulture = objCfg.ReadCfg("culture")
        VarCulture = objCfg.VarCulture(LocCulture)

        ' Only the UI culture is changed; number parsing in AttribuzioneMisure still follows the
        ' thread's CurrentCulture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)
    End Sub
    ''' <summary>
    ''' Order matters: the automatic size matching runs before the ColumnChanged handlers are
    ''' attached, so its writes do not trigger them, and that is why AttribuzioneMisure sets MisDesc
    ''' itself.
    ''' </summary>
    Private Sub AnteprimaImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AttribuzioniOk = False

        ReadConfiguration()
        AttribuzioneMisure()

        labFornitore.Text = "Lieferant: " & RagioneSocFornitore
        DataGrid1.DataSource = Nothing

        ' Combo columns and sort keys use the language column chosen by VarCulture, e.g. "Grup" &
        ' suffix.
        GruppoIDDataGridVComboBoxColumn.DisplayMember = "Grup" & VarCulture
        ColIDDataGridVComboBoxColumn.DisplayMember = "Desc" & VarCulture
        ComboDefaultAttribGruppo.DisplayMember = "Grup" & VarCulture
        TabColoriBindingSource.Sort = "Desc" & VarCulture
        ImportGruppiBindingSource.Sort = "ImportGruppo"
        TabArtGruppiBindingSource.Sort = "Grup" & VarCulture

        AddHandler Me.DsImport1.ImportMisure.ColumnChanged, AddressOf ImportMisure_ColumnChanged
        AddHandler Me.DsImport1.ImportColori.ColumnChanged, AddressOf ImportColori_ColumnChanged
        AddHandler Me.DsImport1.ImportGruppi.ColumnChanged, AddressOf ImportGruppi_ColumnChanged
    End Sub

    ''' <summary>
    ''' Points SqlConn at the connection string stored under the "connection" key of the
    ''' configuration.
    ''' </summary>
    Private Sub ReadConfiguration()
        Dim ObjCfg As New Config.Config
        Dim IsDevelopEnv As Boolean

        IsDevelopEnv = System.Environment.CurrentDirectory.StartsWith(ObjCfg.DevFolderPath) And System.Environment.MachineName = ObjCfg.DevMachineName
        SqlConn.ConnectionString = ObjCfg.ReadCfg("connection")

    End Sub

#Region "DataGrid Events"
    '##### DataGrid Events 
    Private Sub DataGridVColori_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridVColori.DataError
        ' Replaces the second cell of the failing row with DBNull, so the grid holds an empty link
        ' instead of the value it could not handle.
        DataGridVColori.Rows(e.RowIndex).Cells(1).Value = DBNull.Value
    End Sub
    ''' <summary>
    ''' The Selez checkbox is editable only while the current import colour has a ColID; an unlinked
    ''' row cannot be ticked by hand.
    ''' </summary>
    Private Sub DataGridVColori_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridVColori.CurrentCellChanged
        SelezColoreDGVCheckBoxColumn.ReadOnly = True
        Dim objItemDGV As DataRowView
        objItemDGV = ImportColoriBindingSource.Current
        If objItemDGV IsNot Nothing Then
            If objItemDGV("ColID") IsNot DBNull.Value Then
                SelezColoreDGVCheckBoxColumn.ReadOnly = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same recovery as for colours: the second cell of the failing group row becomes DBNull.
    ''' </summary>
    Private Sub DataGridVGruppi_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridVGruppi.DataError
        DataGridVGruppi.Rows(e.RowIndex).Cells(1).Value = DBNull.Value
    End Sub
    ''' <summary>
    ''' The Selez checkbox is editable only while the current import group has a GruppoID.
    ''' </summary>
    Private Sub DataGridVGruppi_CurrentCellChanged(sender As Object, e As EventArgs) Handles DataGridVGruppi.CurrentCellChanged
        SelezGruppoDGVCheckBoxColumn.ReadOnly = True
        Dim objItemDGV As DataRowView
        objItemDGV = ImportGruppiBindingSource.Current
        If objItemDGV IsNot Nothing Then
            If objItemDGV("GruppoID") IsNot DBNull.Value Then
                SelezGruppoDGVCheckBoxColumn.ReadOnly = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Colours the first cell red when the fourth cell (index 3) is DBNull and black otherwise, so
    ''' sizes still without a link stand out; the new-row placeholder is left alone.
    ''' </summary>
    Private Sub DataGridVMisure_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridVMisure.RowPostPaint


        Dim WithRow As DataGridViewRow = DataGridVMisure.Rows(e.RowIndex)

        If Not WithRow Is Nothing Then
            If Not (WithRow.IsNewRow) Then

                Dim TestoFirstCell As DataGridViewCell = WithRow.Cells(0)

                Dim CellTest As DataGridViewCell = WithRow.Cells(3)
                If CellTest.Value Is DBNull.Value Then
                    TestoFirstCell.Style.ForeColor = Color.Red
                Else
                    TestoFirstCell.Style.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For colours the link is tested in the second cell (index 1); an empty link turns the first
    ''' cell red.
    ''' </summary>
    Private Sub DataGridVColori_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridVColori.RowPostPaint


        Dim WithRow As DataGridViewRow = DataGridVColori.Rows(e.RowIndex)

        If Not WithRow Is Nothing Then
            If Not (WithRow.IsNewRow) Then

                Dim TestoFirstCell As DataGridViewCell = WithRow.Cells(0)
                Dim CellTest As DataGridViewCell = WithRow.Cells(1)

                If CellTest.Value Is DBNull.Value Then
                    TestoFirstCell.Style.ForeColor = Color.Red
                Else
                    TestoFirstCell.Style.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For groups the link is also tested in the second cell; an empty link turns the first cell
    ''' red.
    ''' </summary>
    Private Sub DataGridVGruppi_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridVGruppi.RowPostPaint

        Dim WithRow As DataGridViewRow = DataGridVGruppi.Rows(e.RowIndex)

        If Not WithRow Is Nothing Then
            If Not (WithRow.IsNewRow) Then

                Dim TestoFirstCell As DataGridViewCell = WithRow.Cells(0)

                Dim CellTest As DataGridViewCell = WithRow.Cells(1)
                If CellTest.Value Is DBNull.Value Then
                    TestoFirstCell.Style.ForeColor = Color.Red
                Else
                    TestoFirstCell.Style.ForeColor = Color.Black
                End If
            End If
        End If

    End Sub
#End Region
#Region "DataTable ColumnChanged"
    ''' <summary>
    ''' Keeps MisDesc in step with MisID: a found ID copies the description in the current language,
    ''' and a cleared ID clears it. Writing MisDesc raises ColumnChanged again, but the column-name
    ''' test stops the recursion.
    ''' </summary>
    Private Sub ImportMisure_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "MisID" Then
            If e.Row("MisID") IsNot DBNull.Value Then
                Dim objDR As DataRow
                objDR = DsImport1.TabMisure.FindByID(CStr(e.Row("MisID")))

                ' An ID missing from TabMisure leaves MisDesc unchanged.
                If objDR IsNot Nothing Then
                    e.Row("MisDesc") = CStr(objDR("Desc" & VarCulture))
                End If
            Else
                e.Row("MisDesc") = DBNull.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting ColID to a known colour stores that colour's ID in ColIDDesc and ticks Selez;
    ''' clearing ColID clears both. An unknown ID changes neither.
    ''' </summary>
    Private Sub ImportColori_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "ColID" Then
            If e.Row("ColID") IsNot DBNull.Value Then
                Dim objDR As DataRow
                objDR = DsImport1.TabColori.FindByID(CStr(e.Row("ColID")))

                If objDR IsNot Nothing Then
                    e.Row("ColIDDesc") = CStr(objDR("ID"))
                    e.Row("Selez") = True
                End If
            Else
                e.Row("ColIDDesc") = DBNull.Value
                e.Row("Selez") = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selez follows whether a group is linked, so setting GruppoID ticks the row and clearing it
    ''' unticks it.
    ''' </summary>
    Private Sub ImportGruppi_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = "GruppoID" Then
            If e.Row("GruppoID") Is DBNull.Value Then
                e.Row("Selez") = False
            Else
                e.Row("Selez") = True
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Automatic matching, run once from Load, for each size that has no MisID. Both values are
    ''' parsed with the current culture and compared as Single, so "05" and "5" both give 5 and
    ''' match. Only when no numeric match is found does the text-variant lookup in
    ''' AttribuzioneMisuraNoNumero run.
    ''' </summary>
    Private Sub AttribuzioneMisure()

        For Each drImportMis As DataRow In DsImport1.ImportMisure.Rows
            If drImportMis("MisID") Is DBNull.Value Then

                Dim ImportValore As String = CStr(drImportMis("ImportMisura"))

                Dim boolFound As Boolean = False
                For Each drTabMis As DataRow In DsImport1.TabMisure.Rows
                    Dim TabValore As String = CStr(drTabMis("ID"))


                    ' Non-numeric values on either side skip the numeric comparison; the text
                    ' lookup may still match them.
                    If IsNumeric(ImportValore) AndAlso IsNumeric(TabValore) Then
                        If Single.Parse(ImportValore) = Single.Parse(TabValore) Then
                            drImportMis("MisID") = drTabMis("ID")
                            drImportMis("MisDesc") = drTabMis("Desc" & VarCulture)
                            boolFound = True
                            ' The first matching master row wins.
                            Exit For
                        End If
                    End If

                Next

                If Not boolFound Then
                    AttribuzioneMisuraNoNumero(drImportMis)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Tries four spellings of the text before the first space, each built from the original value.
    ''' A later match overwrites an earlier one. Example: "5,50 cm" gives "5,50", "05,5", "5,5",
    ''' "5,5". MisID and MisDesc are set here.
    ''' </summary>
    Private Sub AttribuzioneMisuraNoNumero(ByVal drMI As DataRow)

        For i As Integer = 0 To 3
            ' Each pass starts again from the stored value, so the changes of one pass never carry
            ' into the next.
            Dim ImportValore As String = CStr(drMI("ImportMisura"))

            ' Only the text before the first space is looked up, so a unit such as " cm" is
            ' dropped.
            If ImportValore.IndexOf(" ") > -1 Then
                ImportValore = ImportValore.Substring(0, ImportValore.IndexOf(" "))
            End If

            If i = 1 Then
                ImportValore = "0" & ImportValore
                If ImportValore.EndsWith("0") And ImportValore.IndexOf(",") > -1 Then
                    ImportValore = ImportValore.Substring(0, ImportValore.Length - 1)
                End If
            ElseIf i = 2 Then
                If ImportValore.StartsWith("0") And ImportValore.Length >= 2 Then
                    ImportValore = ImportValore.Substring(1)
                End If
                If ImportValore.EndsWith("0") And ImportValore.IndexOf(",") > -1 Then
                    ImportValore = ImportValore.Substring(0, ImportValore.Length - 1)
                End If
            ElseIf i = 3 Then
                If ImportValore.StartsWith("00") And ImportValore.Length >= 3 Then
                    ImportValore = ImportValore.Substring(2)
                End If
                If ImportValore.EndsWith("0") And ImportValore.IndexOf(",") > -1 Then
                    ImportValore = ImportValore.Substring(0, ImportValore.Length - 1)
                End If
            End If

            ' Exact text lookup by primary key; a variant that matches nothing leaves the row as
            ' it was.
            Dim drTabMis As DataRow = DsImport1.TabMisure.FindByID(ImportValore)
            If Not drTabMis Is Nothing Then
                drMI("MisID") = drTabMis("ID")
                drMI("MisDesc") = drTabMis("Desc" & VarCulture)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sorting by GruppoID orders the import groups by their link, with unlinked rows together.
    ''' Unchecking sets an empty sort, which also drops the "ImportGruppo" sort applied in Load.
    ''' </summary>
    Private Sub CheckImportGruppiSort_CheckedChanged(sender As Object, e As EventArgs) Handles CheckImportGruppiSort.CheckedChanged
        If CheckImportGruppiSort.Checked Then
            ImportGruppiBindingSource.Sort = "GruppoID"
        Else
            ImportGruppiBindingSource.Sort = ""
        End If
    End Sub

#Region "Contextmenu"
    ''' <summary>
    ''' Remembers the source grid and cancels the menu when that grid has no current row. Then it
    ''' enables exactly one action: remove the link if the row has one, or create a new entry if it
    ''' has none.
    ''' </summary>
    Private Sub ContextMenu1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenu1.Opening
        ContextSourceName = ContextMenu1.SourceControl.Name

        Dim objTestReferenz As Object = DBNull.Value
        Select Case ContextSourceName
            Case "DataGridVGruppi"
                If ImportGruppiBindingSource.Current Is Nothing Then
                    e.Cancel = True
                    Exit Sub
                End If
                objTestReferenz = CType(ImportGruppiBindingSource.Current, System.Data.DataRowView).Item("GruppoID")

            Case "DataGridVMisure"
                If ImportMisureBindingSource.Current Is Nothing Then
                    e.Cancel = True
                    Exit Sub
                End If
                objTestReferenz = CType(ImportMisureBindingSource.Current, System.Data.DataRowView).Item("MisID")

            Case "DataGridVColori"
                If ImportColoriBindingSource.Current Is Nothing Then
                    e.Cancel = True
                    Exit Sub
                End If
                objTestReferenz = CType(ImportColoriBindingSource.Current, System.Data.DataRowView).Item("ColID")
        End Select


        ' For a control other than the three grids the test value stays DBNull, so only the create
        ' item is enabled; the click handlers then do nothing for that name.
        If Not (objTestReferenz Is DBNull.Value) Then
            ZuordnungLöschenToolStripMenuItem.Enabled = True
            NeuErstellenToolStripMenuItem.Enabled = False

        Else
            ZuordnungLöschenToolStripMenuItem.Enabled = False
            NeuErstellenToolStripMenuItem.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Clears the link on the current import row and commits the edit, which runs the matching
    ''' ColumnChanged handler. The master row it pointed to is deleted only if it was added in this
    ''' session (RowState Added), so rows already in the database are never removed here.
    ''' </summary>
    Private Sub ZuordnungLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZuordnungLöschenToolStripMenuItem.Click
        Dim ID As String
        Dim drTab As DataRow
        Dim drvImport As DataRowView
        Select Case ContextSourceName
            Case "DataGridVGruppi"
                drvImport = CType(ImportGruppiBindingSource.Current, System.Data.DataRowView)
                ID = CStr(drvImport("GruppoID"))
                drvImport("GruppoID") = DBNull.Value
                ImportGruppiBindingSource.EndEdit()
                ' The ID is read before the link is cleared, because it is needed to find the
                ' master row.
                drTab = DsImport1.TabArtGruppi.FindByID(ID)
                If Not drTab Is Nothing Then
                    If drTab.RowState = DataRowState.Added Then
                        drTab.Delete()
                    End If
                End If


            Case "DataGridVMisure"
                drvImport = CType(ImportMisureBindingSource.Current, System.Data.DataRowView)
                ID = CStr(drvImport("MisID"))
                drvImport("MisID") = DBNull.Value
                ImportMisureBindingSource.EndEdit()
                drTab = DsImport1.TabMisure.FindByID(ID)
                If Not drTab Is Nothing Then
                    If drTab.RowState = DataRowState.Added Then
                        drTab.Delete()
                    End If
                End If

            Case "DataGridVColori"
                drvImport = CType(ImportColoriBindingSource.Current, System.Data.DataRowView)
                ID = CStr(drvImport("ColID"))
                drvImport("ColID") = DBNull.Value
                ImportColoriBindingSource.EndEdit()
                drTab = DsImport1.TabColori.FindByID(ID)
                If Not drTab Is Nothing Then
                    If drTab.RowState = DataRowState.Added Then
                        drTab.Delete()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Creates a master entry for the current row only when it has no link yet.
    ''' </summary>
    Private Sub NeuErstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuErstellenToolStripMenuItem.Click
        Dim objItemDGV As DataRowView
        Select Case ContextSourceName
            Case "DataGridVGruppi"
                objItemDGV = ImportGruppiBindingSource.Current
                If objItemDGV("GruppoID") Is DBNull.Value Then
                    'Erstellen
                    AddNuoviGruppi(objItemDGV.Row)
                End If

            Case "DataGridVMisure"
                objItemDGV = ImportMisureBindingSource.Current
                If objItemDGV("MisID") Is DBNull.Value Then
                    'Erstellen
                    AddNuoveMisure(objItemDGV.Row)
                End If

            Case "DataGridVColori"
                objItemDGV = ImportColoriBindingSource.Current
                If objItemDGV("ColID") Is DBNull.Value Then
                    ' The next colour number is the highest numeric ID plus one; IDs that are not
                    ' integers are skipped by the empty Catch. Example: IDs "3", "7" and "X" give
                    ' 8, and an empty table gives 0.
                    Dim MaxColNbr As Integer = -1
                    For Each drTabCol As DataRow In DsImport1.TabColori.Rows
                        Try
                            If CInt(drTabCol("ID")) > MaxColNbr Then
                                MaxColNbr = CInt(drTabCol("ID"))
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    MaxColNbr += 1
                    ' MaxColNbr is a local variable here, so the increment that AddNuoviColori
                    ' makes to it has no further use in this handler.
                    AddNuoviColori(objItemDGV.Row, MaxColNbr)
                End If
        End Select
    End Sub
#End Region

#Region "Allgemeine Attribuzioni"
    ''' <summary>
    ''' Assigns the group chosen in ComboDefaultAttribGruppo to every import group still without a
    ''' link. Each assignment fires ImportGruppi_ColumnChanged, which ticks Selez.
    ''' </summary>
    Private Sub butAttribGruppiMancanti_Click(sender As Object, e As EventArgs) Handles butAttribGruppiMancanti.Click
        If ComboDefaultAttribGruppo.SelectedValue IsNot Nothing Then
            For Each drIG As DataRow In DsImport1.ImportGruppi.Rows
                If drIG("GruppoID") Is DBNull.Value Then
                    drIG("GruppoID") = ComboDefaultAttribGruppo.SelectedValue
                End If
            Next
        End If
    End Sub
#End Region

#Region "Neu erstellen Dialogs"

#Region "Neu erstellen Misure"
    ''' <summary>
    ''' After a Yes, creates a TabMisure entry for every import size still without a MisID; the
    ''' default button is No.
    ''' </summary>
    Private Sub butAddNuoveMisure_Click(sender As Object, e As EventArgs) Handles butAddNuoveMisure.Click
        Dim msgString(1) As String

        msgString(0) = ""
        msgString(1) = "Erstelle fehlende Maße"

        msgString(0) = "Sollen wirklich alle fehlende Maße erstellt werden? " & Chr(13) & Chr(10) &
                      "Alternativ können Sie einzelne Maße neu erstellen." & Chr(13) & Chr(10) & "(Nicht zugeordnete Maße werden einfach nicht importiert)" & Chr(13) & Chr(10) &
                      "Fortfahren?"

        If MessageBox.Show(msgString(0), msgString(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If


        For Each drIM As DataRow In DsImport1.ImportMisure.Rows
            If drIM("MisID") Is DBNull.Value Then
                AddNuoveMisure(drIM)
            End If
        Next
    End Sub

    ''' <summary>
    ''' New size IDs are the imported text itself and are created only for texts of at most 8
    ''' characters; longer ones stay unlinked. All language descriptions use ImpCm except DescEng,
    ''' which uses ImpInch.
    ''' </summary>
    Private Sub AddNuoveMisure(ByVal drMI As DataRow)
        Dim newID As String = CStr(drMI("ImportMisura"))
        If newID.Length <= 8 Then
            Dim MisCM As String = CStr(drMI("ImpCm"))
            Dim MisInch As String = CStr(drMI("ImpInch"))
            Dim drNew As DataRow = DsImport1.TabMisure.NewRow
            drNew("ID") = newID
            drNew("DescIta") = MisCM
            drNew("DescDeu") = MisCM
            drNew("DescEng") = MisInch
            drNew("DescEsp") = MisCM
            drNew("DescFra") = MisCM
            ' The master row is added before MisID is set, so the ColumnChanged handler fired by
            ' the next line finds it and fills MisDesc in the current language.
            DsImport1.TabMisure.Rows.Add(drNew)
            drMI("MisID") = newID
        End If
    End Sub
#End Region

#Region "Neu erstellen Colori"
    ''' <summary>
    ''' After a Yes, numbers new colours from the highest numeric TabColori ID plus one and creates
    ''' them in the order of the import rows.
    ''' </summary>
    Private Sub butAddNuoviColori_Click(sender As Object, e As EventArgs) Handles butAddNuoviColori.Click
        Dim msgString(1) As String

        msgString(0) = ""
        msgString(1) = "Erstelle fehlende Ausführungen"

        msgString(0) = "Achtung: mit dem autom. Erstellen der fehlenden Ausführungen, haben Sie keine Kontrolle über dessen Reihenfolge!" & " Sie können auch einzelne Ausführungen neu erstellen." & Chr(13) & Chr(10) &
                       "(Alternativ können Sie die Ausführungen manuell eintragen und hier zuordnen)" & Chr(13) & Chr(10) &
                      "Trotzdem fortfahren?"

        If MessageBox.Show(msgString(0), msgString(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If

        'bestimme neue Farbnummer
        Dim NewColorNbr As Integer = -1

        For Each drCol As DataRow In DsImport1.TabColori.Rows
            Try
                If CInt(drCol("ID")) > NewColorNbr Then
                    NewColorNbr = CInt(drCol("ID"))
                End If
            Catch ex As Exception

            End Try
        Next

        NewColorNbr += 1

        ' NewColorNbr goes ByRef into AddNuoviColori, which increments it only when it creates a
        ' colour. Example: with a maximum ID of 7, the first two created colours get 8 and 9, and
        ' unmatched rows use no number.
        For Each drCI As DataRow In DsImport1.ImportColori.Rows
            If drCI("ColID") Is DBNull.Value Then
                'Erstellen
                AddNuoviColori(drCI, NewColorNbr)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Looks up the imported colour name in ArrColori. When the name is found, it adds a TabColori
    ''' row with number MaxColNbr and the five texts from ArrColoriLingue, links the import row to
    ''' it and increments MaxColNbr for the caller.
    ''' </summary>
    Private Sub AddNuoviColori(ByVal drCI As DataRow, ByRef MaxColNbr As Integer)

        Dim ImpCol As String
        Dim i As Integer
        Dim ArrImpColore() As String

        ImpCol = CStr(drCI("ImportColore"))

        For i = 0 To ArrColori.Count - 1
            If CStr(ArrColori(i)) = ImpCol Then
                Exit For
            End If
        Next

        ' When the loop finds no match it ends with i equal to ArrColori.Count, so this test fails
        ' and nothing is created.
        If i <= ArrColori.Count - 1 Then
            ArrImpColore = CStr(ArrColoriLingue(i)).Split("|"c)
            Dim drNew As DataRow = DsImport1.TabColori.NewRow
            drNew("ID") = CStr(MaxColNbr)

            drNew("DescIta") = ArrImpColore(0)
            drNew("DescDeu") = ArrImpColore(1)
            drNew("DescEng") = ArrImpColore(2)
            drNew("DescEsp") = ArrImpColore(3)
            drNew("DescFra") = ArrImpColore(4)

            ' The row is added before ColID is set, so the ColumnChanged handler fired by the next
            ' line finds the new colour.
            DsImport1.TabColori.Rows.Add(drNew)
            drCI("ColID") = CStr(MaxColNbr)
            drCI("ColIDDesc") = drCI("ColID")
            drCI("Selez") = True
            MaxColNbr += 1
        End If
    End Sub
#End Region

#Region "Neu erstellen Gruppen"
    Private Sub butAddNuoviGruppi_Click(sender As Object, e As EventArgs) Handles butAddNuoviGruppi.Click

        Dim MsgString(1) As String

        MsgString(0) = ""
        MsgString(1) = "Erstelle fehlende Artikelgruppen"

        MsgString(0) = "Sollen wirklich alle fehlende Artikelgruppen erstellt werden?" & Chr(13) & Chr(10) &
                       "Alternativ können Sie einzelne Artikelgruppen neu erstellen." & Chr(13) & Chr(10) & "(Nicht zugeordnete Artikelgruppen werden einfach nicht importiert)" & Chr(13) & Chr(10) &
                       "Fortfahren?"

        If MessageBox.Show(MsgString(0), MsgString(1), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If


        For Each drIG As DataRow In DsImport1.ImportGruppi.Rows

            If drIG("GruppoID") Is DBNull.Value Then
                AddNuoviGruppi(drIG)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Creates a TabArtGruppi row whose ID is the imported group text. The five language texts come
    ''' from the ArrGruppiLingue entry at the same index as the name in ArrGruppi, and the same
    ''' texts fill both the Grup and the Prod columns.
    ''' </summary>
    Private Sub AddNuoviGruppi(ByVal drIG As DataRow)
        Dim newGruppoID As String
        Dim ArrImpGrup() As String
        Dim i As Integer

        newGruppoID = CStr(drIG("ImportGruppo"))

        For i = 0 To ArrGruppi.Count - 1
            If CStr(ArrGruppi(i)) = newGruppoID Then
                Exit For
            End If
        Next

        ' A name missing from ArrGruppi leaves i at ArrGruppi.Count, and then the row is neither
        ' created nor linked.
        If i <= ArrGruppi.Count - 1 Then
            ArrImpGrup = CStr(ArrGruppiLingue(i)).Split("|"c)
            Dim drNew As DataRow = DsImport1.TabArtGruppi.NewRow

            drNew("ID") = newGruppoID

            drNew("GrupIta") = ArrImpGrup(0)
            drNew("GrupDeu") = ArrImpGrup(1)
            drNew("GrupEng") = ArrImpGrup(2)
            drNew("GrupEsp") = ArrImpGrup(3)
            drNew("GrupFra") = ArrImpGrup(4)

            drNew("ProdIta") = ArrImpGrup(0)
            drNew("ProdDeu") = ArrImpGrup(1)
            drNew("ProdEng") = ArrImpGrup(2)
            drNew("ProdEsp") = ArrImpGrup(3)
            drNew("ProdFra") = ArrImpGrup(4)

            drNew("VisInternet") = True
            drNew("VisPerMisure") = False
            drNew("VisVendita") = True
            drNew("VisListini") = True

            ' If a group with this ID already exists, no duplicate is added, but the import row is
            ' still linked to the existing group.
            If DsImport1.TabArtGruppi.FindByID(newGruppoID) Is Nothing Then
                DsImport1.TabArtGruppi.Rows.Add(drNew)
            End If
            drIG("GruppoID") = newGruppoID
            drIG("Selez") = True
        End If
    End Sub

    ''' <summary>
    ''' Ticks or unticks every linked import colour; unlinked rows keep Selez False, which matches
    ''' the read-only rule in DataGridVColori_CurrentCellChanged.
    ''' </summary>
    Private Sub CheckSelectAllColoriAttrib_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSelectAllColoriAttrib.CheckedChanged
        Dim boolSelected As Boolean = CheckSelectAllColoriAttrib.Checked

        For Each drIC As DataRow In DsImport1.ImportColori.Rows

            If Not drIC("ColID") Is DBNull.Value Then
                drIC("Selez") = boolSelected
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ticks or unticks every linked import group; unlinked rows are left as they are.
    ''' </summary>
    Private Sub CheckSelectAllGruppiAttrib_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSelectAllGruppiAttrib.CheckedChanged
        Dim boolSelected As Boolean = CheckSelectAllGruppiAttrib.Checked

        For Each drIG As DataRow In DsImport1.ImportGruppi.Rows

            If Not drIG("GruppoID") Is DBNull.Value Then
                drIG("Selez") = boolSelected
            End If
        Next
    End Sub
#End Region

#End Region

#Region "Buttons"
    ''' <summary>
    ''' Saves the master tables (sizes, colours, groups) before the import tables that point to
    ''' them. Only full success sets AttribuzioniOk and closes the form.
    ''' </summary>
    Private Sub butAttribuzioniSalva_Click(sender As Object, e As EventArgs) Handles butAttribuzioniSalva.Click
        Dim MsgString(1) As String

        MsgString(0) = ""
        MsgString(1) = "Zuordnungen speichern"

        Try
            daTabMisure.Update(DsImport1.TabMisure)
            daTabColori.Update(DsImport1.TabColori)
            daTabArtGruppi.Update(DsImport1.TabArtGruppi)
            daImportColori.Update(DsImport1.ImportColori)
            daImportGruppi.Update(DsImport1.ImportGruppi)

            MsgString(0) = "Zuordnungen und neue Einträge wurden erfolgreich gespeichert."

            MessageBox.Show(MsgString(0), MsgString(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

            AttribuzioniOk = True
            Close()

        Catch ex As Exception

            ' On an error the message is shown, the form stays open and AttribuzioniOk keeps the
            ' False set in Load.
            MsgString(0) = "Es ist ein Fehler beim Speichern der Zuordnungen aufgetreten:" & Chr(13) & Chr(10) & ex.Message

            MessageBox.Show(MsgString(0), MsgString(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Confirms without writing anything to the database; the caller sees AttribuzioniOk = True.
    ''' </summary>
    Private Sub butAttribuzioniOk_Click(sender As Object, e As EventArgs) Handles butAttribuzioniOk.Click
        AttribuzioniOk = True
        Close()
    End Sub

    ''' <summary>
    ''' Closes with AttribuzioniOk still False as set in Load.
    ''' </summary>
    Private Sub butAtrribuzioniCancel_Click(sender As Object, e As EventArgs) Handles butAtrribuzioniCancel.Click
        Close()
    End Sub

#End Region

End Class
