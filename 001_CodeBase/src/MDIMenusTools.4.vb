Partial Public Class MDIMenusTools
    Inherits System.Windows.Forms.UserControl

End Class
