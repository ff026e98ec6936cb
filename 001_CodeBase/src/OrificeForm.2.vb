Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form

End Class
