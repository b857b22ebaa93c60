' Stand-in for the vendor's ControlsDorribex.DataGridImageCell: the image column of
' ControlsSimosoft.DataGridImageCell under the name most forms use (one form types its field as the
' ControlsSimosoft one and creates it as this one).
Namespace ControlsDorribex

    Public Class DataGridImageCell
        Inherits ControlsSimosoft.DataGridImageCell
    End Class

End Namespace
