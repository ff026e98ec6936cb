Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

End Class
