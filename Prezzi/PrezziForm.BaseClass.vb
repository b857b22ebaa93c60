Partial Public Class PrezziForm : Inherits System.Windows.Forms.Form

End Class
