Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form


#Region "Directory Management"




#End Region

End Class
