Imports DevExpress.XtraEditors

Partial Class Workspace_Layers_PipeJunction_UC
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents clr_JctColorHeader As ColorEdit
    Friend WithEvents clr_PipeColorHeader As ColorEdit
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents tbr_PipeThicknessHeader As TrackBarControl
    Friend WithEvents tbr_JctSizeHeader As TrackBarControl
    Friend WithEvents clh_txt_FilterJcts As DevExpress.XtraEditors.SearchControl
    Friend WithEvents clh_chk_AllJcts As CheckEdit
    Friend WithEvents clh_chk_AllPipes As CheckEdit
    Friend WithEvents clh_txt_FilterPipes As DevExpress.XtraEditors.SearchControl

    Friend WithEvents ToolStrip_PipesChecked As System.Windows.Forms.ToolStrip
    Friend WithEvents ts_ShowCheckedPipes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_ShowAllPipes As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_PipesChecked As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStrip_JctsChecked As System.Windows.Forms.ToolStrip
    Friend WithEvents tb_ShowCheckedJcts As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_ShowAllJcts As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_JctsChecked As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RenveviaPanel1 As AFTPanel
    Friend WithEvents lbl_JctSizeDefault As System.Windows.Forms.Label
    Friend WithEvents tbr_JctSizeDefault As DevExpress.XtraEditors.TrackBarControl
    Friend WithEvents lbl_PipeColorDefault As System.Windows.Forms.Label
    Friend WithEvents lbl_PipeThicknessDefault As System.Windows.Forms.Label
    Friend WithEvents tbr_PipeThicknessDefault As DevExpress.XtraEditors.TrackBarControl
    Friend WithEvents lbl_JctSizeDefaultValue As System.Windows.Forms.Label
    Friend WithEvents lbl_PipeThicknessDefaultValue As System.Windows.Forms.Label
    Friend WithEvents clr_PipeColorDefault As DevExpress.XtraEditors.ColorPickEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents chk_ShowOtherScenarioObjects As System.Windows.Forms.CheckBox
    Friend WithEvents tb_DefaultsJct As ToolStripDropDownButton
    Friend WithEvents tb_DefaultsPipe As ToolStripDropDownButton
    Friend WithEvents tb_DefaultsPipeUser As ToolStripMenuItem
    Friend WithEvents tb_DefaultsPipeRENVEVIA As ToolStripMenuItem
    Friend WithEvents tb_DefaultsJctUser As ToolStripMenuItem
    Friend WithEvents tb_DefaultsJctRENVEVIA As ToolStripMenuItem
    Friend WithEvents tb_DefaultsPipeLayer As ToolStripMenuItem
    Friend WithEvents tb_DefaultsJctLayer As ToolStripMenuItem
    Friend WithEvents btn_Defaults As AFTButtonSplit
    Friend WithEvents mDefaults As ContextMenuStrip
    Friend WithEvents m_DefaultsUser As ToolStripMenuItem
    Friend WithEvents m_DefaultsRENVEVIA As ToolStripMenuItem
    Friend WithEvents mPipeSelection As ContextMenuStrip
    Friend WithEvents mPipe_All As ToolStripMenuItem
    Friend WithEvents mPipe_None As ToolStripMenuItem
    Friend WithEvents mPipe_Invert As ToolStripMenuItem
End Class
