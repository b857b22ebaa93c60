Partial Public Class OrdiniForm
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    Friend WithEvents MenuStampaEti As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNewOrdine As System.Windows.Forms.MenuItem
    Friend WithEvents MenuOrdineDaWebshop As System.Windows.Forms.MenuItem
    Friend WithEvents MenuNewMain As System.Windows.Forms.MenuItem
    Friend WithEvents daTabArtGruppi As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents MenuOrdFornitori As System.Windows.Forms.MenuItem
    Friend WithEvents labSconto As System.Windows.Forms.Label
    Friend WithEvents txbSconto As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents daOrdiniWeb As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ComboPoolCli As System.Windows.Forms.ComboBox
    Friend WithEvents labSpedCli As System.Windows.Forms.Label
    Friend WithEvents GroupDestinazione As System.Windows.Forms.GroupBox
    Friend WithEvents labSpedInd As System.Windows.Forms.Label
    Friend WithEvents labSpedLoc As System.Windows.Forms.Label
    Friend WithEvents txbSpedInd As System.Windows.Forms.TextBox
    Friend WithEvents txbSpedLoc As System.Windows.Forms.TextBox
    Friend WithEvents labSpedCap As System.Windows.Forms.Label
    Friend WithEvents txbSpedCap As System.Windows.Forms.TextBox
    Friend WithEvents labSpedProv As System.Windows.Forms.Label
    Friend WithEvents txbSpedProv As System.Windows.Forms.TextBox
    Friend WithEvents txbSpedNome As System.Windows.Forms.TextBox
    Friend WithEvents labSpedNome As System.Windows.Forms.Label
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daSelCliPool As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DataViewCliPool As System.Data.DataView
    Friend WithEvents MenuStatOrdini As System.Windows.Forms.MenuItem
    Friend WithEvents LinkLabCliente As System.Windows.Forms.LinkLabel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents SqlSelectCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents daTabAttribConti As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents MenuOrdineDaDitta As System.Windows.Forms.MenuItem
    Friend WithEvents txbDocNumero As System.Windows.Forms.TextBox
    Friend WithEvents labOrdineNumero As System.Windows.Forms.Label
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents butAnaSpedizione As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelTestoDoc As System.Windows.Forms.Panel
    Friend WithEvents txbTestoDoc As System.Windows.Forms.TextBox
    Friend WithEvents ContextDetail As System.Windows.Forms.ContextMenu
    Friend WithEvents GroupInsegna As System.Windows.Forms.GroupBox
    Friend WithEvents pibLogoInsegna As System.Windows.Forms.PictureBox
    Friend WithEvents ComboInsegnaLayout As System.Windows.Forms.ComboBox
    Friend WithEvents labSpedNaz As Label
    Friend WithEvents ComboSpedNaz As ComboBox
    Friend WithEvents labSpedEmail As Label
    Friend WithEvents txbSpedEmail As TextBox
    Friend WithEvents labSpedTel As Label
    Friend WithEvents txbSpedTel As TextBox
#End Region

End Class
