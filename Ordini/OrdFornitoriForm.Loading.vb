' Prepares the supplier order form: on load it reads settings, fills lookup tables, puts the
' controls in their idle state and attaches binding and dataset event handlers. The mode flags
' IsInEditMode, IsInEditInputMode and IsNewInputMode are shared state that
' SetupControlsEnableState, SetupControlsEndEdit and ClearOrdiniTables read or reset, so which
' groups end up enabled depends on the flag values at each call. When a supplier is picked,
' GetForRow fetches its row and InitForValues derives the language, the price list and the price
' formats from it. In the detail grid, CurrentCellChanged steers the cursor away from locked
' cells, and ChkCodiceReadOnly with SetDGDescColumnWidth resizes the description column for
' text-code rows.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Runtime.CompilerServices
Imports Config
Imports Stat
Imports System.Drawing.Printing
Imports ControlsDorribex
Imports ClientiFornitori
Imports Impostazioni
Imports GetPrezzi
Imports ShopDataUpdate
Imports EmailPdfDoc
Imports UpdateMagaz
Imports System.ComponentModel
Imports SelGenericDoc

Partial Public Class OrdFornitoriForm
	Inherits System.Windows.Forms.Form

#Region " Members "
	''' <summary>
	''' Index of the last detail grid column; the tooltip reads the stock quantity from it, and
	''' text-code rows jump to it.
	''' </summary>
	Private Const LASTDETAILCOL As Integer = 17
	Private GetP As GetPrezzi.GetPrezzi

	Private NoBild As String
	Private CliForLingua As String
	Private CliForListino As String
	Private FormatPrezzi As String
	Private FormatPrezziTot As String
	Private IsInEditMode As Boolean
	Private IsInEditInputMode As Boolean
	Private IsNewInputMode As Boolean
	Private CompoInAllMisure As Boolean
	Private OrdForDataUltimoOrd As String
	Private IsSelectNextFor As Boolean
	Private MagActive As Boolean
	''' <summary>
	''' LastCellColNbr and NextColNbr track the direction of cell movement in the detail grid:
	''' NextColNbr is 1 when moving right and -1 when moving left.
	''' </summary>
	Private LastCellColNbr As Integer
	Private NextColNbr As Integer
	''' <summary>
	''' Pixel amount by which SetDGDescColumnWidth lets the description column grow.
	''' </summary>
	Private Const CODTESTOSHIFT As Integer = 200
	Private ArtDescInitialWidth As Integer
	Private DGDetailInitialWidth As Integer
	''' <summary>
	''' -1 marks an ordinary detail row and 1 a text-code row; 0 makes SetDGDescColumnWidth leave
	''' the width untouched.
	''' </summary>
	Private IsCodTesto As Short
	''' <summary>
	''' Both periods are read from configuration as whole numbers and stay 0 when the setting is
	''' empty or not numeric.
	''' </summary>
	Private OrdEditPeriodo As Integer
	Private OrdForSelPeriodo As Integer

	''' <summary>
	''' Position manager of DataViewOrdiniFor, used to follow the selected order header.
	''' </summary>
	Private bmTblMain As BindingManagerBase
#End Region

#Region " Controls "
	Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
	Friend WithEvents labDocTipo As System.Windows.Forms.Label
	Friend WithEvents ComboPagamID As System.Windows.Forms.ComboBox
	Friend WithEvents labFornitore As System.Windows.Forms.Label
	Friend WithEvents DataGridOrdiniFor As System.Windows.Forms.DataGrid
	Friend WithEvents DataGridOrdiniForDetail As ControlsDorribex.BelvevikDataGrid
	Friend WithEvents GroupOptions As System.Windows.Forms.GroupBox
	Friend WithEvents DateTimeDa As System.Windows.Forms.DateTimePicker
	Friend WithEvents DateTimeA As System.Windows.Forms.DateTimePicker
	Friend WithEvents GroupOrdineFor As System.Windows.Forms.GroupBox
	Friend WithEvents GroupSelOrdiniCli As System.Windows.Forms.GroupBox
	Friend WithEvents labTotaleOrdine As System.Windows.Forms.Label
	Friend WithEvents SqlConn As System.Data.SqlClient.SqlConnection
	Friend WithEvents DsOrdini1 As dsOrdini
	Friend WithEvents DateTimeOrdCliDa As System.Windows.Forms.DateTimePicker
	Friend WithEvents DateTimeOrdCliA As System.Windows.Forms.DateTimePicker
	Friend WithEvents daOperatori As System.Data.SqlClient.SqlDataAdapter
	Friend WithEvents daTabPagamenti As System.Data.SqlClient.SqlDataAdapter
	Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
	Friend WithEvents daFornitori As System.Data.SqlClient.SqlDataAdapter
	Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
	Friend WithEvents DataViewOrdiniFor As System.Data.DataView
	Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
