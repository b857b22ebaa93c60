' Routes the form's menu clicks and toolbar buttons to document actions: starting a cash sale,
' loading existing documents for editing, and opening print, label, statistics, closing and
' settings windows. Cash sale and edit both call ControlsShiftUp first, then set up the controls
' either from configuration or from the loaded data. The toolbar dispatch goes by button position,
' so reordering the buttons changes which action runs.
Imports Config
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CliForQuery
Imports ClientiFornitori

Partial Public Class BolleForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups the texts for error and confirmation messages into one value; nothing here fills or
    ''' reads its fields.
    ''' </summary>
    Public Structure BelvevikMessages
        Dim ErrInBolle As String
        Dim ErrInBolleDetail As String
        Dim ErrInBolleDetailCaption As String
        Dim ConfirmRowDel As String
        Dim ConfirmDoCDel As String
        Dim ErrMaxIva As String
        Dim ErrMaxConti As String
    End Structure

    ''' <summary>
    ''' Set True when MenuEdit starts loading documents, and set back to False there if no document
    ''' rows were loaded.
    ''' </summary>
    Private IsInEditMode As Boolean

    Friend WithEvents ComboListino As System.Windows.Forms.ComboBox

    Friend WithEvents ComboLingua As System.Windows.Forms.ComboBox

    Friend WithEvents ComboOperatore1 As System.Windows.Forms.ComboBox

    Private Sub MenuVenditaCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuVenditaCash.Click

        ' Presetting listino ab Konfig
        Cursor.Current = Cursors.WaitCursor

        Call ControlsShiftUp(True)

        ' The type ID is stored before SetTipoBollaFlag, and the error message below also shows
        ' it.
        TipoBollaID = "PRECASH"

        Call SetTipoBollaFlag(TipoBollaID)

        Dim CfgVal As String = Cfg.ReadCfg("ListinoCash")
        ' An empty ListinoCash setting leaves the price list as it is; if no item starts with the
        ' setting, FindString gives -1 and the combo is left with no selection.
        If CfgVal <> "" Then
            Me.ComboListino.SelectedIndex = Me.ComboListino.FindString(CfgVal)
        End If

        ' Selezione cliente dafault da Config
        If GetCliRow(CliCash, 0) Is Nothing = False Then
            ' Reached only when GetCliRow returns a row for CliCash.
            Call SetupControlsEnableState(False)

            Call SetupMainButState(False)

            Me.GroupCommessa.Enabled = True

            Dim UserName As String = Environment.UserName
            ' Matches the operator on at most 10 characters of the Windows user name: a
            ' 14-character name is cut to 10 and a 6-character one is kept whole, so Substring
            ' never runs past the end.
            Dim UserNameShort As String = UserName.Substring(0, Math.Min(10, UserName.Length))
            Me.ComboOperatore1.SelectedIndex = Me.ComboOperatore1.FindString(UserNameShort)

            Me.ComboLingua.SelectedIndex = Me.ComboLingua.FindString(VarCulture)

            Me.ComboListino.Focus()

        Else
            ' error cliente cash non trovato
            MsgBox(TipoBollaID & " nicht konfiguriert!", MsgBoxStyle.OkOnly)
        End If

    End Sub

    Private Sub MenuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEdit.Click

        Call ClearBolleTables(True)

        Call ControlsShiftUp(False)

        Me.IsInEditMode = True

        Me.daBolle.Fill(Me.DsBolle1.Bolle)

        ' salvare le info CliPool
        If Me.IsDistributor = True Or Me.QueryPoolCli = True Then
            Call LoadPoolCliInfo(Me.DsBolle1.Bolle)
            ' AcceptChanges marks the values written by LoadPoolCliInfo as unchanged, so they do
            ' not count as pending edits.
            DsBolle1.Bolle.AcceptChanges()
        End If

        If Me.DsBolle1.Bolle.Count > 0 Then

            ' Setup Controls
            Call SetupControlsBeginEdit()

            ' The date filter starts DocEditPeriodo days back, for example today minus 30 days for
            ' 30, before FilterChanged applies it.
            Me.DateTimeDa.Value = Now.AddDays(Me.DocEditPeriodo * -1)

            Call FilterChanged()

        Else
            ' No documents were loaded, so edit mode is dropped.
            Me.IsInEditMode = False
        End If

    End Sub

    Private Sub MenuStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStampa.Click

        Call ControlsShiftUp(False)

        Dim aFrm As New BolleStampa
        aFrm.Show()

    End Sub

    Private Sub MenuStampaEti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStampaEti.Click

        Dim EtiForm As New Global.StampaEtichette.StampaEtiForm
        EtiForm.DocumentoTipo = "Bolle"
        EtiForm.Show()

    End Sub

    Private Sub MenuTabVendite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTabVendite.Click

        ' Grafici Tippovendita
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        TabVend = New TabVendite.TabVenditeForm
        TabVend.ShowDialog()
        ' Dispose runs only after the modal window closes, because ShowDialog blocks until then.
        TabVend.Dispose()

    End Sub

    Private Sub MenuCloseBolle_Click(sender As System.Object, e As System.EventArgs) Handles MenuCloseBolle.Click

        Cursor.Current = Cursors.WaitCursor

        Dim BCFrm As New CloseBolle
        BCFrm.Show()

    End Sub

    Private Sub MenuImpostazioni_Click(ByVal sender As System.Object, e As System.EventArgs) Handles MenuImpostazioni.Click

        Cursor.Current = Cursors.WaitCursor
        Dim ImpostazioniForm As New Impostazioni.ImpostazioniForm
        ImpostazioniForm.TabControlName = "TabVendita"
        ImpostazioniForm.ShowDialog()

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' Index 3 and any index above 9 match no case, so nothing happens for them.
        Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 ' SALVA Documento
                Call Salva()

            Case 1 ' Edit
                Call Edita(sender, e)

            Case 2 ' Cancella
                Call Cancella(sender, e)

            Case 4 ' Annulla
                ' Commits the current binding edit before BolleDetail is checked for unsaved
                ' changes.
                bmTblMain.EndCurrentEdit()

                If Not Me.DsBolle1.BolleDetail.GetChanges Is Nothing Then

                    ' No is the default button, so pressing Enter keeps the edits and leaves
                    ' without ending edit mode.
                    If MessageBox.Show("Eingaben gehen verloren, fortfahren?!", "Dokumentänderungen", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                Call SetupControlsEndEdit()

            Case 5 ' Copy
                Call CopiaRighe()

            Case 6 ' Paste
                Call IncollaRighe()

            Case 7 ' Importazione Documenti Esistenti
                Call ImportaRigheDaAltriDocumenti()

            Case 8 ' Salire
                ' SpostaRiga gets -1 to move the row up and 1 to move it down.
                Call SpostaRiga(-1)

            Case 9 ' Scendere
                Call SpostaRiga(1)

        End Select


    End Sub


End Class
