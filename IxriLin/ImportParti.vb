Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Text

''' <summary>
''' "Importiere Ixsatra K/L Karteien": reads an Ixsatra customer (K) or supplier (L) card export and
''' writes the cards into Clienti or Fornitori. The form was missing from the module; nothing in the
''' code gives the file layout, so it reads the plainest form of the Ixsatra text exports beside it
''' (ARTIKEL.TXT): a text file in the chosen code page, header lines starting with "@", one card per
''' line with tab-separated fields Kürzel, Firma, Nachname, Vorname, Adresse, Ort. A card whose
''' Kürzel (CliForSiglaID) is already in the table is updated, any other is added (the database numbers it).
''' </summary>
Public Class ImportParti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field order of a card line; index i picks both the tab field and its limit in Lunghezze, and
    ''' each name is also the preview column and the SQL parameter "@" &amp; name.
    ''' </summary>
    Private ReadOnly Campi() As String = {"CliForSiglaID", "RagioneSoc", "Cognome", "Nome", "Indirizzo", "Localita"}
    ' Column sizes as in the supplier adapter of the import form.
    Private ReadOnly Lunghezze() As Integer = {10, 70, 50, 50, 50, 50}
    ''' <summary>
    ''' Preview table filled by LeggiKarteien and written by ImportaKarteien, so the import sends
    ''' exactly the rows shown in the grid.
    ''' </summary>
    Private ReadOnly TblKarteien As New DataTable("Karteien")
    Private ConnString As String
    ''' <summary>
    ''' Set only after a file was read without error, so the next open dialog starts in that folder.
    ''' </summary>
    Private DefImportPath As String = ""

    Friend WithEvents GroupKartei As GroupBox
    Friend WithEvents RadioKunden As RadioButton
    Friend WithEvents RadioLieferanten As RadioButton
    Friend WithEvents butApri As Button
    Friend WithEvents butImporta As Button
    Friend WithEvents butChiudi As Button
    Friend WithEvents DataGridVKarteien As DataGridView
    Friend WithEvents labInfo As Label
    Friend WithEvents OpenFileSource As OpenFileDialog

    Public Sub New()
        Dim Cfg As New Config.Config
        Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(Cfg.ReadCfg("culture"))
        ConnString = Cfg.ReadCfg("connection")
        InitializeComponent()
        ' Columns are created in Campi order, which lets LeggiKarteien fill a row by position with
        ' r(i).
        For Each c As String In Campi
            TblKarteien.Columns.Add(c, GetType(String))
        Next
        DataGridVKarteien.DataSource = TblKarteien
    End Sub

    Private Sub InitializeComponent()
        GroupKartei = New GroupBox()
        RadioKunden = New RadioButton()
        RadioLieferanten = New RadioButton()
        butApri = New Button()
        butImporta = New Button()
        butChiudi = New Button()
        DataGridVKarteien = New DataGridView()
        labInfo = New Label()
        OpenFileSource = New OpenFileDialog()
        GroupKartei.SuspendLayout()
        CType(DataGridVKarteien, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()

        GroupKartei.Controls.Add(RadioKunden)
        GroupKartei.Controls.Add(RadioLieferanten)
        GroupKartei.Location = New Point(12, 8)
        GroupKartei.Size = New Size(300, 48)
        GroupKartei.Text = "Kartei"
        RadioKunden.Location = New Point(12, 20)
        RadioKunden.Size = New Size(130, 20)
        RadioKunden.Text = "K: Kunden"
        RadioKunden.Checked = True
        RadioLieferanten.Location = New Point(150, 20)
        RadioLieferanten.Size = New Size(140, 20)
        RadioLieferanten.Text = "L: Lieferanten"

        butApri.Location = New Point(330, 20)
        butApri.Size = New Size(130, 28)
        butApri.Text = "Datei öffnen"
        butImporta.Location = New Point(470, 20)
        butImporta.Size = New Size(130, 28)
        butImporta.Text = "Importieren"
        butImporta.Enabled = False
        butChiudi.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        butChiudi.Location = New Point(660, 20)
        butChiudi.Size = New Size(100, 28)
        butChiudi.Text = "Schließen"

        DataGridVKarteien.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridVKarteien.Location = New Point(12, 66)
        DataGridVKarteien.Size = New Size(748, 360)
        DataGridVKarteien.AllowUserToAddRows = False
        DataGridVKarteien.ReadOnly = True

        labInfo.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        labInfo.Location = New Point(12, 434)
        labInfo.Size = New Size(748, 20)

        OpenFileSource.Filter = "txt files (*.txt)|*.txt"
        OpenFileSource.Title = "Ixsatra K/L Kartei"

        ClientSize = New Size(772, 462)
        Controls.Add(GroupKartei)
        Controls.Add(butApri)
        Controls.Add(butImporta)
        Controls.Add(butChiudi)
        Controls.Add(DataGridVKarteien)
        Controls.Add(labInfo)
        Name = "ImportParti"
        Text = "Ixsatra K/L Karteien importieren"
        GroupKartei.ResumeLayout(False)
        CType(DataGridVKarteien, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Evaluated when Importieren is pressed, so switching the radio button after reading sends the
    ''' same preview rows to the other table.
    ''' </summary>
    Private ReadOnly Property Tabella As String
        Get
            If RadioLieferanten.Checked Then Return "Fornitori"
            Return "Clienti"
        End Get
    End Property

    Private Sub butApri_Click(sender As Object, e As EventArgs) Handles butApri.Click
        OpenFileSource.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If DefImportPath <> "" Then OpenFileSource.InitialDirectory = DefImportPath
        ' On Cancel the preview and the remembered folder stay as they were.
        If OpenFileSource.ShowDialog() <> DialogResult.OK Then Return

        Dim CodePageForm As New CodePageForm
        CodePageForm.ShowDialog()
        Try
            ' Encoding.GetEncoding throws for a code page it does not know; the Catch below
            ' reports that like a read error.
            LeggiKarteien(OpenFileSource.FileName, Encoding.GetEncoding(CodePageForm.ImportCodePage))
            DefImportPath = Path.GetDirectoryName(OpenFileSource.FileName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Ixsatra K/L Karteien", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>Fills the preview with one row per card line of the file; header lines ("@…") and empty lines are skipped.</summary>
    Friend Sub LeggiKarteien(ByVal FileName As String, ByVal Enc As Encoding)
        ' Rows from an earlier file are dropped before this file is read.
        TblKarteien.Clear()
        For Each ImportLine As String In File.ReadAllLines(FileName, Enc)
            If ImportLine.Trim = "" OrElse ImportLine.StartsWith("@") Then Continue For
            ' Missing trailing fields become "" and extra fields are ignored: "K001<Tab>Müller
            ' GmbH" gives Cognome, Nome, Indirizzo and Localita as "".
            Dim Campo() As String = ImportLine.Split(ControlChars.Tab)
            ' A line without a Kürzel is skipped, since the import finds existing cards by that
            ' key.
            If Campo(0).Trim = "" Then Continue For
            Dim r As DataRow = TblKarteien.NewRow
            For i As Integer = 0 To Campi.Length - 1
                Dim Valore As String = ""
                If i < Campo.Length Then Valore = Campo(i).Trim
                ' Cut to the column size, e.g. a 12-character Kürzel keeps its first 10
                ' characters.
                If Valore.Length > Lunghezze(i) Then Valore = Valore.Substring(0, Lunghezze(i))
                r(i) = Valore
            Next
            TblKarteien.Rows.Add(r)
        Next
        labInfo.Text = TblKarteien.Rows.Count.ToString & " Karteien gelesen"
        ' Import stays off until at least one card has been read.
        butImporta.Enabled = TblKarteien.Rows.Count > 0
    End Sub

    Private Sub butImporta_Click(sender As Object, e As EventArgs) Handles butImporta.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim Risultato() As Integer = ImportaKarteien()
            ' Risultato(0) counts inserts, Risultato(1) counts updates.
            labInfo.Text = Risultato(0).ToString & " neu, " & Risultato(1).ToString & " geändert (" & Tabella & ")"
            MessageBox.Show(labInfo.Text, "Ixsatra K/L Karteien", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Ixsatra K/L Karteien", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Writes the read cards into Clienti or Fornitori; returns {added, updated}.</summary>
    Friend Function ImportaKarteien() As Integer()
        Dim Nuovi As Integer = 0
        Dim Modificati As Integer = 0
        ' All cards go through one transaction; if any statement throws, Commit is never reached,
        ' disposing the transaction rolls every row back, and the counts are lost with the
        ' exception.
        Using Conn As New SqlConnection(ConnString)
            Conn.Open()
            Using Trans As SqlTransaction = Conn.BeginTransaction()
                For Each r As DataRow In TblKarteien.Rows
                    Dim CmdFind As New SqlCommand("SELECT ID FROM " & Tabella & " WHERE (CliForSiglaID = @CliForSiglaID)", Conn, Trans)
                    CmdFind.Parameters.AddWithValue("@CliForSiglaID", r("CliForSiglaID"))
                    ' ExecuteScalar returns Nothing when no row matches. If the file repeats a
                    ' Kürzel, the second line finds the row inserted by the first within this
                    ' transaction and updates it, giving 1 new and 1 changed.
                    Dim ID As Object = CmdFind.ExecuteScalar()
                    Dim Cmd As SqlCommand
                    If ID Is Nothing OrElse ID Is DBNull.Value Then
                        ' New cards get Status 0, and their ID comes from the database.
                        Cmd = New SqlCommand("INSERT INTO " & Tabella & " (CliForSiglaID, RagioneSoc, Cognome, Nome, Indirizzo, Localita, Status)" &
                                             " VALUES (@CliForSiglaID, @RagioneSoc, @Cognome, @Nome, @Indirizzo, @Localita, 0)", Conn, Trans)
                        Nuovi += 1
                    Else
                        Cmd = New SqlCommand("UPDATE " & Tabella & " SET CliForSiglaID = @CliForSiglaID, RagioneSoc = @RagioneSoc, Cognome = @Cognome," &
                                             " Nome = @Nome, Indirizzo = @Indirizzo, Localita = @Localita WHERE (ID = @ID)", Conn, Trans)
                        ' The found ID is passed as an Integer and only the row with that ID is
                        ' updated.
                        Cmd.Parameters.AddWithValue("@ID", CInt(ID))
                        Modificati += 1
                    End If
                    ' Added after the statement is chosen because both INSERT and UPDATE use the
                    ' same six placeholder names.
                    For Each c As String In Campi
                        Cmd.Parameters.AddWithValue("@" & c, r(c))
                    Next
                    Cmd.ExecuteNonQuery()
                Next
                Trans.Commit()
            End Using
        End Using
        Return New Integer() {Nuovi, Modificati}
    End Function

    Private Sub butChiudi_Click(sender As Object, e As EventArgs) Handles butChiudi.Click
        Close()
    End Sub

End Class
