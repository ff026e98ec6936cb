Partial Class ValveForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_CustomList As System.Windows.Forms.Label
End Class
