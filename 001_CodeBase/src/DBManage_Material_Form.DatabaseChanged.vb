Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form

    'indicates that the material database was changed




End Class
