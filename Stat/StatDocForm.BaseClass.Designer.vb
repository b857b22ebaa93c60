Partial Class StatDocForm
    Inherits System.Windows.Forms.Form

End Class
