Partial Class PackageListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PackListIDDataGridViewTextBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents ColliDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents PesoDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents ConsegnaNoteDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents PortoDataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents SpedNomeDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents SpedIndDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents SpedCapDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents SpedLocDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents SpedProvDataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
End Class
