Partial Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    Public WithEvents FRM_ValveDef As System.Windows.Forms.GroupBox
    Public WithEvents GRD_AddLossCosts As RENVEVIAGrid
    Public WithEvents LBL_CurrentAddLoss As System.Windows.Forms.Label
    Public WithEvents LBL_AddLossList As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents TAB_FittingsAndLosses As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents TAB_Flanges As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_Insulation As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents _FRM_TabFolder_6 As System.Windows.Forms.Panel
    Public WithEvents TAB_Operational As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
    Public WithEvents BTN_RenameScaleTable As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteScaleTable As System.Windows.Forms.Button
    Public WithEvents CMB_ScaleTableUnits As AFTComboBox
    Public WithEvents BTN_AddScaleTable As System.Windows.Forms.Button
    Public WithEvents GRD_ScaleTable As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditTableGrid As System.Windows.Forms.Button
    Public WithEvents LBL_Tables As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents LBL_TableUnits As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_7 As System.Windows.Forms.Panel
    Public WithEvents TAB_Tables As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents BTN_File As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree_Summary As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree_Summary As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode_Summary As System.Windows.Forms.Button
    Public WithEvents _FRM_TabFolder_8 As System.Windows.Forms.Panel
    Public WithEvents TAB_Summary As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LST_Summary As AFTListBox
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_Legend As System.Windows.Forms.Label
    Public WithEvents LBL_DBInternalColor As System.Windows.Forms.Label
    Public WithEvents LBL_DBExternalColor As System.Windows.Forms.Label
    Public WithEvents LBL_DBLocalUserColor As System.Windows.Forms.Label
End Class
