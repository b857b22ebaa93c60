Partial Class OfferteForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridTextBoxColumn9 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn10 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn11 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn12 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn13 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn14 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn15 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn16 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn17 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents ToolStripButUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButCopia As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButIncolla As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButImporta As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButSpostaSu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButSpostaGiu As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelTestoDoc As System.Windows.Forms.Panel
    Friend WithEvents txbTestoDoc As System.Windows.Forms.TextBox
    Friend WithEvents ImageMagaz As System.Windows.Forms.ImageList
    Friend WithEvents DataGridImageCell1 As ControlsDorribex.DataGridImageCell
    Friend WithEvents ContextOfferte As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuEdita As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuCancella As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabVenditeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkSemaforoMagaz As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridTextBoxColumn18 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridBoolColumn1 As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents TabVettoriTableAdapter1 As Offerte.dsOfferteTableAdapters.TabVettoriTableAdapter
    Friend WithEvents TabVettoriBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ComboAgente As System.Windows.Forms.ComboBox
    Friend WithEvents ComboOperatore As System.Windows.Forms.ComboBox

    Public Structure BelvevikMessages
        Public ErrInOfferte As String
        Public ErrInOfferteDetail As String
        Public ErrInOfferteDetailCaption As String
        Public ConfirmRowDel As String
        Public ConfirmDoCDel As String
        Public ErrMaxIva As String
        Public ErrMaxConti As String
    End Structure
End Class
