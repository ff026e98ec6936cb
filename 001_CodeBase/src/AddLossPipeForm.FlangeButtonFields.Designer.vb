Partial Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LBL_TotalK_Others As System.Windows.Forms.Label
    Public WithEvents LBL_TitleTotalK_Others As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_7 As System.Windows.Forms.Panel
    Public WithEvents TAB_Others As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents CHK_Flange_Other As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Flange_User As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Source_Flanges As System.Windows.Forms.GroupBox
    Public WithEvents OPT_GridCollapseToUsed_Flanges As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridShowAll_Flanges As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GridCollapseAll_Flanges As System.Windows.Forms.RadioButton
    Public WithEvents GRD_AddLoss_Flanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_TotalK_Flanges As System.Windows.Forms.Label
    Public WithEvents LBL_TitleTotalK_Flanges As System.Windows.Forms.Label
    Public WithEvents IMG_Component_Flanges As System.Windows.Forms.PictureBox
    Public WithEvents LBL_ItemInfo_Flanges As System.Windows.Forms.Label
    Public WithEvents LBL_ItemLossHeader_Flanges As System.Windows.Forms.Label
    Public WithEvents LBL_ItemLoss_Flanges As System.Windows.Forms.Label
    Public WithEvents LBL_LossK_Flanges As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_8 As System.Windows.Forms.Panel
    Public WithEvents TAB_Flanges As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Losses As C1.Win.C1Command.C1DockingTab
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents LBL_Abbreviations_CraneMillerIdelchik As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_C_I_M As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_AreaRatio_Deg As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_AR_Deg As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_Diam_PctOpen As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_D_Po As System.Windows.Forms.Label
    Public WithEvents LBL_Abbreviations_Title As System.Windows.Forms.Label
    Public WithEvents SHP_Outline As System.Windows.Forms.Panel
End Class
