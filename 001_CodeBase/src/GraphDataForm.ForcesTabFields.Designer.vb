Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lbl_ForcesXUnits As System.Windows.Forms.Label
    Public WithEvents lbl_ForcesYUnits As System.Windows.Forms.Label
    Public WithEvents tab_Forces As DevExpress.XtraTab.XtraTabPage
    Public WithEvents tab_Specs As DevExpress.XtraTab.XtraTabControl
End Class