#End Region

	''' <summary>
	''' ReadConfiguration must run first, because the connection string and OrdForSelPeriodo are
	''' used further down.
	''' </summary>
	Private Sub OrdFornitoriForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		ReadConfiguration()
		' Designer widths are captured once so that SetDGDescColumnWidth can measure later growth
		' against them.
		ArtDescInitialWidth = DataGridTextBoxColumn6.Width
		DGDetailInitialWidth = DataGridOrdiniForDetail.Size.Width
		IsCodTesto = -1

		' Setting up ste widget initial view
		DateTimeDa.Value = #01/01/1980#
		' Ending the range at tomorrow makes it reach past the current moment, so orders dated
		' today are included.
		DateTimeA.Value = Date.Now.AddDays(1)

		' With OrdForSelPeriodo = 30 the client order selection starts 30 days ago; with 0 it
		' starts today.
		DateTimeOrdCliDa.Value = Date.Now.AddDays(OrdForSelPeriodo * -1)
		DateTimeOrdCliA.Value = Date.Now
		DataGridTextBoxColumn20.Format = "0.00 €"

		' The header view is browse only; rows are never added or deleted through the grid.
		DataViewOrdiniFor.AllowNew = False
		DataViewOrdiniFor.AllowDelete = False

		' set selection defaults
		RadioPosizAperte.Checked = True
		GetBelvevikMsg()
		LoadTables()

		' IsInEditMode is still False here, so every grid starts disabled and only the main menu
		' entries are usable.
		SetupControlsEnableState(False)
		SetupMainButState(True)

		' The manager is taken from the form's BindingContext for the same view the grid shows, so
		' moving in the grid raises PositionChanged.
		bmTblMain = Me.BindingContext(DataViewOrdiniFor)
		AddHandler bmTblMain.PositionChanged, AddressOf TblMain_PositionChanged

		AddHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanging, AddressOf TblDetail_ColumnChanging
		AddHandler DsOrdiniFor1.OrdiniForDetail.ColumnChanged, AddressOf TblDetail_ColumnChanged
		AddHandler DsOrdiniFor1.OrdiniForDetail.RowChanged, AddressOf TblDetail_RowChanged
		AddHandler DsOrdiniFor1.OrdiniForDetail.RowDeleted, AddressOf TblDetail_RowDeleted

		AddHandler DsOrdiniFor1.OrdiniFor.ColumnChanged, AddressOf TblMain_ColumnChanged
	End Sub

	Private Sub Form_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
		' Closing goes ahead only when Esci returns True.
		If Not Esci() Then e.Cancel = True
	End Sub

	Private Sub ReadConfiguration()
		Try
			' Both the folder prefix and the machine name must match before the development image
			' path is used; for example, with VarCulture "Ita" the file is No_ImageIta.jpg.
			If Environment.CurrentDirectory.StartsWith(Cfg.DevFolderPath) And Environment.MachineName = Cfg.DevMachineName Then
				NoBild = Cfg.BelvevikAppDataFolderPath & "\No_Image" & VarCulture & ".jpg"
			Else
				NoBild = IO.Path.Combine(Environment.CurrentDirectory, "No_Image" & VarCulture & ".jpg")
			End If

			' Any exception in this block skips the remaining settings, which keep their defaults,
			' and shows the message.
			SqlConn.ConnectionString = Cfg.ReadCfg("connection")

			MagActive = Cfg.ReadCfg("MagActive")
			If Not MagActive Then
				LinkSemaforoMagaz.Visible = False
				' A zero width hides the stock indicator column when stock management is off.
				DataGridImageCell1.Width = 0	' makes the column invisible
			End If

			Dim OrdEditPeriodoString As String = Cfg.ReadCfg("OrdEditPeriodo")

			If Not OrdEditPeriodoString = "" Then
				If IsNumeric(OrdEditPeriodoString) Then OrdEditPeriodo = Integer.Parse(OrdEditPeriodoString)
			End If

			Dim OrdForSelPeriodoString As String = Cfg.ReadCfg("OrdForSelPeriodo")

			If Not OrdForSelPeriodoString = "" Then
				If IsNumeric(OrdForSelPeriodoString) Then OrdForSelPeriodo = Integer.Parse(OrdForSelPeriodoString)
			End If

			CompoInAllMisure = CBool(Cfg.ReadCfg("CompoInAllMisure"))

			CheckOrdForEscludiTrasmessi.Checked = CBool(Cfg.ReadCfg("OrdForEscludiTrasmessi"))

			OrdForDataUltimoOrd = Cfg.ReadCfg("OrdForDataUltimoOrd")

			' The last-order-date option is only offered when a date is configured.
			If Not OrdForDataUltimoOrd = "" Then CheckOrdForDataUltimoOrd.Enabled = True

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub DataGridOrdiniForDetail_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridOrdiniForDetail.EnabledChanged
		' Whenever the detail grid is disabled, the document text panel is hidden and its link
		' follows the grid's enabled state.
		If DataGridOrdiniForDetail.Enabled = False Then PanelTestoDoc.Visible = False
		LinkTestoDoc.Enabled = DataGridOrdiniForDetail.Enabled
	End Sub

	Private Sub SetupControlsEnableState(ByVal State As Boolean)

		' ToolBarButton1 is always switched off here; only TblMain_ColumnChanged turns it back on
		' while in input mode.
		ToolBarButton1.Enabled = False

		GroupOrdineFor.Enabled = State
		GroupSelOrdiniCli.Enabled = State

		' In edit mode the detail grid follows State and client order selection is closed; during
		' input the header grid and options are also frozen, which keeps the user on the current
		' order.
		If IsInEditMode Then
			DataGridOrdiniForDetail.Enabled = State
			GroupSelOrdiniCli.Enabled = False
			If IsInEditInputMode Then
				DataGridOrdiniFor.Enabled = False
				GroupOptions.Enabled = False
			Else
				DataGridOrdiniFor.Enabled = True
				GroupOptions.Enabled = True
			End If
		Else
			DataGridOrdiniForDetail.Enabled = False
			DataGridOrdiniFor.Enabled = False
			GroupOptions.Enabled = False
			ToolBarButton2.Enabled = False
			ToolBarButton3.Enabled = False

			' IsSelectNextFor is a one-shot flag: it reopens client order selection once and is
			' then cleared.
			If IsSelectNextFor Then
				GroupSelOrdiniCli.Enabled = True
				IsSelectNextFor = False
			End If
		End If

		' setup datagrids BackColor
		If DataGridOrdiniFor.Enabled Then
			DataGridTableStyle2.ForeColor = System.Drawing.Color.Black
			DataGridTableStyle2.AlternatingBackColor = Color.FromArgb(255, 230, 255)
		Else
			DataGridTableStyle2.ForeColor = System.Drawing.Color.Gray
			DataGridTableStyle2.AlternatingBackColor = Color.White
		End If
	End Sub

	Private Sub SetupMainButState(ByVal State As Boolean)
		MenuNewOrdini.Enabled = State
		MenuEdit.Enabled = State
		' ToolBarButton4 is always the opposite of the two menu entries.
		ToolBarButton4.Enabled = Not State

		' While client order selection is open a new order cannot be started; this depends on
		' SetupControlsEnableState having set that group first.
		If GroupSelOrdiniCli.Enabled Then MenuNewOrdini.Enabled = False
	End Sub

	Private Sub SetComboDispMember(ByVal Lingua As String)
		' For example, "Ita" binds the payment combo to column DescIta.
		ComboPagamID.DisplayMember = "Desc" & Lingua
	End Sub

	Private Sub SetupControlsBeginEdit()
		SetupMainButState(False)
		SetupControlsEnableState(False)
		' Re-enables the grid's own scroll bars so the rows can still be scrolled while the grid
		' itself is disabled.
		SetScrollBarEnable(DataGridOrdiniFor)
		DataGridOrdiniFor.Focus()
	End Sub

	Private Sub SetupControlsEndEdit()
		'verifica se uscita da edit senza update in sessione di edit
		If IsInEditMode AndAlso IsInEditInputMode Then
			' uscita senza update in sessione di edit, cancella il singolo ordcli selezionato
			' senza cambiare lo stato di edit
			IsInEditInputMode = False
			' Leaves input for the single order but stays in edit mode; ClearOrdiniTables(False)
			' then reverts unsaved header edits and keeps the header list.
			SetupControlsBeginEdit()
			ClearOrdiniTables(False)
		Else
			' uscita globale da edit o da new ordine
			ClearOrdiniTables(True)
			SetupControlsEnableState(False)
			' A new order returns to client order selection; otherwise the main menu is enabled
			' again.
			If IsNewInputMode Then
				IsNewInputMode = False
				GroupSelOrdiniCli.Enabled = True
			Else
				SetupMainButState(True)
			End If
		End If
		CheckPrezziA1.Checked = False
		labFornitore.Text = ""
		DataGridOrdiniForDetail.CaptionText = ""
	End Sub

	Private Sub SetScrollBarEnable(ByVal aControl As System.Windows.Forms.Control)
		Dim c As System.Windows.Forms.Control
		' Only direct child controls are checked, which is where the DataGrid keeps its scroll
		' bars.
		For Each c In aControl.Controls
			If c.GetType Is GetType(VScrollBar) Or c.GetType Is GetType(HScrollBar) Then
				c.Enabled = True
			End If
		Next
	End Sub

	''' <summary>
	''' True empties every order table and leaves edit mode; False keeps the header rows but undoes
	''' their pending changes with RejectChanges.
	''' </summary>
	Private Sub ClearOrdiniTables(ByVal AllTbl As Boolean)
		DsOrdiniFor1.OrdiniForDetail.Clear()
		DsOrdiniFor1.Fornitori.Clear()
		If AllTbl Then
			DsOrdini1.SelArt.Clear()
			DsOrdiniFor1.OrdiniFor.Clear()
			IsInEditMode = False
			CheckPrezziA1.Checked = False

		Else
			DsOrdiniFor1.OrdiniFor.RejectChanges()
		End If
		labTotaleOrdine.Text = ""
	End Sub

	Private Sub LoadTables()
		'Fai il bind per prelevare i dati
		Try
			' The lookup fills share one open connection, which is closed in Finally even when a
			' fill fails.
			SqlConn.Open()
			daTabArtGruppi.Fill(DsOrdini1.TabArtGruppi)
			daOperatori.Fill(DsOrdini1.TabOperatori)
			daTabPagamenti.Fill(DsOrdini1.TabPagamenti)
		Catch ex As Exception
			MsgBox(ex.Message)
		Finally
			SqlConn.Close()
		End Try

		' Separate Try, so the text block combo is still filled when the lookup fills fail.
		Try
			' The blank first entry lets the user pick no text block.
			ComboSelBloccoTesto.Items.Add("")
			' The column name depends on the culture, for example DescDeu for "Deu".
			Dim sql As String = "SELECT Desc" + VarCulture + " FROM Modelli WHERE Tipo = N'790 blocco testo'"
			Dim SqlComm As New SqlCommand(sql, SqlConn)
			SqlConn.Open()

			Dim SqlRead = SqlComm.ExecuteReader()
			While SqlRead.Read
				ComboSelBloccoTesto.Items.Add(CType(SqlRead("Desc" + VarCulture), String))
			End While
			SqlRead.Close()
		Catch ex As Exception
			MsgBox(ex.Message)
		Finally
			SqlConn.Close()
		End Try

	End Sub

	Private Sub InitForValues(ByVal dr As DataRow)
		' The payment combo display member is only rebound when the supplier's language differs
		' from the previous one.
		If dr("Lingua") <> CliForLingua Then
			' selected cliente language changed
			CliForLingua = dr("Lingua")
			SetComboDispMember(CliForLingua)  ' change description language
		End If

		' setup supplier price list
		CliForListino = "COST"
		If dr("Listino") IsNot System.DBNull.Value Then
			CliForListino = dr("Listino")
		Else
			' outside edit mode warn that the COST listino is being used
			If Not IsInEditMode Then
				MessageBox.Show("Die Lieferantenpreisliste wurde nicht definiert:" & vbCrLf & _
								"die Lieferantenbestellung wird mit den 'COST' Preisen erstellt!", _
								"Ermittlung der Einkaufspreise", _
								MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End If

		' Any language other than Deu or Ita gets the English document title.
		Select Case CliForLingua
			Case "Deu"	' tedesco
				labDocTipo.Text = "Lieferantenbestellung"
			Case "Ita" ' italiano
				labDocTipo.Text = "Ordine fornitore"
			Case Else	' english
				labDocTipo.Text = "Supplier order"
		End Select

		' A new price object is built for each supplier, bound to that supplier's price list.
		GetP = New GetPrezzi.GetPrezzi()
		GetP.ConnStr = SqlConn.ConnectionString
		GetP.PrezziKeys.TabID = CliForListino
		GetP.DBType = "Sql"

		' setup price format for datagrid columns
		Dim Formato As String = GetP.FormatPrezzi()
		' Adds thousands grouping, for example "0.00" becomes "#,##0.00".
		FormatPrezziTot = "#,##" & Formato

		If Formato Is Nothing Then
			MsgBox("FormatPrezzi(InitCliValues) returns nothing!" & vbCrLf & "set to '0.00'")
			Formato = "0.00"
			FormatPrezziTot = "#,##" & Formato
		End If
		' Column 10 gets the format only up to the first space, for example "0.00 €" gives "0.00";
		' column 11 keeps the full format.
		Dim SpacePos As Integer = Formato.IndexOf(" "c)
		If SpacePos >= 0 Then
			DataGridTextBoxColumn10.Format = Formato.Substring(0, SpacePos)
		Else
			DataGridTextBoxColumn10.Format = Formato
		End If
		DataGridTextBoxColumn11.Format = Formato

		' setup supplier label
		Dim txt As String = dr("RagioneSoc")
		If dr("Localita") IsNot System.DBNull.Value Then
			txt &= " - " & dr("Localita")
		End If
		If dr("Telefono") IsNot System.DBNull.Value Then
			txt &= " - " & dr("Telefono")
		End If

		labFornitore.Text = txt
	End Sub

	Private Function GetForRow(ByVal CliForID As Integer) As DataRow
		' get Fornit row
		SqlSelectCommand7.Parameters(0).Value = CliForID
		daFornitori.Fill(DsOrdiniFor1.Fornitori)
		If DsOrdiniFor1.Fornitori.Rows.Count > 0 Then
			Return DsOrdiniFor1.Fornitori.Rows(0)
		Else
			Return Nothing
		End If
	End Function

	Private Sub SetupDataGridOrdiniForDetailCaption(ByVal RagioneSoc As String, ByVal Localita As String, ByVal Telefono As String)
		Dim prf As String = ""
		' Languages not listed here get no prefix.
		Select Case CliForLingua
			Case "Deu"
				prf = " Neue Bestellung"
			Case "Ita"
				prf = " nuovo ordine"
			Case "Eng"
				prf = "new order"
			Case "Esp"
				prf = "nuevo pedido"
			Case "Fra"
				prf = "nouvelle commande"
		End Select
		DataGridOrdiniForDetail.CaptionText = prf & RagioneSoc & Localita & Telefono
	End Sub

	Private Sub TblMain_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' run only when IsInEditMode, else ignore
		If IsInEditMode Then OnTblMainPostionChanged()
	End Sub

	Private Sub OnTblMainPostionChanged()
		If bmTblMain.Count > 0 Then
			Dim drv As DataRowView = bmTblMain.Current

			' The detail of the previous order is dropped when the selection moves; orders with
			' Evaso set keep ToolBarButton2 enabled but disable ToolBarButton3.
			DsOrdiniFor1.OrdiniForDetail.Clear()

			'verifica stato evaso
			If drv("Evaso") Then
				ToolBarButton2.Enabled = True
				ToolBarButton3.Enabled = False
			Else
				ToolBarButton2.Enabled = True
				ToolBarButton3.Enabled = True
			End If
		End If
	End Sub

	Private Sub TblMain_ColumnChanged(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs)
		' Any header change during input enables ToolBarButton1.
		If IsInEditInputMode Then
			ToolBarButton1.Enabled = True
		End If

	End Sub

	Private Sub ChkCodiceReadOnly(ByVal cc As Integer)
		Dim bmTbl As BindingManagerBase = Me.BindingContext(DataGridOrdiniForDetail.DataSource, DataGridOrdiniForDetail.DataMember)
		Dim CC1 As CodControl

		' The current detail row counts as ordinary unless its CodControl marks it as a text code.
		IsCodTesto = -1

		If bmTbl.Count > 0 Then
			Dim dr As DataRow = CType(bmTbl.Current, DataRowView).Row
			' set CodCliFor text indication
			If dr("CodControl") IsNot System.DBNull.Value Then
				CC1 = New CodControl(dr("CodControl"))
				If CC1.CodTesto Then IsCodTesto = 1
			End If
		End If
		SetDGDescColumnWidth()
	End Sub

	Private Sub SetDGDescColumnWidth()
		Dim CTSHIFT As Integer
		Dim XtraWidth As Integer

		' Example with ArtDescInitialWidth 150: if the grid grew by 80, a text-code row gets
		' 150+80+120=350 and an ordinary row 150+80=230. If it grew by 300, both rows get 350. So
		' a text-code row always gets 350, and an ordinary row grows by at most 200.
		If IsCodTesto = 0 Then Exit Sub

		XtraWidth = DataGridOrdiniForDetail.Size.Width - DGDetailInitialWidth
		XtraWidth = Math.Max(0, XtraWidth)
		CTSHIFT = CODTESTOSHIFT
		If IsCodTesto > 0 Then
			DataGridTextBoxColumn6.Width = ArtDescInitialWidth + Math.Min(XtraWidth, CTSHIFT) + Math.Max(CODTESTOSHIFT - XtraWidth, 0)
		Else
			DataGridTextBoxColumn6.Width = ArtDescInitialWidth + Math.Min(XtraWidth, CTSHIFT)
		End If
	End Sub

	Private Sub ToolTip_DataGridOrdiniForDetail(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridOrdiniForDetail.MouseMove

		Dim hti As DataGrid.HitTestInfo = DataGridOrdiniForDetail.HitTest(e.X, e.Y)
		Dim bm As BindingManagerBase = Me.BindingContext(DataGridOrdiniForDetail.DataSource, DataGridOrdiniForDetail.DataMember)
		Dim temp As String = ""
		Dim obj As Object

		' A tooltip appears only over column 7 when stock management is active; the Row check
		' leaves out the grid's empty new-row line.
		If hti.Type = DataGrid.HitTestType.Cell Then
			If hti.Row < bm.Count Then
				If MagActive Then
					If hti.Column = 7 Then
						obj = DataGridOrdiniForDetail.Item(hti.Row, LASTDETAILCOL)
						If Not obj Is System.DBNull.Value Then
							temp = "Lagermenge = " & obj.ToString
						Else
							temp = "keine Lagerdaten"
						End If
					End If
				End If
			End If
		End If
		If temp <> "" Then
			SetToolTipChanged(ToolTip1, DataGridOrdiniForDetail, temp)
			ToolTip1.Active = True
		Else
			ToolTip1.Active = False

		End If
	End Sub

	Private Sub SetToolTipChanged(ByVal MyToolTyp As ToolTip, ByVal g As System.Windows.Forms.Control, ByVal Msg As String)
		' The text is reassigned only when it changed, so the tooltip is not reset on every mouse
		' move.
		If String.Compare(MyToolTyp.GetToolTip(g), Msg) <> 0 Then
			MyToolTyp.SetToolTip(g, Msg)
		End If
	End Sub

	Private Sub CurrentCellChangedOrdiniDetail(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridOrdiniForDetail.CurrentCellChanged

		Dim dr As DataRow
		Dim drbmTbl As BindingManagerBase
		Dim CC As CodControl

		Dim currRow As Integer = DataGridOrdiniForDetail.CurrentCell.RowNumber
		Dim currCol As Integer = DataGridOrdiniForDetail.CurrentCell.ColumnNumber


		' Example: moving from column 3 to column 2 gives -1. Staying in the same column flips the
		' previous direction.
		Select Case LastCellColNbr
			Case Is > currCol
				NextColNbr = -1
			Case currCol
				If NextColNbr > 0 Then
					NextColNbr = -1
				Else
					NextColNbr = 1
				End If
			Case Is < currCol
				NextColNbr = 1
		End Select

		If DsOrdiniFor1.OrdiniForDetail.Count > 0 Then
			' blocca la cella descrizione per le righe spazzanti
			If (currCol = 1 Or currCol = 2) Then
				If Not DataGridOrdiniForDetail.Item(currRow, currCol) Is System.DBNull.Value Then
					If DataGridOrdiniForDetail.Item(currRow, currCol) = "-" Then
						DataGridOrdiniForDetail.CurrentCell = _
						New DataGridCell(DataGridOrdiniForDetail.CurrentCell.RowNumber,
						DataGridOrdiniForDetail.CurrentCell.ColumnNumber + NextColNbr)
						Exit Sub
					End If
				End If
			Else
				' Cells past column 2 can only be entered once columns 0, 1 and 2 are filled;
				' otherwise the cursor goes back to column 0.
				If currCol > 2 Then
					Dim obj0 As Object = DataGridOrdiniForDetail.Item(currRow, 0)
					Dim obj1 As Object = DataGridOrdiniForDetail.Item(currRow, 1)
					Dim obj2 As Object = DataGridOrdiniForDetail.Item(currRow, 2)

					If obj0 Is System.DBNull.Value OrElse obj1 Is System.DBNull.Value OrElse obj2 Is System.DBNull.Value Then
						' non permette il change column se nella prima colonna
						' del datagrid non c'è un codice articolo già selezionato
						' esempio: selezione della colonna taglia/ean13

						DataGridOrdiniForDetail.CurrentCell = New DataGridCell(DataGridOrdiniForDetail.CurrentCell.RowNumber, 0)
						Exit Sub
					End If
				End If
			End If
		End If

		drbmTbl = Me.BindingContext(DataGridOrdiniForDetail.DataSource, DataGridOrdiniForDetail.DataMember)
		' blocca la scrittura della seconda cella dopo il codice articolo / "-" se tessuto
		If drbmTbl.Count > 0 Then
			dr = CType(drbmTbl.Current, DataRowView).Row
			If Not dr("CodControl") Is System.DBNull.Value Then
				Dim CodControl As String = dr("CodControl")
				CC = New Config.CodControl(CodControl)
				' On text-code rows already attached to the table, columns from 4 onward are
				' skipped by jumping to the last column.
				If currCol >= 4 Then        ' first column after Cod art
					If CC.CodTesto Then
						If dr.RowState <> DataRowState.Detached Then
							DataGridOrdiniForDetail.CurrentCell = _
								New DataGridCell(DataGridOrdiniForDetail.CurrentCell.RowNumber, LASTDETAILCOL)
							Exit Sub
						End If
					End If
				End If
			End If
		End If

		' Updated only when no redirect happened, so the direction is computed from the cell the
		' user actually reached.
		LastCellColNbr = currCol

		ChkCodiceReadOnly(DataGridOrdiniForDetail.CurrentCell.ColumnNumber)
	End Sub

End Class
