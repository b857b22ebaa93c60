Partial Public Class PackageListForm
    Inherits System.Windows.Forms.Form

End Class
