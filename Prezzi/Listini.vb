' Edits print layouts for price lists: each row of the Listini table plus six page pictures per
' layout and per language. Load fills the data set through the adapters, binds bmListB to Listini
' and shows the current row's pictures. Two 6×6 path arrays, indexed by language and slot, record
' which picture file exists on disk and which one is pending. Picking, removing or switching
' language only changes these arrays and the picture boxes. A position change discards pending
' pictures. SaveListini writes the pictures as JPEG files into the company's Pricelist folder,
' then updates the detail and layout tables and raises TabUpdated.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Globalization
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Config

Public Class Listini
    ''' <summary>
    ''' Separates font name, size and style in the text that the three font handlers write, e.g.
    ''' "Arial;10;Bold".
    ''' </summary>
    Const FLDSEP As String = ";"

    ''' <summary>
    ''' Raised by SaveListini only after both adapters have written their changes, so listeners can
    ''' reload from the database.
    ''' </summary>
    Public Event TabUpdated()

    Private LocCulture As String
    Private VarCulture As String
    ''' <summary>
    ''' Meant to be set by the caller before the form loads. Load uses it once to move to the layout
    ''' whose list text matches exactly; setting it afterwards moves nothing.
    ''' </summary>
    Private _SelectedListino As String
    ''' <summary>
    ''' In-memory table with three rows, pairing each resolution key (FotoLow, FotoMid, FotoHig)
    ''' with a label in the current language. It is the data source of ComboFotoResolution.
    ''' </summary>
    Private TabRisoluzioni As DataTable
    ''' <summary>
    ''' Binding manager of DsPrezzi1.Listini. Its Current row is the layout whose pictures are shown
    ''' and saved. Code that casts Current needs Count &gt; 0, which is why several callers check
    ''' Count first.
    ''' </summary>
    Private bmListB As BindingManagerBase
    ''' <summary>
    ''' Full path of the placeholder picture, loaded into every slot that has no picture.
    ''' </summary>
    Private NoBild As String
    Private PicturePath As String
    ''' <summary>
    ''' The header box's designed size, taken once in Load before any picture resizes the box. Every
    ''' header picture is then fitted against the same bounds instead of against the previous
    ''' picture's size.
    ''' </summary>
    Private PibHeaderX As Integer
    Private PibHeaderY As Integer
    Private FotoRow As Integer
    Private DittaKeyNbr As String
    ''' <summary>
    ''' Listini column names holding picture paths, in the same slot order 0–5 that the picture
    ''' boxes use everywhere: header, copertina, copertina1, pagina, pagina1, retro.
    ''' </summary>
    Private Foto() As String = {"HeaderPath", "CopertinaPath", "Copertina1Path", "PaginaPath", "Pagina1Path", "RetroPath"}
    ''' <summary>
    ''' Row = language (LinguaIdx), column = slot. The layout ID plus this name plus ".jpg" gives
    ''' the file in PicturePath\Pricelist&lt;DittaKeyNbr&gt;. Example: layout "Summer", language 1,
    ''' slot 3 gives "SummerPaginaPathDeu.jpg". Row 0 carries no language suffix.
    ''' </summary>
    Private FotoLocal(,) As String = {{"HeaderPath", "CopertinaPath", "Copertina1Path", "PaginaPath", "Pagina1Path", "RetroPath"}, _
                                      {"HeaderPathDeu", "CopertinaPathDeu", "Copertina1PathDeu", "PaginaPathDeu", "Pagina1PathDeu", "RetroPathDeu"}, _
                                      {"HeaderPathIta", "CopertinaPathIta", "Copertina1PathIta", "PaginaPathIta", "Pagina1PathIta", "RetroPathIta"}, _
                                      {"HeaderPathEng", "CopertinaPathEng", "Copertina1PathEng", "PaginaPathEng", "Pagina1PathEng", "RetroPathEng"}, _
                                      {"HeaderPathEsp", "CopertinaPathEsp", "Copertina1PathEsp", "PaginaPathEsp", "Pagina1PathEsp", "RetroPathEsp"}, _
                                      {"HeaderPathFra", "CopertinaPathFra", "Copertina1PathFra", "PaginaPathFra", "Pagina1PathFra", "RetroPathFra"}}
    ''' <summary>
    ''' Row of FotoLocal and of both path arrays for the language being shown. It is copied from
    ''' ComboLinguaFoto's selected index, so the combo's item order picks the row.
    ''' </summary>
    Private LinguaIdx As Integer
    ''' <summary>
    ''' Per language and slot, the picture file that exists on disk for the current layout, or ""
    ''' when there is none. It is set when GetFotoLocal finds the file or when SaveFotoLocal writes
    ''' it.
    ''' </summary>
    Private FotoLocalOriginalPath(5, 5) As String
    ''' <summary>
    ''' Pending state per language and slot. It equals the original path when nothing changed, holds
    ''' a user-picked file after a pick, and is "" after a removal. Any difference from the original
    ''' path is a change that SaveFotoLocal will apply.
    ''' </summary>
    Private FotoLocalNewPath(5, 5) As String

    Property SelectedListino() As String
        Get
            Return _SelectedListino
        End Get
        Set(ByVal Value As String)
            _SelectedListino = Value
        End Set
    End Property

    ''' <summary>
    ''' The culture is set before InitializeComponent, so any culture-dependent resources it loads
    ''' follow the configured culture.
    ''' </summary>
    Sub New()
        CfgCulture()
        'Inizializza i componenti
        InitializeComponent()
        ' Must follow InitializeComponent, because that is where OpenFileImage is created.
        MonoCompat.FileDialogThumbnails.Attach(OpenFileImage)

    End Sub

    ''' <summary>
    ''' Reads the "culture" setting, derives the VarCulture suffix and sets the thread's UI culture.
    ''' The suffix is used for column names such as "DescDeu" and for the placeholder file name.
    ''' Only "Deu" and "Ita" get their own texts in this form; any other suffix falls back to
    ''' English.
    ''' </summary>
    Private Sub CfgCulture()
        Dim BelvevikCfg As New Config.Config
        LocCulture = BelvevikCfg.ReadCfg("culture")
        VarCulture = BelvevikCfg.VarCulture(LocCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LocCulture)
    End Sub

    Private Sub PrezziLayout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ListiniTempFolderPath As String
        Dim ResID As String()
        Dim ResDesc As String()
        Dim i As Integer
        Dim drRis As DataRow
        Dim BelvevikCfg As New Config.Config

        ' The connection string, picture root and company key below all come from this config
        ' object after CfgName is set.
        BelvevikCfg.CfgName = "connection"
        SqlConn.ConnectionString = BelvevikCfg.ReadCfg("connection")
        PicturePath = BelvevikCfg.ReadCfg("PicturePath")
        DittaKeyNbr = BelvevikCfg.GetDittaKeyNbr
        ' On the development machine, inside the development folder, the placeholder comes from
        ' the app-data folder; otherwise it comes from the working directory. With VarCulture
        ' "Ita" the file is No_ImageIta.jpg.
        If Environment.CurrentDirectory.StartsWith(BelvevikCfg.DevFolderPath) And Environment.MachineName = BelvevikCfg.DevMachineName Then
            NoBild = BelvevikCfg.BelvevikAppDataFolderPath + "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = Environment.CurrentDirectory + "\No_Image" & VarCulture & ".jpg"
        End If

        TabRisoluzioni = New DataTable
        TabRisoluzioni.Columns.Add("ResID", Type.GetType("System.String"))
        TabRisoluzioni.Columns.Add("ResDesc", Type.GetType("System.String"))
        ' Colours are shown and sorted by their description in the current language, so the colour
        ' table must have a Desc column for that suffix.
        ComboFotoColID.DisplayMember = "Desc" & VarCulture
        ComboFotoResolution.DataSource = TabRisoluzioni
        ComboFotoResolution.DisplayMember = "ResDesc"
        ComboFotoResolution.ValueMember = "ResID"
        DsPrezzi1.TabColori.DefaultView.Sort = "Desc" & VarCulture
        ResID = New String() {"FotoLow", "FotoMid", "FotoHig"}
        ResDesc = New String(2) {}
        Select Case VarCulture
            Case "Deu"
                ResDesc(0) = "Tief"
                ResDesc(1) = "Mittel"
                ResDesc(2) = "Hoch"
            Case "Ita"
                ResDesc(0) = "Bassa"
                ResDesc(1) = "Media"
                ResDesc(2) = "Alta"
            Case Else
                ResDesc(0) = "Low"
                ResDesc(1) = "Middle"
                ResDesc(2) = "High"
        End Select
        ' Adds the three rows, pairing ResID(i) with ResDesc(i), e.g. FotoMid with "Media" for
        ' Italian.
        For i = 0 To 2
            drRis = TabRisoluzioni.NewRow
            drRis(0) = ResID(i)
            drRis(1) = ResDesc(i)
            TabRisoluzioni.Rows.Add(drRis)
        Next
        ' All three tables are filled before the binding manager is taken and the handlers are
        ' attached, so filling never runs RowPosChanged or RowDeleted.
        daTabColori.Fill(DsPrezzi1.TabColori)
        daListini.Fill(DsPrezzi1.Listini)
        daListePrezzi.Fill(DsPrezzi1.TabListePrezzi)
        bmListB = BindingContext(DsPrezzi1.Listini)
        ' From here on, every position change of the layout list reloads the pictures through
        ' RowPosChanged, including the preselection just below.
        AddHandler bmListB.PositionChanged, AddressOf Me.RowPosChanged
        AddHandler DsPrezzi1.Listini.RowDeleted, AddressOf Me.RowDeleted

        ' Captured before GetPictures can resize the header box.
        PibHeaderX = pibHeader.Width
        PibHeaderY = pibHeader.Height

        If Not _SelectedListino = "" Then
            ' The index found in ListBoxListini is used as the bmListB position. This relies on
            ' the list box showing the Listini rows in their binding order. Setting Position
            ' raises PositionChanged, so the pictures are loaded there as well.
            If ListBoxListini.FindStringExact(_SelectedListino) > -1 Then
                bmListB.Position = ListBoxListini.FindStringExact(_SelectedListino)
            End If
        End If

        ' With at least one layout, pending paths are cleared and the current layout's pictures
        ' are shown. With none, a default name is offered and only creating a layout stays
        ' possible. GetPictures would fail without a current row.
        If DsPrezzi1.Listini.Rows.Count > 0 Then
            FotoPathsClear()
            GetPictures()
            GroupListini.Enabled = True
            Panel1.Enabled = True
            butSave.Enabled = True
            butDelete.Enabled = True
        Else
            Select Case VarCulture
                Case "Deu"
                    txbNewListino.Text = "Volle Preisliste"
                Case "Ita"
                    txbNewListino.Text = "Listino completo"
                Case Else
                    txbNewListino.Text = "Full pricelist"
            End Select
            GroupListini.Enabled = False
            Panel1.Enabled = False
            butSave.Enabled = False
            butDelete.Enabled = False
            txbNewListino.Focus()
        End If
        ' The local variable is reused here for the shared standard header path.
        ListiniTempFolderPath = PicturePath + "\Pricelist" + DittaKeyNbr + "\StandardHeader.jpg"

        ' When no standard header exists yet, the box is pre-ticked, so SaveFotoLocal copies the
        ' next saved header there.
        If Not System.IO.File.Exists(ListiniTempFolderPath) Then
            CheckStandardHeader.Checked = True
        End If

        LinguaIdx = 0
        ' When the combo was unselected, this raises SelectedIndexChanged, and that handler loads
        ' the pictures again if a layout exists.
        ComboLinguaFoto.SelectedIndex = LinguaIdx
        SetToolTips()
    End Sub

    ''' <summary>
    ''' Runs on Closed and releases the images held by the six picture boxes.
    ''' </summary>
    Private Sub PrezziLayout_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        DisposeImages()
    End Sub

    ''' <summary>
    ''' Tooltips are fixed German texts, whatever culture is configured.
    ''' </summary>
    Private Sub SetToolTips()
        ToolTip1.SetToolTip(txbFont, "clicke hier, um den Zeichensatz zu sehen oder zu ändern")
        ToolTip1.SetToolTip(txbMargini, "clicke hier, um die Seitenränder zu ändern")
        ToolTip1.SetToolTip(txbHeaderFont, "clicke hier, um den Zeichensatz zu sehen oder zu ändern")
        ToolTip1.SetToolTip(txbFooterFont, "clicke hier, um den Zeichensatz zu sehen oder zu ändern")

        ToolTip1.SetToolTip(pibCopertina, "clicke rechts, um das Bild zu löschen")
        ToolTip1.SetToolTip(pibCopertina1, "clicke rechts, um das Bild zu löschen")
        ToolTip1.SetToolTip(pibPagina, "clicke rechts, um das Bild zu löschen")
        ToolTip1.SetToolTip(pibPagina1, "clicke rechts, um das Bild zu löschen")
        ToolTip1.SetToolTip(pibRetro, "clicke rechts, um das Bild zu löschen")
        ToolTip1.SetToolTip(pibHeader, "clicke rechts, um das Bild zu löschen")
    End Sub


    ''' <summary>
    ''' Needs a current row; every caller ensures bmListB.Count &gt; 0. A wait cursor is shown while
    ''' GetFotoLocal loads the six files for the current language, and the group box is titled with
    ''' the layout ID.
    ''' </summary>
    Private Sub GetPictures()
        Dim dr As DataRow

        dr = CType(bmListB.Current, DataRowView).Row

        labPibHeader.Text = "Seitenbilder für: " & dr("ID").ToString
        pibHeader.Cursor = Cursors.Hand
        pibCopertina.Cursor = Cursors.Hand
        pibCopertina1.Cursor = Cursors.Hand
        pibPagina.Cursor = Cursors.Hand
        pibPagina1.Cursor = Cursors.Hand
        pibRetro.Cursor = Cursors.Hand
        Me.Cursor = Cursors.WaitCursor
        GetFotoLocal(dr("ID").ToString)
        Me.Cursor = Cursors.Default
        GroupListini.Text = dr("ID").ToString

    End Sub

    ''' <summary>
    ''' Resets all 36 entries of both arrays for every language. Afterwards GetFotoChanges returns
    ''' False until something is picked or removed. Each path belongs to the current layout ID, so
    ''' this must run whenever the layout changes.
    ''' </summary>
    Private Sub FotoPathsClear()
        Dim i, j As Integer
        For i = 0 To 5
            For j = 0 To 5
                FotoLocalOriginalPath(i, j) = ""
                FotoLocalNewPath(i, j) = ""
            Next
        Next
    End Sub

    ''' <summary>
    ''' For each of the six slots of the current language, chooses between the pending path and the
    ''' conventional file in the layout folder. A file found in the folder is recorded as both
    ''' original and new, which marks the slot as existing and unchanged.
    ''' </summary>
    Private Sub GetFotoLocal(ByVal ListinoID As String)
        Dim k As Integer
        Dim ListiniTempFolderPath As String
        Dim LocalPicturePath As String
        Cursor.Current = Cursors.WaitCursor
        'tenere prima dispose delle immagini
        DisposeImages()
        ' One progress step per slot, six in all.
        ProgressBar1.Maximum = 6
        ProgressBar1.Value = 0
        For k = 0 To 5
            ListiniTempFolderPath = PicturePath + "\Pricelist" + DittaKeyNbr + "\" + ListinoID + FotoLocal(LinguaIdx, k) + ".jpg"
            ' True when a file is pending, or when the slot was removed (new "" but original set).
            ' In the removal case the path is "", File.Exists fails and the placeholder is shown,
            ' so a removal survives a language switch. Only when both entries are "" is the folder
            ' file tried. Example: original "A.jpg" with new "" shows the placeholder; both ""
            ' with Summer's file present loads that file.
            If Not FotoLocalNewPath(LinguaIdx, k) = "" Or (FotoLocalNewPath(LinguaIdx, k) = "" And Not FotoLocalOriginalPath(LinguaIdx, k) = "") Then
                LocalPicturePath = FotoLocalNewPath(LinguaIdx, k)
            Else
                LocalPicturePath = ListiniTempFolderPath
            End If
            If System.IO.File.Exists(LocalPicturePath) Then
                Dim pibTemp As Image = Nothing
                Try
                    ' The box receives a clone, and the image loaded from the file is disposed
                    ' right after.
                    pibTemp = Image.FromFile(LocalPicturePath)
                    Select Case k
                        Case 0
                            ' The header box is resized to the point returned by SetPibDim for
                            ' this picture, measured against the designed size.
                            Dim filedim As Point = PrezziForm.SetPibDim(pibTemp, PibHeaderX, PibHeaderY)
                            pibHeader.Height = filedim.Y
                            pibHeader.Width = filedim.X
                            pibHeader.Image = CType(pibTemp.Clone, Image)
                        Case 1
                            pibCopertina.Image = CType(pibTemp.Clone, Image)
                        Case 2
                            pibCopertina1.Image = CType(pibTemp.Clone, Image)
                        Case 3
                            pibPagina.Image = CType(pibTemp.Clone, Image)
                        Case 4
                            pibPagina1.Image = CType(pibTemp.Clone, Image)
                        Case 5
                            pibRetro.Image = CType(pibTemp.Clone, Image)
                    End Select
                    pibTemp.Dispose()
                    ' Only a file read from the layout folder updates both arrays. A user-picked
                    ' file leaves them as they are, so it stays pending.
                    If LocalPicturePath = ListiniTempFolderPath Then
                        FotoLocalOriginalPath(LinguaIdx, k) = LocalPicturePath
                        FotoLocalNewPath(LinguaIdx, k) = LocalPicturePath
                    End If
                Catch ex As Exception
                    ' On a read error the box stays empty, the arrays keep their values and the
                    ' loop goes on with the next slot.
                    MessageBox.Show("Bilddatei " & LocalPicturePath & ": Fehler beim Einlesen der Bilddatei!", _
                            "Lade Bild", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
                End Try
            Else
                Select Case k
                    Case 0
                        pibHeader.Image = Image.FromFile(NoBild)
                    Case 1
                        pibCopertina.Image = Image.FromFile(NoBild)
                    Case 2
                        pibCopertina1.Image = Image.FromFile(NoBild)
                    Case 3
                        pibPagina.Image = Image.FromFile(NoBild)
                    Case 4
                        pibPagina1.Image = Image.FromFile(NoBild)
                    Case 5
                        pibRetro.Image = Image.FromFile(NoBild)
                End Select
            End If
            ProgressBar1.PerformStep()
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the six pictures from the path columns of a data row instead of from the conventional
    ''' file names. An empty or null column shows the placeholder. A file that fails to load shows a
    ''' message and leaves its box empty.
    ''' </summary>
    Private Sub GetFoto(ByVal FotoRow As Integer, ByVal dr As DataRow)
        Dim i As Integer
        Dim LocalPicturePath As String = ""
        'tenere prima dispose delle immagini
        DisposeImages()
        For i = 0 To Foto.Length - 1
            If Not dr(Foto(i)) Is DBNull.Value AndAlso dr(Foto(i)).ToString <> "" Then
                Dim pibTemp As Image = Nothing
                Try
                    ' Rows without an original version, such as newly added ones, always hold a
                    ' full path in the column.
                    If dr.HasVersion(DataRowVersion.Original) Then
                        ' Compares object references, not text. An unedited field is expected to
                        ' return the same object for both versions and is then read as a file name
                        ' inside the layout folder. An edited field is read as a full path chosen
                        ' by the user.
                        If dr(Foto(i), DataRowVersion.Original) Is dr(Foto(i), DataRowVersion.Current) Then
                            LocalPicturePath = PicturePath + "\Pricelist" + DittaKeyNbr + "\" + dr(Foto(i)).ToString
                        Else
                            LocalPicturePath = dr(Foto(i), DataRowVersion.Current).ToString
                        End If
                    Else
                        LocalPicturePath = dr(Foto(i), DataRowVersion.Current).ToString
                    End If
                    pibTemp = Image.FromFile(LocalPicturePath)
                Catch ex As Exception
                    MessageBox.Show("Bilddatei " & LocalPicturePath & " nicht mehr vorhanden!", _
                        "Lade Bild", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                End Try
                If Not pibTemp Is Nothing Then
                    Select Case Foto(i)
                        Case "HeaderPath"
                            Dim filedim As Point = PrezziForm.SetPibDim(pibTemp, PibHeaderX, PibHeaderY)
                            pibHeader.Height = filedim.Y
                            pibHeader.Width = filedim.X
                            pibHeader.Image = CType(pibTemp.Clone, Image)
                        Case "CopertinaPath"
                            pibCopertina.Image = CType(pibTemp.Clone, Image)
                        Case "Copertina1Path"
                            pibCopertina1.Image = CType(pibTemp.Clone, Image)
                        Case "PaginaPath"
                            pibPagina.Image = CType(pibTemp.Clone, Image)
                        Case "Pagina1Path"
                            pibPagina1.Image = CType(pibTemp.Clone, Image)
                        Case "RetroPath"
                            pibRetro.Image = CType(pibTemp.Clone, Image)
                    End Select
                    pibTemp.Dispose()
                End If
            Else
                Select Case Foto(i)
                    Case "HeaderPath"
                        pibHeader.Image = Image.FromFile(NoBild)
                    Case "CopertinaPath"
                        pibCopertina.Image = Image.FromFile(NoBild)
                    Case "Copertina1Path"
                        pibCopertina1.Image = Image.FromFile(NoBild)
                    Case "PaginaPath"
                        pibPagina.Image = Image.FromFile(NoBild)
                    Case "Pagina1Path"
                        pibPagina1.Image = Image.FromFile(NoBild)
                    Case "RetroPath"
                        pibRetro.Image = Image.FromFile(NoBild)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pending paths belonged to the deleted row's ID, so they are dropped. Pictures are reloaded
    ''' only if a layout remains to become current.
    ''' </summary>
    Private Sub RowDeleted(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        FotoPathsClear()
        If bmListB.Count > 0 Then GetPictures()
    End Sub

    ''' <summary>
    ''' Pending picture changes are checked first and then discarded. The message is only
    ''' informational and offers no way to cancel, and clearing must come before GetPictures so that
    ''' the new layout's files are read.
    ''' </summary>
    Private Sub RowPosChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' aggiorna posizione variabile alla riga corrente
        BindingContext(DsPrezzi1, "Listini").Position = bmListB.Position
        If GetFotoChanges() Then
            MessageBox.Show("Die Änderungen der Bilder gingen verloren!", _
                            "Bilderanderungen", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
        End If
        FotoPathsClear()
        GetPictures()
    End Sub


    ''' <summary>
    ''' Handled on MouseDown with the left button only. Other buttons return at once, so a right
    ''' click only opens the box's context menu. Slot 0 is the header; its box is resized before the
    ''' new clone replaces the old image, and the old image is disposed.
    ''' </summary>
    Private Sub pibHeader_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibHeader.MouseDown
        Dim pibTemp As Image
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        pibTemp = SubGetImageLocal(0)
        If Not pibTemp Is Nothing Then
            Dim filedim As Point = PrezziForm.SetPibDim(pibTemp, PibHeaderX, PibHeaderY)
            pibHeader.Height = filedim.Y
            pibHeader.Width = filedim.X
            If Not pibHeader.Image Is Nothing Then pibHeader.Image.Dispose()
            pibHeader.Image = CType(pibTemp.Clone, Image)
            pibTemp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the header, for slot 1 and without resizing. The old image is disposed
    ''' before the clone is assigned, and the returned image is disposed after.
    ''' </summary>
    Private Sub pibCopertina_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibCopertina.MouseDown
        Dim pibTemp As Image
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        pibTemp = SubGetImageLocal(1)
        If Not pibTemp Is Nothing Then
            If Not pibCopertina.Image Is Nothing Then pibCopertina.Image.Dispose()
            pibCopertina.Image = CType(pibTemp.Clone, Image)
            pibTemp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Slot 2, handled the same way as slot 1.
    ''' </summary>
    Private Sub pibCopertina1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibCopertina1.MouseDown
        Dim pibTemp As Image
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        pibTemp = SubGetImageLocal(2)
        If Not pibTemp Is Nothing Then
            If Not pibCopertina1.Image Is Nothing Then pibCopertina1.Image.Dispose()
            pibCopertina1.Image = CType(pibTemp.Clone, Image)
            pibTemp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Slot 3, handled the same way as slot 1.
    ''' </summary>
    Private Sub pibPagina_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibPagina.MouseDown
        Dim pibTemp As Image
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        pibTemp = SubGetImageLocal(3)
        If Not pibTemp Is Nothing Then
            If Not pibPagina.Image Is Nothing Then pibPagina.Image.Dispose()
            pibPagina.Image = CType(pibTemp.Clone, Image)
            pibTemp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Slot 4, handled the same way as slot 1.
    ''' </summary>
    Private Sub pibPagina1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibPagina1.MouseDown
        Dim pibTemp As Image
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        pibTemp = SubGetImageLocal(4)
        If Not pibTemp Is Nothing Then
            If Not pibPagina1.Image Is Nothing Then pibPagina1.Image.Dispose()
            pibPagina1.Image = CType(pibTemp.Clone, Image)
            pibTemp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Slot 5, handled the same way as slot 1.
    ''' </summary>
    Private Sub pibRetro_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pibRetro.MouseDown
        Dim pibTemp As Image
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        pibTemp = SubGetImageLocal(5)
        If Not pibTemp Is Nothing Then
            If Not pibRetro.Image Is Nothing Then pibRetro.Image.Dispose()
            pibRetro.Image = CType(pibTemp.Clone, Image)
            pibTemp.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Shows the file dialog and loads the chosen file. Only on success is its path stored as
    ''' pending for the current language and slot FotoIdx. A cancelled dialog or an unreadable file
    ''' returns Nothing and leaves the arrays unchanged. The caller owns the returned image and
    ''' disposes it after cloning.
    ''' </summary>
    Private Function SubGetImageLocal(ByVal FotoIdx As Integer) As Image
        Dim ImagePath As String = ""
        Dim pibLocal As Image = Nothing

        OpenFileImage.InitialDirectory = Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
        OpenFileImage.Filter = "jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
        OpenFileImage.FilterIndex = 1
        OpenFileImage.Title = "Bild Für Preisgruppe "
        OpenFileImage.RestoreDirectory = True
        If OpenFileImage.ShowDialog() = DialogResult.OK Then
            ImagePath = OpenFileImage.FileName
            Try
                pibLocal = Image.FromFile(ImagePath)
            Catch
                MessageBox.Show("nicht unterstütztes Bildformat!", _
                                ImagePath, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try
            If Not pibLocal Is Nothing Then
                FotoLocalNewPath(LinguaIdx, FotoIdx) = ImagePath
            End If
        End If
        Return pibLocal
    End Function

    ''' <summary>
    ''' Same dialog as SubGetImageLocal, but the chosen full path is written into column DrItem of
    ''' the current row. The path arrays are not touched.
    ''' </summary>
    Private Function SubGetImage(ByVal DrItem As String) As Image
        Dim ImagePath As String = ""
        Dim pibLocal As Image = Nothing

        OpenFileImage.InitialDirectory = Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
        OpenFileImage.Filter = "jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
        OpenFileImage.FilterIndex = 1
        OpenFileImage.Title = "Bild Für Preisgruppe "
        OpenFileImage.RestoreDirectory = True
        If OpenFileImage.ShowDialog() = DialogResult.OK Then
            ImagePath = OpenFileImage.FileName
            Try
                pibLocal = Image.FromFile(ImagePath)
            Catch
                MessageBox.Show("nicht unterstütztes Bildformat!", _
                                ImagePath, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try
            If Not pibLocal Is Nothing Then
                ' The handler is detached around the assignment, so any position notification from
                ' the edit does not run RowPosChanged. That would otherwise discard pending
                ' pictures.
                RemoveHandler bmListB.PositionChanged, AddressOf Me.RowPosChanged
                CType(bmListB.Current, DataRowView).Row(DrItem) = ImagePath
                AddHandler bmListB.PositionChanged, AddressOf Me.RowPosChanged
            End If
        End If
        Return pibLocal
    End Function

    ''' <summary>
    ''' A right click, after confirmation, empties the margins text. An empty text means the
    ''' printer's own margins apply. A left click seeds a PrintDocument from the text, or from
    ''' "8;8;8;8" when it is empty, opens page setup through Config.Printing and writes the
    ''' resulting margins back in the same semicolon format.
    ''' </summary>
    Private Sub txbMargini_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txbMargini.MouseDown
        Dim printDoc As System.Drawing.Printing.PrintDocument
        Dim pageSettings As System.Drawing.Printing.PageSettings
        Dim BelvevikMargini As String

        If Not e.Button = MouseButtons.Left Then
            If e.Button = MouseButtons.Right Then
                If MessageBox.Show("Ränder löschen?" & vbCrLf & "wenn hier keine Ränder angegeben werden, so gelten die Randeinstellungen des Druckers", _
                    "Einstellung löschen", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    txbMargini.Text = ""
                End If
            End If
            Exit Sub
        End If
        printDoc = New System.Drawing.Printing.PrintDocument
        If Not txbMargini.Text = "" Then
            printDoc.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(txbMargini.Text)
        Else
            BelvevikMargini = "8;8;8;8"
            printDoc.DefaultPageSettings.Margins = New Config.Printing().BelvevikMarginiToMargins(BelvevikMargini)
        End If
        pageSettings = New Config.Printing().BelvevikSetupPagina(printDoc.DefaultPageSettings)
        txbMargini.Text = New Config.Printing().MarginsToBelvevikMargini(pageSettings.Margins)
    End Sub
    

    ''' <summary>
    ''' The dialog is seeded from the text only when it can be parsed into a font. FontDialog1 is
    ''' shared by all three font boxes, so with an empty text it opens with whatever font was chosen
    ''' last. OK writes name;size;style, e.g. "Arial;10;Bold".
    ''' </summary>
    Private Sub txbFont_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txbFont.MouseDown
        Dim LocalFont As Font
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        If Not txbFont.Text = "" Then
            LocalFont = New Config.Printing().GetFontFromText(txbFont.Text)
            If Not LocalFont Is Nothing Then
                FontDialog1.Font = LocalFont
            End If
        End If
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            txbFont.Text = FontDialog1.Font.Name & FLDSEP & CType(FontDialog1.Font.Size, String) + FLDSEP + FontDialog1.Font.Style.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same flow as txbFont, for the header font.
    ''' </summary>
    Private Sub txbHeaderFont_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txbHeaderFont.MouseDown
        Dim LocalFont As Font
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        If Not txbHeaderFont.Text = "" Then
            LocalFont = New Config.Printing().GetFontFromText(txbHeaderFont.Text)
            If Not LocalFont Is Nothing Then
                FontDialog1.Font = LocalFont
            End If
        End If
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            txbHeaderFont.Text = FontDialog1.Font.Name & FLDSEP & CType(FontDialog1.Font.Size, String) + FLDSEP + FontDialog1.Font.Style.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same flow as txbFont, for the footer font.
    ''' </summary>
    Private Sub txbFooterFont_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txbFooterFont.MouseDown
        Dim LocalFont As Font
        If Not e.Button = MouseButtons.Left Then
            Exit Sub
        End If
        If Not txbFooterFont.Text = "" Then
            LocalFont = New Config.Printing().GetFontFromText(txbFooterFont.Text)
            If Not LocalFont Is Nothing Then
                FontDialog1.Font = LocalFont
            End If
        End If
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            txbFooterFont.Text = FontDialog1.Font.Name & FLDSEP & CType(FontDialog1.Font.Size, String) + FLDSEP + FontDialog1.Font.Style.ToString
        End If
    End Sub

    ''' <summary>
    ''' The confirmation appears as soon as the menu pops up. The source control's name selects the
    ''' slot: its box gets the placeholder and its pending path becomes "". If the slot had an
    ''' original file, SaveFotoLocal will delete it. If it had none, both entries are "" and nothing
    ''' is pending.
    ''' </summary>
    Private Sub CntxMenuPib_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles CntxMenuPib.Popup
        If MessageBox.Show("Bild löschen?", _
                            "lösche Bild", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Select Case CntxMenuPib.SourceControl.Name
                Case "pibHeader"
                    If Not pibHeader.Image Is Nothing Then pibHeader.Image.Dispose()
                    pibHeader.Image = Image.FromFile(NoBild)
                    FotoLocalNewPath(LinguaIdx, 0) = ""
                Case "pibCopertina"
                    If Not pibCopertina.Image Is Nothing Then pibCopertina.Image.Dispose()
                    pibCopertina.Image = Image.FromFile(NoBild)
                    FotoLocalNewPath(LinguaIdx, 1) = ""
                Case "pibCopertina1"
                    If Not pibCopertina1.Image Is Nothing Then pibCopertina1.Image.Dispose()
                    pibCopertina1.Image = Image.FromFile(NoBild)
                    FotoLocalNewPath(LinguaIdx, 2) = ""
                Case "pibPagina"
                    If Not pibPagina.Image Is Nothing Then pibPagina.Image.Dispose()
                    pibPagina.Image = Image.FromFile(NoBild)
                    FotoLocalNewPath(LinguaIdx, 3) = ""
                Case "pibPagina1"
                    If Not pibPagina1.Image Is Nothing Then pibPagina1.Image.Dispose()
                    pibPagina1.Image = Image.FromFile(NoBild)
                    FotoLocalNewPath(LinguaIdx, 4) = ""
                Case "pibRetro"
                    If Not pibRetro.Image Is Nothing Then pibRetro.Image.Dispose()
                    pibRetro.Image = Image.FromFile(NoBild)
                    FotoLocalNewPath(LinguaIdx, 5) = ""
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Fills the layout's detail rows, using parameter 0 of SqlSelectCommand4 as the ID, and marks
    ''' every detail row loaded in DsPrezzi1.ListiniDetail as deleted. The layout row is deleted
    ''' next, then both are saved and the form closes. Deleting the row raises RowDeleted, which
    ''' clears the pending picture paths before SaveListini runs.
    ''' </summary>
    Private Sub butDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDelete.Click
        Dim dr As DataRow

        dr = CType(bmListB.Current, DataRowView).Row
        If MessageBox.Show("wenn Sie fortfahren, wird auch der Preislisteninhalt von '" & dr("ID") & "' gelöscht!" & _
                            vbCrLf & "'" & dr("ID") & "' wirklich löschen?", _
                            "Preislistenlayout löschen", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            SqlSelectCommand4.Parameters(0).Value = dr("ID")
            daListiniDetail.Fill(DsPrezzi1.ListiniDetail)
            For Each drDel As DataRow In DsPrezzi1.ListiniDetail.Rows
                drDel.Delete()
            Next
            dr.Delete()
            SaveListini()
            Me.Close()
        End If
    End Sub

    Private Sub butSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butSave.Click
        ' termina gli edit dei dati nel form e esegue l'update
        BindingContext(DsPrezzi1, "Listini").EndCurrentEdit()
        SaveListini()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pictures are written first. Details are updated before layouts, so detail rows deleted by
    ''' butDelete are removed before their layout. The handler is detached meanwhile, so any
    ''' position change during the updates does not run RowPosChanged and discard the path arrays.
    ''' </summary>
    Private Sub SaveListini()
        DisposeImages()
        RemoveHandler bmListB.PositionChanged, AddressOf Me.RowPosChanged
        SaveFotoLocal()
        daListiniDetail.Update(DsPrezzi1.ListiniDetail)
        daListini.Update(DsPrezzi1.Listini)
        RaiseEvent TabUpdated()
        AddHandler bmListB.PositionChanged, AddressOf Me.RowPosChanged
    End Sub

    ''' <summary>
    ''' Returns True as soon as any of the 36 language and slot pairs differ; both loops stop at the
    ''' first difference.
    ''' </summary>
    Private Function GetFotoChanges() As Boolean
        Dim i, j As Integer
        Dim fReturn As Boolean = False
        For i = 0 To 5
            For j = 0 To 5
                If Not FotoLocalOriginalPath(i, j) = FotoLocalNewPath(i, j) Then
                    fReturn = True
                    Exit For
                End If
            Next
            If fReturn Then Exit For
        Next
        Return fReturn
    End Function

    ''' <summary>
    ''' Applies every pending change, for all languages. A removed slot has its original file
    ''' deleted. A replaced slot is re-encoded from the picked file as JPEG into the layout folder
    ''' under the conventional name. Write errors are collected and shown together after the loop.
    ''' </summary>
    Private Sub SaveFotoLocal()
        Dim i, j As Integer
        Dim ListinoID As String
        Dim FotoLocalPath As String
        Dim ImageFoto As Bitmap
        Dim encParams As EncoderParameters
        Dim MyCodecInfo As ImageCodecInfo
        Dim myEncParam As EncoderParameter
        Dim myEncoder As Encoder
        Dim MsgErr As String = ""

        Cursor.Current = Cursors.WaitCursor
        ' Every pending picture is saved under the current layout's ID. This holds because the
        ' arrays are cleared whenever the position changes. After the last layout is deleted there
        ' is no current row, and nothing is pending.
        If bmListB.Count > 0 Then ListinoID = CType(bmListB.Current, DataRowView).Row("ID").ToString
        ' prima verifica & rinomina le immagini
        ProgressBar1.Maximum = 36
        ProgressBar1.Value = 0
        For i = 0 To 5
            For j = 0 To 5
                If Not FotoLocalOriginalPath(i, j) = FotoLocalNewPath(i, j) Then
                    If FotoLocalNewPath(i, j) = "" Then
                        ' Reached only when new is "" and differs from the original, so the
                        ' original path is never empty here.
                        System.IO.File.Delete(FotoLocalOriginalPath(i, j))
                        FotoLocalOriginalPath(i, j) = ""
                    Else
                        FotoLocalPath = PicturePath + "\Pricelist" + DittaKeyNbr + "\" + ListinoID + FotoLocal(i, j) + ".jpg"
                        ImageFoto = CType(Bitmap.FromFile(FotoLocalNewPath(i, j)), Bitmap)
                        MyCodecInfo = GetEncoderInfo()
                        ' When no JPEG encoder is installed, the slot is skipped without a message
                        ' and stays pending.
                        If Not MyCodecInfo Is Nothing Then
                            myEncoder = System.Drawing.Imaging.Encoder.Quality
                            encParams = New EncoderParameters(1)
                            ' The 94& literal is a Long, which selects the Int64 overload of
                            ' EncoderParameter; the Quality parameter takes that type.
                            myEncParam = New EncoderParameter(myEncoder, 94&)
                            encParams.Param(0) = myEncParam
                            Try
                                ImageFoto.Save(FotoLocalPath, MyCodecInfo, encParams)
                                ' Only a successful write moves the original path forward. On
                                ' failure the slot stays pending and the error text is collected
                                ' and shown after the loop.
                                FotoLocalOriginalPath(i, j) = FotoLocalPath
                            Catch ex As Exception
                                MsgErr = MsgErr & vbCrLf & FotoLocalPath & ": " & vbCrLf & ex.Message
                            End Try
                        End If
                    End If
                End If
                ProgressBar1.PerformStep()
            Next
        Next
        If Not MsgErr = "" Then
            MessageBox.Show("Bilder konnten nicht gespeichert werden:" & MsgErr, _
                            "Bild speichern", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End If
        ' Uses only the header of the language being shown. After its save has succeeded and the
        ' box is ticked, the header overwrites StandardHeader.jpg. Copy errors only show a
        ' message.
        If Not FotoLocalOriginalPath(LinguaIdx, 0) = "" And CheckStandardHeader.Checked Then
            If System.IO.File.Exists(FotoLocalOriginalPath(LinguaIdx, 0)) Then
                ' il seguente passaggio, creando lo standardheader sul file system server
                ' è relativo quindi SOLO all'attaccatura al server, e quindi inutile ma lasciato come promemoria se ..... :-)
                Dim ListiniSharedTempFolderPath As String = PicturePath + "\Pricelist" + DittaKeyNbr + "\StandardHeader.jpg"
                Try
                    System.IO.File.Copy(FotoLocalOriginalPath(LinguaIdx, 0), ListiniSharedTempFolderPath, True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the first installed encoder whose MIME type is image/jpeg, or Nothing when there is
    ''' none.
    ''' </summary>
    Private Function GetEncoderInfo() As ImageCodecInfo
        Dim j As Integer
        Dim encoders() As ImageCodecInfo
        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = "image/jpeg" Then
                Return encoders(j)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the file whose full path is held in column FotoPath into the layout folder. The
    ''' target name is the ID plus the column name plus the source extension, passed through
    ''' SetValidPath, e.g. "Summer" + "PaginaPath" + ".jpg". Null columns are skipped.
    ''' </summary>
    Private Sub CopyImageFile(ByVal dr As DataRow, ByVal FotoPath As String)
        If Not dr(FotoPath) Is DBNull.Value Then
            'copia file foto su server
            Dim ImageFoto As String = ListiniDetail.SetValidPath(dr("ID").ToString & FotoPath + System.IO.Path.GetExtension(dr(FotoPath, DataRowVersion.Current).ToString))
            Dim ListinoImagePath As String = PicturePath + "\Pricelist" + DittaKeyNbr + "\" & ImageFoto
            'vedi header
            If FotoPath = "HeaderPath" And CheckStandardHeader.Checked Then
                System.IO.File.Copy( _
                    dr(FotoPath).ToString, _
                    PicturePath + "\Pricelist" + DittaKeyNbr + "\StandardHeader.jpg", _
                    True _
                )
            End If
            Try
                ' The source path is read before the column is overwritten with the bare file
                ' name; the copy happens after.
                Dim SourceImagePath As String = CType(dr(FotoPath), String)
                dr(FotoPath) = ImageFoto
                System.IO.File.Copy(SourceImagePath, ListinoImagePath, True)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Pending paths are kept for every language, so changes made in one language survive a switch,
    ''' and SaveFotoLocal writes them all together.
    ''' </summary>
    Private Sub ComboLinguaFoto_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboLinguaFoto.SelectedIndexChanged
        LinguaIdx = ComboLinguaFoto.SelectedIndex
        If bmListB.Count > 0 Then GetPictures()
    End Sub

    ''' <summary>
    ''' Disposes and clears each box's image, so no box keeps an image object alive.
    ''' </summary>
    Private Sub DisposeImages()
        If Not pibHeader.Image Is Nothing Then
            pibHeader.Image.Dispose()
            pibHeader.Image = Nothing
        End If
        If Not pibCopertina.Image Is Nothing Then
            pibCopertina.Image.Dispose()
            pibCopertina.Image = Nothing
        End If
        If Not pibCopertina1.Image Is Nothing Then
            pibCopertina1.Image.Dispose()
            pibCopertina1.Image = Nothing
        End If
        If Not pibPagina.Image Is Nothing Then
            pibPagina.Image.Dispose()
            pibPagina.Image = Nothing
        End If
        If Not pibPagina1.Image Is Nothing Then
            pibPagina1.Image.Dispose()
            pibPagina1.Image = Nothing
        End If
        If Not pibRetro.Image Is Nothing Then
            pibRetro.Image.Dispose()
            pibRetro.Image = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Creates a layout with the typed name and defaults read from config, the same keys that
    ''' ButSaveConfig writes. An empty name does nothing. SetValidPath returning "" rejects the
    ''' name.
    ''' </summary>
    Private Sub butNewListino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNewListino.Click
        Dim ColId As String
        Dim i As Integer
        Dim NewCfg As Config.Config
        Dim drNewListino As DataRow
        If Not txbNewListino.Text = "" Then
            If ListiniDetail.SetValidPath(txbNewListino.Text, True) = "" Then
                MsgBox("Text contains invalid characters! (""*%?\/:)")
                Exit Sub
            End If
            ColId = "-"
            ' The patterns are tried in array order, and each one against all colour rows. The
            ' first description containing the current pattern wins, so pattern order beats row
            ' order. With rows "Laser" then "Colour", "Col" matches "Colour" first. IndexOf is
            ' case-sensitive, hence the case variants. ColId stays "-" when nothing matches.
            Dim ValidColor() As String = {"Col", "Las", "col", "las", "COL", "LAS"}
            For i = 0 To ValidColor.Length - 1
                For Each DrColori As DataRow In DsPrezzi1.TabColori.Rows
                    If CType(DrColori("Desc" & VarCulture), String).IndexOf(ValidColor(i)) > -1 Then
                        ColId = CType(DrColori("ID"), String)
                        ' Setting i to the last index ends the outer loop as well, once Exit For
                        ' leaves the inner one.
                        i = ValidColor.Length - 1
                        Exit For
                    End If
                Next
            Next
            NewCfg = New Config.Config
            drNewListino = DsPrezzi1.Listini.NewRow
            drNewListino("ID") = txbNewListino.Text
            drNewListino("FotoColID") = ColId
            drNewListino("FotoResolution") = "FotoLow"
            drNewListino("Font") = NewCfg.ReadCfg("ListiniDefFont")
            drNewListino("Margini") = NewCfg.ReadCfg("ListiniDefMargini")
            drNewListino("HeaderFont") = NewCfg.ReadCfg("ListiniDefHeaderFont")
            drNewListino("FooterFont") = NewCfg.ReadCfg("ListiniDefFooterFont")
            drNewListino("HTextDeu") = NewCfg.ReadCfg("ListiniDefHTextDeu")
            drNewListino("HTextIta") = NewCfg.ReadCfg("ListiniDefHTextIta")
            drNewListino("FTextDeu") = NewCfg.ReadCfg("ListiniDefFTextDeu")
            drNewListino("FTextIta") = NewCfg.ReadCfg("ListiniDefFTextIta")

            DsPrezzi1.Listini.Rows.Add(drNewListino)
            ' Moving to the last position raises PositionChanged. RowPosChanged then warns about
            ' and discards pending pictures and loads the new layout's slots, which have no files
            ' yet.
            bmListB.Position = bmListB.Count - 1
            GroupListini.Enabled = True
            Panel1.Enabled = True
            butSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the current layout's eight font, margin and text values as the defaults that
    ''' butNewListino reads for new layouts.
    ''' </summary>
    Private Sub ButSaveConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButSaveConfig.Click
        If MessageBox.Show("Sollen die vorhandenen Einstellungen und Text als Standard gespeichert werden?", _
                        "Einstellungen speichern", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1 _
                     ) = DialogResult.Yes Then
            Dim dr As DataRow
            Dim BelvevikCfg As New Config.Config()
            Dim ItmDefValuta As Collections.Hashtable()
            Dim ItmAttr As Collections.Hashtable
            Dim arrCfg() As String
            Dim arrDefVal() As Object
            Dim i As Short

            dr = CType(bmListB.Current, DataRowView).Row
            ' dr is the same row object, so values read after EndCurrentEdit include edits not yet
            ' committed from bound controls.
            bmListB.EndCurrentEdit()
            ItmDefValuta = BelvevikCfg.ReadClientServerCfgItem()
            ItmAttr = BelvevikCfg.xItemAttr

            arrCfg = New String() {"ListiniDefFont", "ListiniDefMargini", "ListiniDefHeaderFont", "ListiniDefFooterFont", "ListiniDefHTextDeu", "ListiniDefHTextIta", "ListiniDefFTextDeu", "ListiniDefFTextIta"}
            arrDefVal = New Object() {dr("Font"), dr("Margini"), dr("HeaderFont"), dr("FooterFont"), dr("HTextDeu"), dr("HTextIta"), dr("FTextDeu"), dr("FTextIta")}
            Try
                For i = 0 To CType(arrCfg.Length - 1, Short)
                    Dim DefValuta As String = ""
                    ' Null values are stored as "".
                    If Not arrDefVal(i) Is DBNull.Value Then
                        DefValuta = CType(arrDefVal(i), String)
                    End If
                    ' The first table always receives the value. The second receives it only for
                    ' keys whose attribute is "server", and only when that table exists.
                    ItmDefValuta(0)(arrCfg(i)) = DefValuta
                    If CType(ItmAttr(arrCfg(i)), String) = "server" Then
                        If Not ItmDefValuta(1) Is Nothing Then
                            ItmDefValuta(1)(arrCfg(i)) = DefValuta
                        End If
                    End If
                Next
                BelvevikCfg.WriteClientServerConfigItem(ItmDefValuta)
                ' Split into message text and caption. A non-empty CfgMessage from the write
                ' replaces the text.
                Dim DefStrMessage As String() = "Einstellungen als Standard erfolgreich gespeichert!|Einstellungen speichern".Split("|"c)
                If Not BelvevikCfg.CfgMessage = "" Then DefStrMessage(0) = BelvevikCfg.CfgMessage
                MessageBox.Show(DefStrMessage(0), DefStrMessage(1), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
End Class
