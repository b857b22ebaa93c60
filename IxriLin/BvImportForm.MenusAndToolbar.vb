' Dispatches the import form's menu items and toolbar buttons to import routines, child dialogs or
' a full reset of the form. Menus and toolbar share the helpers for clearing attributions and
' previewing the import. Each helper hands data to a child form by merging DsImport1 into that
' form's dataset, and the preview also merges accepted tables back. Two toggle buttons drive a
' row-state filter on three data views and rewrite the grid captions with the filtered counts.
' Option controls are saved through the client/server config helper under a section chosen from
' TipoImport.
Partial Public Class BvImportForm
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

	''' <summary>
	''' Combines the Pushed states of ToolBarButton8 and ToolBarButton9 into one filter and applies
	''' it to all three views, so the grids always show the same kind of rows. For example, with
	''' both pushed the filter is Added Or ModifiedCurrent, which shows new and changed rows but
	''' hides unchanged ones.
	''' </summary>
	Private Sub SetDataviewsRowStateFilter()

		If ToolBarButton8.Pushed And ToolBarButton9.Pushed Then
			DataViewMod.RowStateFilter = DataViewRowState.Added Or DataViewRowState.ModifiedCurrent
			DataViewArtDetail.RowStateFilter = DataViewRowState.Added Or DataViewRowState.ModifiedCurrent
			DataViewPrezzi.RowStateFilter = DataViewRowState.Added Or DataViewRowState.ModifiedCurrent
			ImportDesc = " importierte, geänderte"

		ElseIf ToolBarButton8.Pushed And Not ToolBarButton9.Pushed Then
			DataViewMod.RowStateFilter = DataViewRowState.Added
			DataViewArtDetail.RowStateFilter = DataViewRowState.Added
			DataViewPrezzi.RowStateFilter = DataViewRowState.Added
			ImportDesc = " importierte"

		ElseIf ToolBarButton9.Pushed And Not ToolBarButton8.Pushed Then
			DataViewMod.RowStateFilter = DataViewRowState.ModifiedCurrent
			DataViewArtDetail.RowStateFilter = DataViewRowState.ModifiedCurrent
			DataViewPrezzi.RowStateFilter = DataViewRowState.ModifiedCurrent
			ImportDesc = " geänderte"
		Else
			' With neither toggle pushed, every current row is shown without a filter.
			DataViewMod.RowStateFilter = DataViewRowState.CurrentRows
			DataViewArtDetail.RowStateFilter = DataViewRowState.CurrentRows
			DataViewPrezzi.RowStateFilter = DataViewRowState.CurrentRows
			ImportDesc = ""
		End If

		' Count is read after the filter is set, so each caption shows the filtered number. For
		' example, 12 added models with only ToolBarButton8 pushed give "12 importierte Modelle".
		DataGridMod.CaptionText = DataViewMod.Count.ToString + ImportDesc + " Modelle"
		DataGridArt.CaptionText = DataViewArtDetail.Count.ToString + ImportDesc + " Artikel"
		DataGridPrezzi.CaptionText = DataViewPrezzi.Count.ToString + ImportDesc + "  Preise"

	End Sub

	''' <summary>
	''' ImportColori and ImportGruppi are cleared in this form's own dataset, not only in the copy,
	''' before the rest of DsImport1 is merged into the dialog. Nothing from the dialog is merged
	''' back after it closes.
	''' </summary>
	Private Sub CancellaAttribuzioni()
		Dim CancellaAttrib As New CancellaAttrib

		DsImport1.ImportColori.Clear()
		DsImport1.ImportGruppi.Clear()
		CancellaAttrib.DsImport.Merge(DsImport1)

		CancellaAttrib.ShowDialog()

	End Sub

	Private Sub AnteprimaImport()
		Dim FormAnteprima As AnteprimaImport

		' The preview opens only when at least one of the three import tables has rows. Otherwise
		' the method does nothing, including the button update and the focus change.
		If DsImport1.ImportMisure.Count > 0 Or DsImport1.ImportColori.Count > 0 Or DsImport1.ImportGruppi.Count > 0 Then

			' Ends any edit in progress on the groups and colors bindings, so a value still being
			' typed is part of the rows merged into the preview.
			BindingContext(DataViewImportGruppi).EndCurrentEdit()
			BindingContext(DataViewImportColori).EndCurrentEdit()

			FormAnteprima = New AnteprimaImport

			FormAnteprima.DsImport1.Merge(DsImport1)
			FormAnteprima.ArrGruppi = ArrGruppi
			FormAnteprima.ArrGruppiLingue = ArrGruppiLingue
			FormAnteprima.ArrColori = ArrColori
			FormAnteprima.ArrColoriLingue = ArrColoriLingue
			FormAnteprima.RagioneSocFornitore = ComboFornitore.Text
			FormAnteprima.ShowDialog()
			' Only when the preview sets AttribuzioniOk are its three lookup tables and three
			' import tables merged back into DsImport1. If it was closed without that flag,
			' DsImport1 keeps its rows. SetbutSelectOK runs in both cases.
			If FormAnteprima.AttribuzioniOk Then
				DsImport1.TabMisure.Merge(FormAnteprima.DsImport1.TabMisure)
				DsImport1.TabColori.Merge(FormAnteprima.DsImport1.TabColori)
				DsImport1.TabArtGruppi.Merge(FormAnteprima.DsImport1.TabArtGruppi)
				DsImport1.ImportMisure.Merge(FormAnteprima.DsImport1.ImportMisure)
				DsImport1.ImportColori.Merge(FormAnteprima.DsImport1.ImportColori)
				DsImport1.ImportGruppi.Merge(FormAnteprima.DsImport1.ImportGruppi)
			End If

			SetbutSelectOK()
			ListBoxImport.Focus()

		End If

	End Sub

    ''' <summary>
    ''' Only the two import types PrezziXml and AltriImport have a settings section. Any other
    ''' TipoImport exits before anything is saved or shown.
    ''' </summary>
    Private Sub SalvaImpostazioni()

        Dim CfgSectionName As String = ""
        Dim CfgSectionDesc As String = ""

        Select Case TipoImport

            Case "PrezziXml"
                CfgSectionName = "ImpXml"
                CfgSectionDesc = "Xml Datenimport"
            Case "AltriImport"
                CfgSectionName = "ImpAltri"
                CfgSectionDesc = "Andere Datenimporte"
            Case Else
                Exit Sub
        End Select

        ' CfgParam and CfgValue are parallel arrays: index i in one belongs to index i in the
        ' other. The first four keys carry the section prefix, so each import type keeps its own
        ' values, while the last three keys are shared by both types.
        Dim CfgParam() As String = {CfgSectionName & "ArticoliNuovi", CfgSectionName & "SoloPrezzi", CfgSectionName & "CodProprio",
                                      CfgSectionName & "OverwriteDesc", "ImpPrezzoNoZero", "ImpOverwriteProprieta", "ImpDefListino"}
        ' Check states are stored as "1" or "0" through Convert.ToInt32. For example, a checked
        ' RadioSoloPrezzi with TipoImport "PrezziXml" stores ImpXmlSoloPrezzi = "1". The default
        ' price list is stored as the combo's text.
        Dim CfgValue() As String = {Convert.ToInt32(RadioArticoliNuovi.Checked).ToString, Convert.ToInt32(RadioSoloPrezzi.Checked).ToString,
            Convert.ToInt32(RadioSoloPrezziCodProprio.Checked).ToString, Convert.ToInt32(CheckOverwriteDesc.Checked).ToString, Convert.ToInt32(CheckPrezzoNoZero.Checked).ToString,
            Convert.ToInt32(CheckOverwriteProprieta.Checked).ToString, ComboListino.Text}


        If SaveClientServerConfig(CfgParam, CfgValue) Then
            ' The body and the caption are built as one string and split at '|' into Msg(0) and
            ' Msg(1). The message appears only if the write reported success.
            Dim Msg() As String = ("Einstellungen für """ & CfgSectionDesc &
                                            """ wurden erfolgreich gespeichert!|Einstellungen als Standard speichern").Split("|"c)
            MessageBox.Show(Msg(0), Msg(1), MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Entry 0 of the config array receives every non-empty value. Entry 1 is updated only for keys
    ''' whose attribute in Cfg.xItemAttr is "server", and only when that entry exists. The whole
    ''' array is then written back once, and the writer's result is returned.
    ''' </summary>
    Private Function SaveClientServerConfig(CfgParam() As String, CfgValue() As String) As Boolean

        Dim ConfigSaved As Boolean = False
        Dim aCfg As Hashtable() = Cfg.ReadClientServerCfgItem
        Dim ItemAttr As Hashtable = Cfg.xItemAttr

        For i As Short = 0 To CfgParam.Length - 1
            ' Empty values are skipped, so a setting can never be cleared to an empty string, and
            ' an empty ComboListino.Text leaves ImpDefListino unchanged.
            If CfgValue(i) <> "" Then
                aCfg(0)(CfgParam(i)) = CfgValue(i)
                If CStr(ItemAttr(CfgParam(i))) = "server" Then  'aggiorna anche il Server
                    If Not aCfg(1) Is Nothing Then aCfg(1)(CfgParam(i)) = CfgValue(i)
                End If
            End If
        Next

        ConfigSaved = Cfg.WriteClientServerConfigItem(aCfg)

        Return ConfigSaved

    End Function

    Private Sub MenuListePrezzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuListePrezzi.Click

        ' Sets the wait cursor while the dialog is built. ShowDialog is modal, so the handler
        ' returns only after the dialog closes.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim TabListe As New TabListePrezzi.TabListeForm
        TabListe.ShowDialog()

    End Sub

    Private Sub MenuTabArtGruppi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTabArtGruppi.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The three table menus open the same form type and pick its starting tab through
        ' TabControlName. Each click puts a new instance into the TabArt field.
        TabArt = New TabArticoli.ArtTabForm
        TabArt.TabControlName = "TabPageGruppi"
        TabArt.ShowDialog()

    End Sub

    Private Sub MenuTabColori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTabColori.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        TabArt = New TabArticoli.ArtTabForm
        TabArt.TabControlName = "TabPageColori"
        TabArt.ShowDialog()

    End Sub

    Private Sub MenuTabMisure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTabMisure.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        TabArt = New TabArticoli.ArtTabForm
        TabArt.TabControlName = "TabPageMisure"
        TabArt.ShowDialog()

    End Sub

    Private Sub MenuAttribuzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAttribuzioni.Click

        CancellaAttribuzioni()

    End Sub

    Private Sub MenuImpostazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImpostazioni.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Opens the settings dialog at the tab named "TabAnagrafe", using a new instance stored in
        ' Impost.
        Impost = New Impostazioni.ImpostazioniForm
        Impost.TabControlName = "TabAnagrafe"
        Impost.ShowDialog()

    End Sub

    Private Sub MenuAnteprimaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAnteprimaImport.Click

        AnteprimaImport()

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' GroupExcel is disabled on every toolbar click. Only the button at index 1 turns it back
        ' on, so any other button leaves it disabled.
        GroupExcel.Enabled = False
        ' Cases follow each button's position in ToolBar1.Buttons, so inserting or reordering
        ' buttons shifts every case. Index 7 has no case and does nothing beyond disabling
        ' GroupExcel.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)

            Case 0
                labCliForSiglaID.Text = ""
                LoadToolTipGruppiAttrib()
                XmlPrezzi()
            Case 1
                LoadToolTipGruppiAttrib()
                GroupExcel.Enabled = True
                ExcelPrezzi()
            Case 2
                AltriImport()
                butSostCarEnable.Enabled = True

            Case 3
                LoadToolTipGruppiSelect()
                IxsatraPrezziLingua = ""
                IxsatraPrezzi()
                butSostCarEnable.Enabled = True

            Case 4
                LoadToolTipGruppiSelect()
                IxsatraPrezziLingua = ""
                IxsatraArticoli()  ' Solo Description per ora, perciò le lingue non servono
                butSostCarEnable.Enabled = True

                ' When DittaKey is "CM", the article import also fills the substitution box with
                ' "-;." plus a line break, ticks the preserve option, and brings that group to the
                ' front visibly.
                If DittaKey = "CM" Then
                    Me.txbSostCar.Text = "-;." & vbCrLf
                    Me.CheckPreserveSostCar.Checked = True
                    GroupSostCaratteri.BringToFront()
                    GroupSostCaratteri.Visible = True
                End If

            Case 5
                ' Show is modeless, so this form stays usable while the parts import window is
                ' open.
                Dim ImportParti As New ImportParti
                ImportParti.Show()

            Case 6
                ' Asks for confirmation only when DsImport1 has unsaved changes. The default
                ' button is No, and answering No leaves everything as it was.
                If DsImport1.HasChanges Then
                    If MessageBox.Show("wirklich Alles verlassen ohne zu speichern?", "Import verlassen", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                    MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                End If

                ' CancelAsync only asks the background worker to stop. The reset carries on at
                ' once without waiting for the worker to finish.
                If BackgroundWorker1.IsBusy Then BackgroundWorker1.CancelAsync()

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                TipoImport = ""
                labCliForSiglaID.Text = ""
                ComboFornitore.SelectedIndex = -1
                Dim Tabella As String
                ' Clears these tables by name, so each name must exist in DsImport1.Tables.
                For Each Tabella In {"Modelli", "ArtDetail", "ArtGruppi", "Prezzi", "ArtMagaz", "ArtImage", "ImportColori",
                                     "ImportGruppi"}
                    DsImport1.Tables(Tabella).Clear()
                Next

                DataGridMod.CaptionText = ""
                DataGridArt.CaptionText = ""
                DataGridPrezzi.CaptionText = ""
                ListBoxImport.Items.Clear()
                ListViewImport.Items.Clear()
                DsImport1.ImportColori.Clear()
                DsImport1.ImportGruppi.Clear()
                DsPExchange1.Clear()
                GroupSostCaratteri.Visible = False
                butSostCarEnable.Enabled = False
                txbSostCar.Text = ""
                txbSostMis.Text = ""
                RadioArticoliNuovi.Checked = False
                RadioSoloPrezzi.Checked = False
                RadioSoloPrezziCodProprio.Checked = False

                If Not (ArrColori Is Nothing) Then ArrColori.Clear()
                If Not (ArrGruppi Is Nothing) Then ArrGruppi.Clear()
                ' Restores the two column widths held in DataGridBoolCol1W and DataGridTextCol2W.
                DataGridBoolColumn1.Width = DataGridBoolCol1W
                DataGridTextBoxColumn2.Width = DataGridTextCol2W

                ' Disables the form's controls, then turns six toolbar buttons back on, so after a
                ' reset only those toolbar actions are available.
                SetControlEnableState(False)
                ToolBarButton1.Enabled = True
                ToolBarButton2.Enabled = True
                ToolBarButton12.Enabled = True
                ToolBarButton3.Enabled = True
                ToolBarButton4.Enabled = True
                ToolBarButton5.Enabled = True
                GroupMisure.BackColor = BackColor
                PanelChkNewOldArt.Visible = False

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Indices 8 and 9 both run the same refresh, which reads the Pushed state of both
            ' toggle buttons and not only the clicked one.
            Case 8
                SetDataviewsRowStateFilter()

            Case 9
                SetDataviewsRowStateFilter()

            Case 10
                Dim XmlContent As New XmlContent
                ' The content dialog receives only TabMisure and all of DsPExchange1. Nothing is
                ' merged back from it.
                XmlContent.DsImport1.TabMisure.Merge(DsImport1.TabMisure)
                XmlContent.DsPExchange1.Merge(DsPExchange1)
                XmlContent.ShowDialog()

            Case 11

                ' When ToolBarButton11 is pushed, the list view and list box anchor to the top
                ' only and keep their height on resize, while DataGridColori stretches. Otherwise
                ' the lists stretch, and the colors grid, the button and the label stay pinned to
                ' the bottom.
                If ToolBarButton11.Pushed Then
                    ListViewImport.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                    ListBoxImport.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                    DataGridColori.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

                    butCreaColori.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                    labDataExportVersion.Anchor = AnchorStyles.Top Or AnchorStyles.Left

                Else
                    ListViewImport.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    ListBoxImport.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                    DataGridColori.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

                    butCreaColori.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                    labDataExportVersion.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left

                End If

            Case 12
                ' Index 12 reads ToolBarButton13 and shows or hides buttons 3, 4 and 5 together
                ' according to its Pushed state.
                If ToolBarButton13.Pushed Then

                    ToolBarButton3.Visible = True
                    ToolBarButton4.Visible = True
                    ToolBarButton5.Visible = True

                Else

                    ToolBarButton3.Visible = False
                    ToolBarButton4.Visible = False
                    ToolBarButton5.Visible = False

                End If

            Case 13
                CancellaAttribuzioni()

            Case 14
                AnteprimaImport()

            Case 15
                SalvaImpostazioni()

            Case 16

                ' Opens the help window modelessly and passes the form's VarCulture to it.
                Dim BvImportHelp As New BvImportHelp
                BvImportHelp.VarCulture = VarCulture
                BvImportHelp.Show()

        End Select

    End Sub


End Class
