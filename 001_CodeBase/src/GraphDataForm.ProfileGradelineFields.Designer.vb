Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Public WithEvents lst_TransientJunctionsSelect As AFTListBox
    Public WithEvents btn_TransientJunctionsAddJunction As System.Windows.Forms.Button
    Public WithEvents btn_TransientJunctionsClearJunctions As System.Windows.Forms.Button
    Public WithEvents cmb_TransientJunctionsXUnits As AFTComboBox
    Public WithEvents cmb_TransientJunctionsYUnits As AFTComboBox
    Public WithEvents lbl_TransientJunctionsXUnits As System.Windows.Forms.Label
    Public WithEvents lbl_TransientJunctionsParameterY2 As System.Windows.Forms.Label
    Public WithEvents tab_TransientJct As DevExpress.XtraTab.XtraTabPage
    Public WithEvents chk_ProfileDesignAlerts As System.Windows.Forms.CheckBox
    Public WithEvents cmb_ProfileYUnits As AFTComboBox
    Public WithEvents cmb_ProfileXUnits As AFTComboBox
    Public WithEvents btn_ProfilePipesSelectList_Workspace As System.Windows.Forms.Button
    Public WithEvents btn_ProfilePipesSelectList_Invert As System.Windows.Forms.Button
    Public WithEvents btn_ProfilePipesSelectList_None As System.Windows.Forms.Button
    Public WithEvents btn_ProfilePipesSelectList_All As System.Windows.Forms.Button
    Public WithEvents btn_ProfilePipesSelectList_Special As System.Windows.Forms.Button
    Public WithEvents lbl_ProfileParameterY2 As System.Windows.Forms.Label
    Public WithEvents tab_Profile As DevExpress.XtraTab.XtraTabPage
    Public WithEvents chk_GradelineSteadyState As System.Windows.Forms.CheckBox
    Public WithEvents chklst_GradelineParameters As AFTCheckedListBox
    Public WithEvents btn_GradelineSelectList_Workspace As System.Windows.Forms.Button
    Public WithEvents btn_GradelineSelectList_Invert As System.Windows.Forms.Button
    Public WithEvents btn_GradelineSelectList_Special As System.Windows.Forms.Button
    Public WithEvents btn_GradelineSelectList_All As System.Windows.Forms.Button
    Public WithEvents btn_GradelineSelectList_None As System.Windows.Forms.Button
    Public WithEvents cmb_GradelineXUnits As AFTComboBox
    Public WithEvents cmb_GradelineYUnits As AFTComboBox
    Public WithEvents lbl_GradelineXUnits As System.Windows.Forms.Label
    Public WithEvents lbl_GradelineYUnits As System.Windows.Forms.Label
    Public WithEvents tab_Gradeline As DevExpress.XtraTab.XtraTabPage
    Public WithEvents btn_SolutionsComponentsSelectListSelected_Special As System.Windows.Forms.Button
    Public WithEvents btn_SolutionsComponentsSelectListSelected_All As System.Windows.Forms.Button
    Public WithEvents btn_SolutionsComponentsSelectListSelected_None As System.Windows.Forms.Button
    Public WithEvents btn_SolutionsComponentsSelectListSelected_Invert As System.Windows.Forms.Button
    Public WithEvents btn_SolutionsComponentsSelectListSelected_Workspace As System.Windows.Forms.Button
    Public WithEvents cmb_SolutionsXUnits As AFTComboBox
    Public WithEvents cmb_SolutionsYUnits As AFTComboBox
    Public WithEvents lbl_SolutionsXUnits As System.Windows.Forms.Label
    Public WithEvents lbl_SolutionsYUnits As System.Windows.Forms.Label
    Public WithEvents tab_Solutions As DevExpress.XtraTab.XtraTabPage
    Public WithEvents cmb_XTSYUnits As AFTComboBox
    Public WithEvents cmb_XTSXUnits As AFTComboBox
    Public WithEvents opt_XTSTimeRange_UserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents opt_XTSTimeRange_AllTimes As System.Windows.Forms.RadioButton
End Class
