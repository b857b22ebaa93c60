' Builds a grid with one row per model in DsPExchange1.ImportData, showing its description, group
' and pictures, plus an Ico and a Low picture column for the model and for every color found in
' the data. On load a language-specific placeholder picture path is chosen. BuildTblArticoli then
' makes a first pass over the import rows through LoadArrColoriGruppi to collect colors, sizes and
' groups. BuildSchemaTblArticoli turns the color list into columns, and a second pass fills the
' rows from DsPExchange1.ImportImage. The culture read in the constructor decides which Desc and
' Group columns are read.
Imports System.Drawing.Imaging

Public Class XmlContent
    ''' <summary>
    ''' Suffix returned by cfg.VarCulture for the configured culture; it is appended to column names
    ''' such as "Desc" and "Group" and to the placeholder file name.
    ''' </summary>
    Private VarCulture As String
    Private LocCulture As String

    ''' <summary>
    ''' Sizes from the import that exist in DsImport1.TabMisure; unknown sizes go to ArrNoMis
    ''' instead, each only once.
    ''' </summary>
    Private ArrMisure As ArrayList
    Private ArrColori As ArrayList
    Private ArrGruppi As ArrayList
    Private ArrNoMis As ArrayList


    ''' <summary>
    ''' One row per model, keyed by ModID; columns 3 onward all hold picture bytes.
    ''' </summary>
    Private TblArticoli As DataTable
    Private NoBild As String
    Public Sub New()
        ' The culture must be set before InitializeComponent so the UI culture is already in place
        ' when the designer code builds the controls.
        CfgCulture()
        InitializeComponent()
    End Sub

    Private Sub CfgCulture()
        Dim cfg As New Config.Config
        LocCulture = cfg.ReadCfg("culture")
        VarCulture = cfg.VarCulture(LocCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(LocCulture)
    End Sub

    Private Sub XmlContent_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cfg As New Config.Config
        ' On the development machine, when running under the development folder, the placeholder
        ' is taken from the application data folder; otherwise it is taken from the current
        ' directory.
        If Environment.CurrentDirectory.StartsWith(cfg.DevFolderPath) And Environment.MachineName = cfg.DevMachineName Then
            NoBild = cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
        Else
            NoBild = IO.Path.Combine(Environment.CurrentDirectory, "No_Image" & VarCulture & ".jpg")
        End If
        BuildTblArticoli()
    End Sub
    ''' <summary>
    ''' Order matters: the color list must be complete before the schema is built, and the schema
    ''' must exist before any row can use a color's Ico or Low column.
    ''' </summary>
    Private Sub BuildTblArticoli()
        Dim drIm As DataRow

        ArrMisure = New ArrayList
        ArrColori = New ArrayList
        ArrGruppi = New ArrayList
        ArrNoMis = New ArrayList
        For Each drIm In DsPExchange1.ImportData.Rows
            LoadArrColoriGruppi(drIm)
        Next

        ArrMisure.Sort()
        ArrGruppi.Sort()
        BuildSchemaTblArticoli()

        Dim Pix As Integer = 100
        DataGridVArt.AllowUserToAddRows = False
        ' Mono's grid makes no column of its own for a Byte() field: the columns are made here in the
        ' table's order, a picture column for each Byte() field, as the .NET grid makes them.
        For Each dcGrid As DataColumn In TblArticoli.Columns
            Dim clm As DataGridViewColumn = If(dcGrid.DataType Is GetType(Byte()), CType(New DataGridViewImageColumn(), DataGridViewColumn), New DataGridViewTextBoxColumn())
            clm.Name = dcGrid.ColumnName
            clm.DataPropertyName = dcGrid.ColumnName
            DataGridVArt.Columns.Add(clm)
        Next
        DataGridVArt.DataSource = TblArticoli
        ' Column 1 (Desc) is frozen, so it and the columns to its left stay visible while the
        ' picture columns scroll horizontally.
        DataGridVArt.Columns(0).Width = 65
        DataGridVArt.Columns(1).Width = 160
        DataGridVArt.Columns(1).Frozen = True
        DataGridVArt.Columns(2).Width = 160

        For I = 0 To TblArticoli.Columns.Count - 1
            DataGridVArt.Columns(I).HeaderText = TblArticoli.Columns(I).Caption
            ' Every column after Gruppo is a Byte() column, so the cast to an image column holds.
            ' Odd indexes are the Ico columns. With colors A and B, columns 3 FotoIco, 5 AIco and
            ' 7 BIco are stretched, while 4, 6 and 8 (the Low columns) keep the default layout.
            If I > 2 Then
                Dim ClmImg As DataGridViewImageColumn
                ClmImg = DataGridVArt.Columns(I)
                ClmImg.Width = Pix
                If I Mod 2 <> 0 Then ClmImg.ImageLayout = DataGridViewImageCellLayout.Stretch
            End If
        Next
        DataGridVArt.RowTemplate.Height = Pix
        'Impostazione immagine blank
        ' ========================================================================================================
        Dim oldBitmap As New Bitmap(NoBild)
        ' Builds a faded copy of the placeholder: a white canvas the size of the original, onto
        ' which the original is drawn at 33% alpha.
        Dim newBitmap As New Bitmap(oldBitmap.Width, oldBitmap.Height)
        For I = 0 To oldBitmap.Width - 1
            For J = 0 To oldBitmap.Height - 1
                newBitmap.SetPixel(I, J, Color.White)
            Next J
        Next I
        Dim g As Graphics
        g = Graphics.FromImage(newBitmap)
        Dim opacity As Single = 0.33F
        ' Identity matrix except the alpha row, so colors pass through unchanged and only the
        ' alpha is multiplied by opacity.
        Dim matrixRows As Single()() = {New Single() {1, 0, 0, 0, 0}, New Single() {0, 1, 0, 0, 0}, New Single() {0, 0, 1, 0, 0}, New Single() {0, 0, 0, opacity, 0}, New Single() {0, 0, 0, 0, 1}}
        Dim opacityMatrix As New ColorMatrix(matrixRows)
        Dim imageAttributes As New ImageAttributes()
        imageAttributes.SetColorMatrix(opacityMatrix, ColorMatrixFlag.[Default], ColorAdjustType.Bitmap)
        ' Draw using the color matrix.
        g.DrawImage(oldBitmap, New Rectangle(0, 0, oldBitmap.Width, oldBitmap.Height), 0, 0, oldBitmap.Width, oldBitmap.Height, GraphicsUnit.Pixel, imageAttributes)
        g.Dispose()
        imageAttributes.Dispose()
        oldBitmap.Dispose()
        Dim MemoryStreamImg As New System.IO.MemoryStream
        newBitmap.Save(MemoryStreamImg, System.Drawing.Imaging.ImageFormat.Bmp)
        MemoryStreamImg.Position = 0
        ' ImmagineByteIco holds the faded placeholder as BMP bytes. It is used when an image row
        ' exists but a picture field is DBNull.
        Dim ImmagineByteIco(CInt(MemoryStreamImg.Length)) As Byte
        MemoryStreamImg.Read(ImmagineByteIco, 0, ImmagineByteIco.Length)
        MemoryStreamImg.Close()
        newBitmap.Dispose()
        ' A plain white square the height of a grid row, saved as BMP bytes. Every picture cell of
        ' a new model row starts with it, so cells with no matching image row show white.
        newBitmap = New Bitmap(Pix, Pix)
        For W = 0 To newBitmap.Width - 1
            For H = 0 To newBitmap.Height - 1
                newBitmap.SetPixel(W, H, Color.White)
            Next
        Next
        Dim MemoryStreamImmblank As New System.IO.MemoryStream
        newBitmap.Save(MemoryStreamImmblank, System.Drawing.Imaging.ImageFormat.Bmp)
        MemoryStreamImmblank.Position = 0
        Dim ImmagineByteVuota(CInt(MemoryStreamImmblank.Length)) As Byte
        MemoryStreamImmblank.Read(ImmagineByteVuota, 0, ImmagineByteVuota.Length)
        MemoryStreamImmblank.Close()
        newBitmap.Dispose()

        ' inizio a scorrere tutte le righe di "importdata" sempre associate al modello
        ' -----------------------------------------------------------------------------
        Dim drArt As DataRow, drImg As DataRow
        Dim ModID As String, ColID As String
        Dim SizID As String
        For Each drIm In DsPExchange1.ImportData.Rows
            ModID = drIm.Item("ModelID")
            ColID = drIm.Item("ColorID")
            SizID = drIm.Item("SizeID")

            ' Find works only because BuildSchemaTblArticoli sets ModID as the primary key.
            ' Several import rows (one per color or size) share a model, and only the first one
            ' creates the row.
            drArt = TblArticoli.Rows.Find(ModID)
            If drArt Is Nothing Then
                ' =============================================================================================
                ' se il modello non è ancora caricato compilo tutto e faccio il bin della foto modello
                ' =============================================================================================
                drArt = TblArticoli.NewRow
                With drArt
                    .Item("ModID") = drIm.Item("ModelID")
                    .Item("Desc") = drIm.Item("Desc" & VarCulture)
                    .Item("Gruppo") = drIm.Item("Group" & VarCulture)
                    For I = 3 To TblArticoli.Columns.Count - 1
                        .Item(I) = ImmagineByteVuota
                    Next
                    ' il/i mondello/i va/vanno trovato/i tra gli importimage...
                    drImg = DsPExchange1.ImportImage.FindByModelIDColorID(drIm.Item("ModelID"), drIm.Item("ModelID"))
                    If drImg IsNot Nothing Then
                        If drImg.Item("FotoIco") IsNot DBNull.Value Then
                            .Item("FotoIco") = drImg.Item("FotoIco")
                        Else
                            .Item("FotoIco") = ImmagineByteIco
                        End If
                        If drImg.Item("FotoLow") IsNot DBNull.Value Then
                            .Item("FotoLow") = drImg.Item("FotoLow")
                        Else
                            .Item("FotoLow") = ImmagineByteIco
                        End If
                    End If
                End With
                TblArticoli.Rows.Add(drArt)
            End If

            'Cerco la fotocolore
            drImg = DsPExchange1.ImportImage.FindByModelIDColorID(ModID, ColID)
            ' The Ico and Low columns for ColID always exist, because the first pass added every
            ' ColorID in ImportData to ArrColori. A later row for the same model and color
            ' overwrites these two cells.
            If drImg IsNot Nothing Then
                If drImg.Item("FotoCol") IsNot DBNull.Value Then
                    ' The color icon comes from the FotoCol field, while the Low cell reuses
                    ' FotoLow from the same image row.
                    drArt.Item(ColID & "Ico") = drImg.Item("FotoCol")
                Else
                    drArt.Item(ColID & "Ico") = ImmagineByteIco
                End If
                If drImg.Item("FotoLow") IsNot DBNull.Value Then
                    drArt.Item(ColID & "Low") = drImg.Item("FotoLow")
                Else
                    drArt.Item(ColID & "Low") = ImmagineByteIco
                End If
            End If
        Next
    End Sub
    Private Sub BuildSchemaTblArticoli()
        ' Creaz. schema tabella TblArticoli
        ' -------------------------------------
        TblArticoli = New DataTable
        Dim dc As DataColumn

        dc = New DataColumn
        dc.DataType = GetType(String)
        dc.AllowDBNull = False
        dc.ColumnName = "ModID"
        dc.Caption = "Kodex"
        TblArticoli.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = GetType(String)
        dc.AllowDBNull = True
        dc.ColumnName = "Desc"
        dc.Caption = "Beschreibung"
        TblArticoli.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = GetType(String)
        dc.AllowDBNull = True
        dc.ColumnName = "Gruppo"
        dc.Caption = "Artikelgruppe"
        TblArticoli.Columns.Add(dc)

        dc = New DataColumn
        dc.DataType = GetType(Byte())
        dc.AllowDBNull = True
        dc.ColumnName = "FotoIco"
        dc.Caption = "(Ikone) Modell"
        TblArticoli.Columns.Add(dc)


        dc = New DataColumn
        dc.DataType = GetType(Byte())
        dc.AllowDBNull = True
        dc.ColumnName = "FotoLow"
        dc.Caption = "(FotoLow) Modell"
        TblArticoli.Columns.Add(dc)

        ' Two columns per color, in first-seen order from the import rows. A color named X yields
        ' columns XIco and XLow, matching the names used when the rows are filled.
        For Each col As String In ArrColori
            dc = New DataColumn
            dc.DataType = GetType(Byte())
            dc.AllowDBNull = True
            dc.ColumnName = col & "Ico"
            dc.Caption = "(Ikone) " & col
            TblArticoli.Columns.Add(dc)

            dc = New DataColumn
            dc.DataType = GetType(Byte())
            dc.AllowDBNull = True
            dc.ColumnName = col & "Low"
            dc.Caption = "(FotoLow) " & col
            TblArticoli.Columns.Add(dc)
        Next
        ' The key makes ModID unique; adding a second row with the same ModID would throw.
        TblArticoli.PrimaryKey = New DataColumn() {TblArticoli.Columns(0)}
    End Sub
    Private Sub LoadArrColoriGruppi(ByVal drEx As DataRow)
        ' The size is looked up only the first time it is met. An unknown size is recorded in
        ' ArrNoMis and checked again on each later row.
        If Not ArrMisure.Contains(CStr(drEx.Item("SizeID"))) Then
            Dim Mis As String
            Mis = drEx.Item("SizeID")
            If DsImport1.TabMisure.FindByID(Mis) IsNot Nothing Then
                ArrMisure.Add(Mis)
            Else
                If Not ArrNoMis.Contains(Mis) Then ArrNoMis.Add(Mis)
            End If
        End If
        If Not ArrColori.Contains(CStr(drEx.Item("ColorID"))) Then ArrColori.Add(CStr(drEx.Item("ColorID")))
        ' Groups are read from the language-specific column, so the same import can yield
        ' different group lists depending on the configured culture.
        If Not ArrGruppi.Contains(CStr(drEx.Item("Group" & VarCulture))) Then ArrGruppi.Add(CStr(drEx.Item("Group" & VarCulture)))
    End Sub
End Class
