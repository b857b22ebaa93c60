' Builds and shows the price table for the selected price list, either for the selected models or,
' when a size is chosen, for every model in that size. BuildTablePrezzi narrows SqlSelectCommand3
' and fills SelPrezziQuery once per included model. SubBuildTablePrezzi then ranks the sizes,
' collects the visible colour IDs and picks the photo for the chosen resolution. It also asks
' GetPrezzi for each visible row's prices and adds the rows to a new ModMisTable kept in
' TblPrezzi. TblPrezziOut binds TblPrezzi to the grid and shows either the photo or the group
' caption. The event handlers set shared options (SelectedLingua, SubFieldDesc, Anno,
' SelResolution, Zoom) and then call DisplayPrezzi; TblPInfo carries the mode, photo and
' description state between these steps.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms

Imports Config
Imports Impostazioni
Imports ModelliMisure

Partial Public Class PrezziForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A MisID other than "-" switches on all-models mode and adds a size filter to the query; "-"
    ''' leaves the query unfiltered and includes only the selected list items. Errors returned by
    ''' SubBuildTablePrezzi are gathered into MsgMisID and appended to PrtErr.
    ''' </summary>
    Private Sub BuildTablePrezzi(ByVal ListViewWork As System.Windows.Forms.ListView, ByVal MisID As String, ByVal FotoColID As String _
                                 , ByVal Resolution As String)

        ' The original text is saved so that the Finally block can restore it; otherwise each call
        ' with a size would append another MisID clause to the shared command.
        Dim SqlSelectCommand3Text As String = SqlSelectCommand3.CommandText
        Dim ListViewItem1 As ListViewItem
        Dim TabID As String
        Dim TabIDReale As String
        Dim Resp As String

        IsUserFoto = False

        Dim MsgMisID As String = ""
        ErrMsgCount = 0

        ' This is reset before the Try so that the Finally block restores the command only when
        ' this call actually extended it.
        TblPInfo.AllModelli = False
        Try
        If MisID <> "-" Then
            TblPInfo.AllModelli = True
            pibFoto.Cursor = System.Windows.Forms.Cursors.Hand
            SqlSelectCommand3.CommandText &= " AND (MisID = @MisID)"
            ' Any earlier @MisID parameter is removed before the new one is added, so the
            ' parameter is never added twice.
            If SqlSelectCommand3.Parameters.Contains("@MisID") Then
                SqlSelectCommand3.Parameters.RemoveAt("@MisID")
            End If
            SqlSelectCommand3.Parameters.AddWithValue("@MisID", MisID)
        End If

        ' The hand cursor is shown under the same condition that pibFoto_Click checks before it
        ' lets the user pick a photo.
        pibFoto.Cursor = System.Windows.Forms.Cursors.Default
        If ListViewWork.SelectedItems.Count > 0 Or TblPInfo.AllModelli Then
            pibFoto.Cursor = System.Windows.Forms.Cursors.Hand
        End If

        TabID = ""
        ' Tab 0 takes the list name from the checked list and every other tab takes it from the
        ' combo's SelectedValue.
        If TabControl1.SelectedIndex = 0 Then
            TabID = ChkListListePrezzi.SelectedItem.ToString
        Else
            TabID = ComboListePrezzi.SelectedValue.ToString
        End If

        If TabID = "" Then
            Throw New Exception("Assertion failed(): TabID is null string")
        End If

        ' GetTabReale turns the shown list ID into the table ID used by the query; an empty result
        ' aborts the build.
        TabIDReale = GetTabReale(TabID)

        If TabIDReale = "" Then
            Throw New Exception("Assertion failed(BuildTablePrezzi): tabListePrezzi " + TabID + " not found!")
        End If

        ' The previous low-resolution photo is disposed unless the picture box is still displaying
        ' it; the reset fields let SubBuildTablePrezzi choose the photo afresh.
        If TblPInfo.FotoLow IsNot Nothing AndAlso TblPInfo.FotoLow IsNot pibFoto.Image Then
            TblPInfo.FotoLow.Dispose()
        End If
        TblPInfo.FotoLow = Nothing
        TblPInfo.FotoMidPath = ""
        TblPInfo.FotoHigPath = ""


        ' Fill appends rows, so the table is cleared first so that rows from the previous build do
        ' not mix in.
        DsPrezzi1.SelPrezziQuery.Clear()

        For Each ListViewItem1 In ListViewWork.Items
            ' In all-models mode every list item is queried. TblPInfo keeps the ID and
            ' descriptions of the last item matched.
            If TblPInfo.AllModelli = True Or ListViewItem1.Selected Then
                TblPInfo.ModID = ListViewItem1.SubItems(1).Text
                TblPInfo.ModDesc = ListViewItem1.SubItems(SubFieldDesc).Text
                ' Per SetLinguaVars, sub-items 3, 2 and 4 are the German, Italian and English
                ' descriptions, so this array has the same Deu, Ita, Eng order as GruppoAdd.
                TblPInfo.ModDescAdd = New String() {ListViewItem1.SubItems(3).Text, ListViewItem1.SubItems(2).Text, ListViewItem1.SubItems(4).Text}

                'fill dataset with artikel in query 
                SqlSelectCommand3.Parameters("@TabID").Value = TabIDReale
                SqlSelectCommand3.Parameters("@ModID").Value = ListViewItem1.SubItems(1).Text

                ' Each Fill adds that model's rows, so SelPrezziQuery ends up holding every
                ' included model.
                daSelPrezziQuery.Fill(DsPrezzi1, "SelPrezziQuery")

            End If
        Next

        Resp = SubBuildTablePrezzi(ListViewWork, TabID, FotoColID, Resolution, SelectedLingua)

        If Resp <> "" Then
            BuildErrMsg(Resp, MsgMisID)
        End If

        Finally
        'reprise of query string saved
        If TblPInfo.AllModelli Then
            SqlSelectCommand3.CommandText = SqlSelectCommand3Text
            If SqlSelectCommand3.Parameters.Contains("@MisID") Then
                SqlSelectCommand3.Parameters.RemoveAt("@MisID")
            End If
        End If
        End Try

        ' This runs only when no exception has left the Try, so errors collected during a failed
        ' build are not reported.
        If MsgMisID <> "" Then
            PrtErr &= MsgMisID
        End If
    End Sub

    ''' <summary>
    ''' Returns the accumulated GetPrezzi messages, or an empty string; as side effects it rebuilds
    ''' TblPrezzi, sets FieldMis and fills the TblPInfo photo and description fields.
    ''' </summary>
    Private Function SubBuildTablePrezzi(ByVal ListViewWork As System.Windows.Forms.ListView, ByVal TabID As String, ByVal FotoColID As String _
                                    , ByVal Resolution As String, ByVal CurrLingua As String) As String

        Dim DataView1 As System.Data.DataView
        Dim CurrValuta As String
        Dim ModIDCurr As String
        Dim MsgWork As String = ""
        Dim ColIdCollectionA1 As ArrayList
        Dim BildByte() As Byte
        Dim ResolutionHiRes As Boolean
        Dim ColIDCurr As String
        Dim DataRowView1, DrV As DataRowView

        DataView1 = New System.Data.DataView

        DataView1.Table = DsPrezzi1.SelPrezziQuery

        ' MisRank makes the text sort follow numeric order. For example, "5" becomes "5.00" and
        ' then "0005.00", and "12.5" becomes "0012.50", so 5 sorts before 12.5. Non-numeric IDs
        ' are copied unchanged.
        If DsPrezzi1.SelPrezziQuery.Rows.Count > 0 Then
            For Each dr As DataRow In DsPrezzi1.SelPrezziQuery.Rows

                If IsNumeric(dr("MisID")) Then
                    Dim d As Single = dr("MisID")
                    dr("MisRank") = d.ToString("0.00").PadLeft(7, "0")
                Else
                    dr("MisRank") = dr("MisID")
                End If
            Next
        End If

        ' Sorting by ColID makes the colour list come out in ColID order; only rows visible in the
        ' price list count, and each colour appears once.
        DataView1.Sort = "ColID"

        'Define Col ID collectd in order to be appended in control
        ColIdCollectionA1 = New ArrayList

        For Each DrV In DataView1
            If New CodControl(DrV("CodControl")).VisibileListino Then
                ColIDCurr = DrV("ColID")
                If Not ColIdCollectionA1.Contains(ColIDCurr) Then
                    ColIdCollectionA1.Add(ColIDCurr)
                End If
            End If
        Next


        Is3LangCol = False
        If Check3LangCol.Checked Then
            Is3LangCol = True
        End If


        ' This builds a new table on each call. Its colour columns come from ColIdCollectionA1,
        ' and Is3LangCol mirrors Check3LangCol.
        TblPrezzi = New ModMisTable(ConnectionStr, CurrLingua, ColIdCollectionA1, Is3LangCol)


        ' On tab 1 the requested colour is kept if any row has it. Otherwise it is replaced by the
        ' colour of the last row scanned that has a picture in the Resolution column. For example,
        ' with rows B (photo) and G (no photo), a request for "R" becomes B.
        If TabControl1.SelectedIndex = 1 AndAlso FotoColID <> "" Then
            'collore fornitore change: set to picture of color set in resolution selection
            Dim FotoColIDNew As String
            FotoColIDNew = ""
            For Each drPz As DataRow In DsPrezzi1.SelPrezziQuery.Rows
                If drPz("ColID") = FotoColID Then
                    FotoColIDNew = FotoColID
                    Exit For
                ElseIf drPz.Item(Resolution) IsNot DBNull.Value Then
                    FotoColIDNew = drPz("ColID")
                End If
            Next
            If FotoColIDNew <> "" AndAlso FotoColIDNew <> FotoColID Then
                FotoColID = FotoColIDNew
            End If
        End If

        ' Only rows of FotoColID that have a picture in the chosen column are considered. When
        ' that row's article is not colour-specific, FotoColID becomes "-", so later rows match
        ' only if their ColID is "-".
        If FotoColID <> "" And Resolution <> "" Then
            For Each dr2 As DataRowView In DataView1
                If dr2("ColID") = FotoColID Then

                    If dr2.Item(Resolution) IsNot DBNull.Value Then
                        If Not New CodControl(dr2("CodControl")).ArtColore Then
                            FotoColID = "-"
                        End If
                        Select Case Resolution
                            Case "FotoLow"
                                ' And binds tighter than Or here, so the test is (all models And
                                ' CodRaggrArticoli) Or (single model And colour match And no photo
                                ' yet). In all-models mode each qualifying row overwrites the
                                ' photo, so the last one wins; in single-model mode the first one
                                ' wins.
                                If TblPInfo.AllModelli And New CodControl(dr2("CodControl")).CodRaggrArticoli Or (Not TblPInfo.AllModelli And FotoColID = dr2("ColID") And TblPInfo.FotoLow Is Nothing) Then
                                    If dr2("FotoLow") IsNot DBNull.Value Then
                                        BildByte = dr2("FotoLow")
                                        If BildByte.Length() > 0 Then
                                            ' The bitmap is copied from a stream-backed temporary,
                                            ' because GDI+ needs the source stream open for the
                                            ' life of a bitmap built from it. The copy lets the
                                            ' stream be closed. SetResolution changes only the DPI
                                            ' metadata, not the pixels.
                                            Dim BildStream As New MemoryStream(BildByte.Length)
                                            Dim BildFoto As Bitmap
                                            BildStream.Write(BildByte, 0, BildByte.Length)
                                            Using TmpFoto As New Bitmap(BildStream)
                                                BildFoto = New Bitmap(TmpFoto)
                                            End Using
                                            BildStream.Close()
                                            BildFoto.SetResolution(300.0F, 300.0F)
                                            If TblPInfo.FotoLow IsNot Nothing Then
                                                TblPInfo.FotoLow.Dispose()
                                            End If
                                            TblPInfo.FotoLow = BildFoto
                                        End If
                                    End If
                                End If
                            Case "FotoMid"
                                If TblPInfo.AllModelli And New CodControl(dr2("CodControl")).CodRaggrArticoli Or (Not TblPInfo.AllModelli And FotoColID = dr2("ColID") And TblPInfo.FotoMidPath = "") Then
                                    If dr2("FotoMid") IsNot DBNull.Value Then
                                        ' For medium and high resolution only the stored file name
                                        ' is kept; TblPrezziOut loads the file from the matching
                                        ' picture folder.
                                        TblPInfo.FotoMidPath = dr2("FotoMid")
                                    End If
                                End If
                            Case "FotoHig"
                                If TblPInfo.AllModelli And New CodControl(dr2("CodControl")).CodRaggrArticoli Or (Not TblPInfo.AllModelli And FotoColID = dr2("ColID") And TblPInfo.FotoHigPath = "") Then
                                    If dr2("FotoHig") IsNot DBNull.Value Then
                                        TblPInfo.FotoHigPath = dr2("FotoHig")
                                    End If
                                End If
                        End Select
                    End If


                End If
            Next

        End If

        ' FieldMis names the size-description column. Tab 0 follows CheckSheetMisInch and the
        ' other tabs follow CheckMisInch.
        FieldMis = "MisCm"
        ResolutionHiRes = False
        Select Case TabControl1.SelectedIndex
            Case 0
                If CheckSheetMisInch.Checked Then
                    FieldMis = "MisInch"
                End If
            Case Else
                If CheckMisInch.Checked Then
                    FieldMis = "MisInch"
                End If
        End Select

        ' Table rows are added in MisRank order, which gives the numeric size order prepared
        ' above.
        DataView1.Sort = "MisRank"

        ModIDCurr = ""

        For Each DataRowView1 In DataView1
            Dim DataRow1 As DataRow = DataRowView1.Row

            If New CodControl(DataRow1.Item("CodControl")).VisibileListino Then

                ' A fresh GetPrezzi is made for each visible row. The four computed prices are
                ' written back into the row, so the column named by Anno can be read when the row
                ' is added.
                GetP = New GetPrezzi.GetPrezzi
                GetP.ConnStr = SqlConn.ConnectionString
                GetP.PrezziKeys.CodControl = DataRow1.Item("CodControl").ToString
                GetP.PrezziKeys.TabID = TabID
                GetP.PrezziKeys.ModID = DataRow1.Item("ModID").ToString
                GetP.PrezziKeys.MisID = DataRow1.Item("MisID").ToString
                GetP.PrezziKeys.ColID = DataRow1.Item("ColID").ToString

                GetP.ChkZeroInSammel = chkCompoPrezzo0.Checked
                GetP.ChkCompoInAllMisure = CompoInAllMisure
                GetP.ChkPrezzoAnno = Anno

                GetP.Prezzi(ListaPrezziSpec, ListaPrezziSpecEccezione)

                ' The message is collected unless CheckCompoPrezzo0NoMsg suppresses it.
                If GetP.GPMessage <> "" AndAlso Not CheckCompoPrezzo0NoMsg.Checked Then
                    BuildErrMsg(GetP.GPMessage, MsgWork, 5)
                End If
                DataRow1.Item("Prezzo") = GetP.PrezziImporti.Prezzo
                DataRow1.Item("PrezzoA1") = GetP.PrezziImporti.PrezzoA1
                DataRow1.Item("PrezzoA2") = GetP.PrezziImporti.PrezzoA2
                DataRow1.Item("PrezzoElab") = GetP.PrezziImporti.PrezzoElab

                CurrValuta = DataRow1.Item("ModID")

                ' In all-models mode the model description is looked up in the list view whenever
                ' ModID changes from the previous row. Rows follow size order, so a model can
                ' recur and be looked up again; if several items match, the last one wins.
                If TblPInfo.AllModelli Then
                    If ModIDCurr <> CurrValuta Then
                        ModIDCurr = CurrValuta
                        For Each i As ListViewItem In ListViewWork.Items
                            If i.SubItems(1).Text = CurrValuta Then
                                TblPInfo.ModDesc = i.SubItems(SubFieldDesc).Text
                            End If
                        Next
                    End If
                End If

                ' In inch mode the text is lowercased and " inch" is replaced by a double quote,
                ' so "10 Inch" becomes 10".
                Dim MisDesc As String = DataRow1.Item(FieldMis)
                If FieldMis = "MisInch" Then
                    MisDesc = MisDesc.ToLower.Replace(" inch", Chr(34))
                End If

                ' The price comes from the column named by Anno. TblPInfo.MisDesc keeps the last
                ' row's raw size text, which the all-models caption uses.
                TblPrezzi.AddTblPrezziRow(CurrValuta, DataRow1.Item("MisID"), DataRow1.Item("ColID"), ComboGruppo.SelectedValue, TblPInfo.ModDesc, MisDesc, DataRow1.Item(Anno))
                TblPInfo.MisDesc = DataRow1.Item(FieldMis).ToString
            End If
        Next

        Return MsgWork
    End Function

    ''' <summary>
    ''' Shows TblPrezzi in the grid with one column style per visible column, then the group caption
    ''' (all models) or the model photo and caption. The print and Word buttons are enabled only
    ''' when a table exists.
    ''' </summary>
    Private Sub TblPrezziOut()

        If Not TblPrezzi Is Nothing Then  'se no Prezzi non sappiamo come fare

            DataGridViewPrez.TableStyles.Clear()
            DataGridTableStyle3 = New DataGridTableStyle
            ' A DataGrid table style applies only when its MappingName equals the name of the
            ' bound table.
            DataGridTableStyle3.MappingName = "ModelliMisure"
            DataGridTableStyle3.RowHeaderWidth = 20

            DataGridViewPrez.DataSource = TblPrezzi

            Dim PrezziFormat As String = ""
            Dim TransColWidth As Integer
            Dim TransCol As Boolean
            ' ModID and Desc are shown only for all models and DescMis only for a single model;
            ' MisID and Gruppo are never shown. Every other column is a price column 75 wide using
            ' FormatPrezziTot. A table style with explicit columns shows only those columns.
            For Each col As DataColumn In TblPrezzi.Columns
                TransCol = True
                Select Case col.ColumnName
                    Case "ModID"
                        If TblPInfo.AllModelli Then
                            TransColWidth = 85
                        Else
                            TransCol = False
                        End If
                        PrezziFormat = ""
                    Case "MisID"
                        TransCol = False
                    Case "DescMis"
                        If TblPInfo.AllModelli Then
                            TransCol = False
                        Else
                            TransColWidth = 55
                            PrezziFormat = ""
                        End If
                    Case "Gruppo"
                        TransCol = False
                    Case "Desc"
                        If TblPInfo.AllModelli Then
                            TransColWidth = 180
                            PrezziFormat = ""
                        Else
                            TransCol = False
                        End If
                    Case Else
                        TransColWidth = 75
                        PrezziFormat = FormatPrezziTot
                End Select

                If TransCol Then
                    ' The property descriptor comes from the form's BindingContext for TblPrezzi,
                    ' which ties the text column to that table's field.
                    Dim TransColumn As PropertyDescriptor = BindingContext(TblPrezzi).GetItemProperties()(col.ColumnName)
                    Dim myColumn As New DataGridTextBoxColumn(TransColumn)
                    myColumn.Format = PrezziFormat
                    myColumn.MappingName = col.ColumnName
                    myColumn.Width = TransColWidth
                    myColumn.HeaderText = col.Caption

                    DataGridTableStyle3.GridColumnStyles.Add(myColumn)
                End If
            Next

            DataGridViewPrez.TableStyles.Add(DataGridTableStyle3)

            If TblPInfo.AllModelli Then
                ' If the group ID is not in TabArtGruppi, the group fields and caption keep their
                ' previous values. The group name column is picked as "Grup" plus the language
                ' code.
                Dim TblArticoliGruppiRow As System.Data.DataRow = DsPrezzi1.TabArtGruppi.FindByID(ComboGruppo.SelectedValue)
                If Not TblArticoliGruppiRow Is Nothing Then
                    TblPInfo.Gruppo = TblArticoliGruppiRow("Grup" & SelectedLingua)
                    TblPInfo.GruppoAdd = New String() {TblArticoliGruppiRow("GrupDeu"), TblArticoliGruppiRow("GrupIta"), TblArticoliGruppiRow("GrupEng")}
                    DataGridViewPrez.CaptionText = TblPInfo.Gruppo + " - " + TblPInfo.MisDesc
                End If
            Else
                ' The Low case uses the in-memory photo or the NoBild file. Storing that into
                ' TblPInfo.FotoLow lets BuildTablePrezzi skip disposing it while it is displayed.
                DisposeImages()
                Dim ImageDim As System.Drawing.Point
                Select Case SelResolution
                    Case "FotoLow"
                        If TblPInfo.FotoLow Is Nothing Then
                            TblPInfo.FotoLow = System.Drawing.Image.FromFile(NoBild)
                        End If
                        ImageDim = SetPibDim(TblPInfo.FotoLow, PibFotoX, PibFotoY)
                        pibFoto.Height = ImageDim.Y
                        pibFoto.Width = ImageDim.X
                        pibFoto.Image = TblPInfo.FotoLow
                    Case "FotoMid"
                        Dim FotoImageWork As System.Drawing.Image
                        ' exists ?
                        If TblPInfo.FotoMidPath <> "" Then
                            ' Image.FromFile keeps the file locked until the image is disposed.
                            FotoImageWork = System.Drawing.Image.FromFile(PicturePath & "\MidRes" & DittaKeyNbr & "\" & TblPInfo.FotoMidPath)
                        Else
                            FotoImageWork = System.Drawing.Image.FromFile(NoBild)
                        End If
                        ImageDim = SetPibDim(FotoImageWork, PibFotoX, PibFotoY)
                        pibFoto.Height = ImageDim.Y
                        pibFoto.Width = ImageDim.X
                        pibFoto.Image = FotoImageWork
                    Case "FotoHig"
                        Dim FotoImageWork As System.Drawing.Image
                        '  exists ?
                        If TblPInfo.FotoHigPath <> "" Then
                            FotoImageWork = System.Drawing.Image.FromFile(PicturePath & "\HigRes" & DittaKeyNbr & "\" & TblPInfo.FotoHigPath)
                        Else
                            FotoImageWork = System.Drawing.Image.FromFile(NoBild)
                        End If
                        ImageDim = SetPibDim(FotoImageWork, PibFotoX, PibFotoY)
                        pibFoto.Height = ImageDim.Y
                        pibFoto.Width = ImageDim.X
                        pibFoto.Image = FotoImageWork
                End Select

                DataGridViewPrez.CaptionText = TblPInfo.ModID + " - " + TblPInfo.ModDesc
            End If
            butPrtPriceSheet.Enabled = True
            butPreviewPriceSheet.Enabled = True

            butWord.Enabled = True
        Else
            butPrtPriceSheet.Enabled = False
            butPreviewPriceSheet.Enabled = False
            butWord.Enabled = False


        End If


    End Sub

    ''' <summary>
    ''' Returns the largest size that fits the PibX by PibY box while keeping the image's aspect
    ''' ratio. For example, a 400x200 image (ratio 2) in a 200x150 box (ratio 1.33) gives 200x100,
    ''' and a 100x200 image gives 75x150.
    ''' </summary>
    Shared Function SetPibDim(ByVal Ima As Image, ByVal PibX As Single, ByVal PibY As Single) As System.Drawing.Point
        Dim RelXY As Single

        RelXY = Ima.Width() / Ima.Height()

        If RelXY > PibX / PibY Then
            Return New Drawing.Point(PibX, PibX / RelXY)
        Else
            Return New Drawing.Point(PibY * RelXY, PibY)
        End If
    End Function

    ''' <summary>
    ''' Maps the language code to the list-view sub-item that holds the description in that
    ''' language; an unknown code leaves SubFieldDesc unchanged.
    ''' </summary>
    Private Sub SetLinguaVars()
        Select Case SelectedLingua
            Case "Ita"
                SubFieldDesc = 2
            Case "Deu"
                SubFieldDesc = 3
            Case "Eng"
                SubFieldDesc = 4
            Case "Esp"
                SubFieldDesc = 5
            Case "Fra"
                SubFieldDesc = 6
        End Select

    End Sub

    Private Sub ListViewMod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewMod.SelectedIndexChanged

        ' Deselect events leave no selected items, so they do not rebuild the table.
        If ListViewMod.SelectedItems.Count > 0 Then
            DisplayPrezzi()
        End If
    End Sub

    Private Sub butImageSmallPrez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImageSmallPrez.Click
        ListViewMod.View = View.SmallIcon
    End Sub

    Private Sub butImageLargePrez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butImageLargePrez.Click
        ListViewMod.View = View.LargeIcon
    End Sub

    Private Sub ChkListListePrezzi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                                Handles ChkListListePrezzi.SelectedIndexChanged

        If Not IsLoading Then
            ' Unchecking every other item makes the checked list act as a single choice; the
            ' IsLoading guard skips this and the rebuild while the form is loading.
            For ItemNr As Integer = 0 To ChkListListePrezzi.Items.Count - 1
                If ItemNr <> ChkListListePrezzi.SelectedIndex Then
                    ChkListListePrezzi.SetItemChecked(ItemNr, False)
                End If
            Next

            DisplayPrezzi()
        End If


    End Sub

    Private Sub ChkListLingua_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkListLingua.SelectedIndexChanged
        If Not IsLoading Then
            For ItemNr As Integer = 0 To ChkListLingua.Items.Count - 1
                If ItemNr <> ChkListLingua.SelectedIndex Then
                    ChkListLingua.SetItemChecked(ItemNr, False)
                End If
            Next

            If ChkListLingua.Text <> "" Then

                ' The first three letters become the code used by SetLinguaVars and by the "Grup"
                ' column lookup.
                SelectedLingua = ChkListLingua.Text.Substring(0, 3)
            End If
            SetLinguaVars()

            DisplayPrezzi()
        End If
    End Sub
    
    Private Sub CheckSheetMisInch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckSheetMisInch.CheckedChanged
        If Not IsLoading Then
            DisplayPrezzi()
        End If
    End Sub

    Private Sub ChkListAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkListAnno.SelectedIndexChanged
        If Not IsLoading Then
            For ItemNr As Integer = 0 To ChkListAnno.Items.Count - 1
                If ItemNr <> ChkListAnno.SelectedIndex Then
                    ChkListAnno.SetItemChecked(ItemNr, False)
                End If
            Next

            ' Anno holds the name of the price column to show, and it is also passed to GetPrezzi
            ' as ChkPrezzoAnno; an index outside 0 to 3 keeps the previous value.
            Select Case ChkListAnno.SelectedIndex
                Case 0
                    Anno = "PrezzoElab"
                Case 1
                    Anno = "Prezzo"
                Case 2
                    Anno = "PrezzoA1"
                Case 3
                    Anno = "PrezzoA2"
            End Select

            DisplayPrezzi()
        End If
    End Sub


    Private Sub ComboDefImaColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboDefImaColor.SelectedIndexChanged

        If Not TblPrezzi Is Nothing Then  'se no Prezzi non sappiamo come fare
            DisplayPrezzi()
        End If
    End Sub

    Private Sub ComboResolution_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboResolution.SelectedIndexChanged

        If Not TblPrezzi Is Nothing Then  'se no Prezzi non sappiamo come fare
            ' The resolution is set before the rebuild so that SubBuildTablePrezzi and
            ' TblPrezziOut use the new column.
            SetResolution()
            DisplayPrezzi()
        End If
    End Sub
    Private Sub SetResolution()

        ' The leading digit of the combo text selects the photo column; any other first character
        ' leaves SelResolution unchanged.
        Select Case ComboResolution.Text.Substring(0, 1)
            Case "1"
                SelResolution = "FotoLow"
            Case "2"
                SelResolution = "FotoMid"
            Case "3"
                SelResolution = "FotoHig"
        End Select


    End Sub

    Private Sub ComboZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboZoom.SelectedIndexChanged
        Try
            ' The last character is dropped and the number is divided by 100, so "150%" gives 1.5.
            ' Text that does not parse leaves Zoom unchanged.
            Zoom = CDbl(ComboZoom.Text.Remove(ComboZoom.Text.Length - 1, 1)) / 100
        Catch ex As Exception

        End Try
    End Sub

    Private Sub butSelGrupOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles butSelGrupOK.Click

        ' With a model filter and all suppliers selected, the article selection is loaded before
        ' the model list is rebuilt.
        If txbModID.Text <> "" And ComboFornitore.Text = AllFornitori Then
            LoadSelArt("", txbModID.Text, ALLFORID)
        End If
        LoadListViewMod()
        If ListViewMod.Items.Count = 0 Then
            GroupOptions.Enabled = False
        Else
            GroupOptions.Enabled = True
        End If
        ComboMisura.Text.Trim()
        ' A size other than "-" means the all-models view: the model list and image options are
        ' hidden or disabled, and the table is built at once.
        If ComboMisura.Text.Trim <> "-" Then
            ListViewMod.Visible = False
            ComboDefImaColor.Enabled = False
            ComboResolution.Enabled = False
            DisplayPrezzi()
        Else
            ListViewMod.Visible = True
            ComboDefImaColor.Enabled = True
            ComboResolution.Enabled = True
        End If

        ' Setting Selected also raises ListViewMod.SelectedIndexChanged, whose handler calls
        ' DisplayPrezzi as well.
        If ListViewMod.Items.Count = 1 Then
            ListViewMod.Items(0).Selected = True
            DisplayPrezzi()
        End If
    End Sub

    Private Sub PrezziForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' The displayed image holds GDI+ resources, and possibly a file lock, until it is
        ' disposed.
        If Not pibFoto.Image Is Nothing Then
            pibFoto.Image.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' A left click preloads the dialog with the font parsed from the box. On OK the text is stored
    ''' as name, size and style separated by FLDSEP. The tooltip is refreshed for any button.
    ''' </summary>
    Private Sub txbFont_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txbFont.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then

            If txbFont.Text <> "" Then
                Dim PrintingConfig1 As New Config.Printing
                Dim FontWork As Font = PrintingConfig1.GetFontFromText(txbFont.Text)
                If FontWork IsNot Nothing Then
                    FontDialog1.Font = FontWork
                End If
            End If

            If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txbFont.Text = FontDialog1.Font.Name & FLDSEP & FontDialog1.Font.Size.ToString & FLDSEP & FontDialog1.Font.Style.ToString
                CurrFont = FontDialog1.Font
            End If
        End If
        ToolTip1.SetToolTip(txbFont, txbFont.Text)
    End Sub

    Private Sub pibFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pibFoto.Click
        ' This uses the same condition as the hand cursor in BuildTablePrezzi. FilterIndex 2
        ' preselects "All files".
        If ListViewMod.SelectedItems.Count > 0 Or TblPInfo.AllModelli Then
            Dim DailogTitle As String = "Bild Für Preisgruppe "
            OpenFileImage.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
            OpenFileImage.Filter = "jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
            OpenFileImage.FilterIndex = 2
            OpenFileImage.Title = DailogTitle
            OpenFileImage.RestoreDirectory = True

            Dim UserFoto As Image = Nothing

            If OpenFileImage.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    UserFoto = System.Drawing.Image.FromFile(OpenFileImage.FileName)
                Catch ex As Exception
                    MessageBox.Show("Ungültiges oder nicht unterstütztes Bildformat!", DailogTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            If UserFoto IsNot Nothing Then

                Dim ImageDimWork As New Drawing.Point

                ImageDimWork = SetPibDim(UserFoto, PibFotoX, PibFotoY)
                pibFoto.Height = ImageDimWork.Y
                pibFoto.Width = ImageDimWork.X
                ' Earlier images are disposed before the user's image is shown. IsUserFoto is set
                ' only in single-model mode, and BuildTablePrezzi clears it on the next build.
                DisposeImages()
                pibFoto.Image = UserFoto

                If Not TblPInfo.AllModelli Then
                    IsUserFoto = True
                End If
            End If
        End If
    End Sub
End Class
