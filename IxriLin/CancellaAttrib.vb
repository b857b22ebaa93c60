' Edits the ImportColori and ImportGruppi rows of the entry selected in ListBoxFornitori, which
' pair imported values with ColID and GruppoID references. The culture is set before the designer
' components are built, and the connection string is read on load before the first fill.
' FornitoreChanged reloads both tables for the selection and then clears references missing from
' TabColori or TabArtGruppi. Grid data errors clear the failing cell the same way. The buttons
' mark rows as deleted, and saving sends both tables through their data adapters.
Imports System.Data.SqlClient

Public Class CancellaAttrib
    Dim LocCulture As String
    Dim VarCulture As String
    ''' <summary>
    ''' Stays True while the list binds during construction and load, so SelectedIndexChanged cannot
    ''' fill before the connection string is set; the Load handler then clears it and does the first
    ''' fill itself.
    ''' </summary>
    Dim isLoading As Boolean = True
    Dim ForID As Integer

    Sub New()
        ' Runs before InitializeComponent so the designer code builds the controls under the
        ' configured UI culture.
        CfgCulture()
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private Sub CfgCulture()
        Dim config As New Config.Config
        LocCulture = config.ReadCfg("culture")
        VarCulture = config.VarCulture(LocCulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(LocCulture)
    End Sub

    Private Sub CancellaAttrib_Load(sender As Object, e As EventArgs) Handles Me.Load
        ReadConfiguration()

        ' The column name is built from VarCulture, so both combo columns show the text column for
        ' the configured culture.
        ColIDComboBoxColumn.DisplayMember = "Desc" & VarCulture
        GruppoIDComboBoxColumn.DisplayMember = "Grup" & VarCulture

        'da eventuali filtri sulla tabella non si può settare il valore subito, lo poniamo con il primo riempimento dei dati
        isLoading = False

        FornitoreChanged()
    End Sub

#Region "Functions"
    Private Sub ReadConfiguration()
        Dim config As New Config.Config

        Dim isDev As Boolean = (Environment.CurrentDirectory.StartsWith(config.DevFolderPath) And Environment.MachineName = config.DevMachineName)

        SqlConn.ConnectionString = config.ReadCfg("connection")
    End Sub

    Private Sub ListBoxFornitori_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxFornitori.SelectedIndexChanged
        If Not (isLoading) Then
            FornitoreChanged()
        End If
    End Sub

    Private Sub FornitoreChanged()
        If ListBoxFornitori.SelectedValue IsNot Nothing Then
            ForID = ListBoxFornitori.SelectedValue
            ' Both tables are cleared first so rows of the previously selected entry do not remain
            ' beside the new ones.
            DsImport.ImportColori.Clear()
            DsImport.ImportGruppi.Clear()
            ' Parameter 0 of each select command is the filter that Fill uses to load only this
            ' entry's rows.
            SqlSelectCommand1.Parameters(0).Value = ForID
            SqlSelectCommand2.Parameters(0).Value = ForID
            daImportColori.Fill(DsImport.ImportColori)
            daImportGruppi.Fill(DsImport.ImportGruppi)
            SetInvalidAttribToNull()
        End If
    End Sub

#End Region

#Region "SetNull errors"
    Private Sub DataGridVColori_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridVColori.DataError
        ' Sets the second cell of the failing row to DBNull, so a value the combo cell cannot show
        ' becomes an empty reference.
        DataGridVColori.Rows(e.RowIndex).Cells(1).Value = DBNull.Value
    End Sub

    Private Sub DataGridVGruppi_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridVGruppi.DataError
        DataGridVGruppi.Rows(e.RowIndex).Cells(1).Value = DBNull.Value
    End Sub

    Private Sub SetInvalidAttribToNull()
        For Each Rrow As DataRow In DsImport.ImportColori.Rows
            Dim ColID As String = ""
            If Rrow("ColID") IsNot DBNull.Value Then ColID = Rrow("ColID")
            ' Any ColID with no matching TabColori row is reset to DBNull, leaving only references
            ' found in the lookup table.
            If DsImport.TabColori.FindByID(ColID) Is Nothing Then Rrow("ColID") = DBNull.Value
        Next

        For Each Rrow As DataRow In DsImport.ImportGruppi.Rows
            Dim GruppoID As String = ""
            If Rrow("GruppoID") IsNot DBNull.Value Then GruppoID = Rrow("GruppoID")
            If DsImport.TabArtGruppi.FindByID(GruppoID) Is Nothing Then Rrow("GruppoID") = DBNull.Value
        Next
    End Sub
#End Region

#Region "Profile form"
    Private Sub butDeleteInvalidItems_Click(sender As Object, e As EventArgs) Handles butDeleteInvalidItems.Click
        ' Commits any pending grid edit to the row so the checks below see it.
        ImportGruppiBindingSource.EndEdit()
        DataGridVGruppi.SuspendLayout()

        '-------------------------
        Dim DeleteGruRowIndArray As New List(Of Object)
        ' Group rows are only collected here and deleted afterwards by key, because deleting an
        ' Added row removes it and would shift the indexes this loop walks.
        For RowIndex As Integer = 0 To DsImport.ImportGruppi.Count - 1
            Dim Rrow As DataRow = DsImport.ImportGruppi.Rows(RowIndex)
            ' Rows already marked Deleted are skipped, since reading their current field values
            ' throws.
            If Rrow.RowState <> DataRowState.Deleted Then

                ' A row qualifies when its imported text is empty or its GruppoID is null or
                ' empty.
                If CStr(Rrow("ImportGruppo")) = "" Or _
                   (Rrow("GruppoID") Is DBNull.Value OrElse CStr(Rrow("GruppoID")) = "") Then
                    Dim ObjArr As Object() = {Rrow("ForID"), Rrow("ImportGruppo")}
                    DeleteGruRowIndArray.Add(ObjArr)
                End If

            End If
        Next

        For Index As Integer = 0 To DeleteGruRowIndArray.Count - 1
            Dim ObjArr As Object() = DeleteGruRowIndArray(Index)
            Dim FindRr As DataRow = DsImport.ImportGruppi.FindByForIDImportGruppo(ObjArr(0), ObjArr(1))
            If FindRr IsNot Nothing Then FindRr.Delete()
        Next
        '---------------------
        DataGridVGruppi.ResumeLayout()

        '--------------------------------------------
        ImportColoriBindingSource.EndEdit()
        DataGridVColori.SuspendLayout()

        ' Colour rows are deleted in place, so the loop runs backwards and a removed Added row
        ' cannot shift any row not yet visited.
        For RowIndex As Integer = DsImport.ImportColori.Rows.Count - 1 To 0 Step -1
            Dim Rrow As DataRow = DsImport.ImportColori.Rows(RowIndex)
            If Rrow.RowState <> DataRowState.Deleted Then

                If CStr(Rrow("ImportColore")) = "" Or _
                   (Rrow("ColID") Is DBNull.Value OrElse CStr(Rrow("ColID")) = "") Then
                    Rrow.Delete()
                End If

            End If
        Next

        DataGridVColori.ResumeLayout()

    End Sub

    Private Sub butDeleteAllItems_Click(sender As Object, e As EventArgs) Handles butDeleteAllItems.Click

        ImportColoriBindingSource.EndEdit()
        DataGridVColori.SuspendLayout()

        ' Walks backwards for the same reason, marking every row for deletion until Save sends it.
        For RowIndex As Integer = DsImport.ImportColori.Rows.Count - 1 To 0 Step -1
            DsImport.ImportColori.Rows(RowIndex).Delete()
        Next

        DataGridVColori.ResumeLayout()
        '----------------------------------------
        ImportGruppiBindingSource.EndEdit()
        DataGridVGruppi.SuspendLayout()

        For RowIndex As Integer = DsImport.ImportGruppi.Count - 1 To 0 Step -1
            DsImport.ImportGruppi.Rows(RowIndex).Delete()
        Next

        DataGridVGruppi.ResumeLayout()

    End Sub

    Private Sub butSalva_Click(sender As Object, e As EventArgs) Handles butSalva.Click
        ImportColoriBindingSource.EndEdit()
        ImportGruppiBindingSource.EndEdit()

        Dim msg() As String = {"", "Zuordnungen speichern"}

        Try
            ' Update sends inserts, updates and deletes, including rows marked by the delete
            ' buttons. If the second call fails, the colour changes already sent stay saved.
            daImportColori.Update(DsImport.ImportColori)
            daImportGruppi.Update(DsImport.ImportGruppi)
            msg(0) = "Zuordnungen erfolgreich gespeichert!"
            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            msg(0) = "Fehler beim Speichern der Zuordnungen!" & vbCrLf & ex.Message

            MessageBox.Show(msg(0), msg(1), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

End Class
