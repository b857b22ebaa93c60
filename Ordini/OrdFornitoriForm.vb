' Holds part of an order form: its grid columns, SQL commands and adapters, menus and other
' controls, plus the setup of the user's language. CfgCulture reads the "culture" setting through
' Cfg, stores the raw name and a derived short key, and switches the thread's UI culture.
' GetBelvevikMsg then uses that key to overwrite the shared BelvevikMsg texts. So the two culture
' fields are empty until CfgCulture has run, and any German texts are set only after both calls
' have run in that order.
Imports System.Data.SqlClient

Partial Public Class OrdFornitoriForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause bind to these controls, and assigning a new
    ''' object to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents SqlSelectCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daSelArt As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand13 As SqlClient.SqlCommand
    Friend WithEvents CheckPrezziA1 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MenuNewOrdini As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn16 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn17 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    ''' <summary>
    ''' Holds the culture name exactly as read from the configuration and is passed straight to
    ''' CultureInfo, so it must be a name .NET accepts; an unknown name makes the constructor throw,
    ''' and Nothing throws ArgumentNullException.
    ''' </summary>
    Private LocCulture As String
    ''' <summary>
    ''' Key derived from LocCulture. GetBelvevikMsg matches it against "Deu" and "Ita", so other values
    ''' leave the messages as they are.
    ''' </summary>
    Private VarCulture As String
    ''' <summary>
    ''' Supplies both the "culture" entry and the mapping to the short key, so it must be assigned
    ''' before CfgCulture runs, otherwise the first call fails with NullReferenceException.
    ''' </summary>
    Private Cfg As Config.Config
    ''' <summary>
    ''' Shared message texts that GetBelvevikMsg may overwrite field by field; only the German case
    ''' assigns anything.
    ''' </summary>
    Private BelvevikMsg As BelvevikMessages
    Friend WithEvents MenuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuStampa As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ContextMenuOrdini As System.Windows.Forms.ContextMenu
    Friend WithEvents CheckFornitore As System.Windows.Forms.CheckBox
    Friend WithEvents DsOrdiniFor1 As dsOrdiniFor
    Friend WithEvents SqlSelectCommand5 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand6 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents MenuImpostazioni As System.Windows.Forms.MenuItem
    Friend WithEvents GroupSelPosiz As System.Windows.Forms.GroupBox
    Friend WithEvents RadioPosizAll As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPosizAperte As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents butNewSelOrdCli As System.Windows.Forms.Button
    Friend WithEvents CheckOrdForEscludiTrasmessi As System.Windows.Forms.CheckBox
    Friend WithEvents ListBoxFornitori As System.Windows.Forms.ListBox
    Friend WithEvents CheckOrdForDataUltimoOrd As System.Windows.Forms.CheckBox
    Friend WithEvents SqlSelectCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand9 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daOrdiniDetail As SqlClient.SqlDataAdapter
    Friend WithEvents DataGridTextBoxColumn21 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents PanelTestoDoc As System.Windows.Forms.Panel
    Friend WithEvents txbTestoDoc As System.Windows.Forms.TextBox
    Friend WithEvents LinkTestoDoc As System.Windows.Forms.LinkLabel
    Friend WithEvents labSelBloccoTesto As System.Windows.Forms.Label
    Friend WithEvents ComboSelBloccoTesto As System.Windows.Forms.ComboBox
    Friend WithEvents butSelBloccoTesto As System.Windows.Forms.Button
    Friend WithEvents LinkSemaforoMagaz As LinkLabel
    Friend WithEvents ImageMagaz As ImageList
    Friend WithEvents DataGridImageCell1 As ControlsSimosoft.DataGridImageCell
    Friend WithEvents DataGridTextBoxColumn22 As DataGridTextBoxColumn

    ''' <summary>
    ''' Fills BelvevikMsg with the texts for VarCulture, so CfgCulture must run first and BelvevikMsg must
    ''' already exist. Only "Deu" overwrites the texts; for "Ita" or any other value the fields keep
    ''' whatever they already hold.
    ''' </summary>
    Private Sub GetBelvevikMsg()
        ' The match is on the whole string, so any key other than the two cases, including
        ' Nothing, falls through with no change.
        Select Case VarCulture
            Case "Deu"
                BelvevikMsg.ErrInOrdini = "Fehler im Bestellungskopf"
                BelvevikMsg.ErrInOrdiniDetailCaption = "Fehler in den Bestellungszeilen"
                BelvevikMsg.ErrInOrdiniDetail = "die Fehlerzeile is durch einen roten Punkt gekennzeichnet!"
                BelvevikMsg.ConfirmRowDel = "lösche diese Zeile?"
                ' The "|" joins two texts in one string, so the code that shows it must split on
                ' that character; keep the separator when translating.
                BelvevikMsg.ConfirmDoCDel = "Wird der Löschvorgang bestätigt ?|löschen"
            Case "Ita"
        End Select
    End Sub

    ''' <summary>
    ''' Both culture fields depend on the "culture" entry, so this must run before GetBelvevikMsg and
    ''' before any localized text is loaded.
    ''' </summary>
    Private Sub CfgCulture()
        LocCulture = Cfg.ReadCfg("culture")
        ' Derived only from the stored name, so the name must be read first.
        VarCulture = Cfg.VarCulture(LocCulture)
        ' Only the UI culture of the current thread changes, so resource lookups for localized
        ' text follow it, while number and date formatting still use CurrentCulture and other
        ' threads keep their own setting. For a name such as "de-DE", a ResourceManager tries
        ' "de-DE", then "de", then the neutral resources.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(LocCulture)
    End Sub

End Class
