Partial Class NewTemplate
    Inherits System.Windows.Forms.UserControl

End Class
