Imports DevExpress.XtraEditors

Partial Module ComponentData
    
#Region "Helper Routines"


#End Region

End Module
