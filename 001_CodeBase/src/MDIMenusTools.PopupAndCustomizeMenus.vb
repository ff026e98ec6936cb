#Region "Imports"

Imports System.IO
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1List
Imports C1.Win.C1Command
Imports System.Reflection

#End Region

Partial Public Class MDI_Form

    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(MDI_Form))
        '
        'ts_Edit
        '
        Me.ts_Edit.Text = "&Edit"
        Me.ts_Edit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_Undolink
        '
        Me.tb_Edit_Undolink.Command = Me.tb_Edit_Undo
        '
        'tb_Edit_Cutlink
        '
        Me.tb_Edit_Cutlink.Command = Me.tb_Edit_Cut
        Me.tb_Edit_Cutlink.Delimiter = True
        Me.tb_Edit_Cutlink.SortOrder = 1
        '
        'tb_Edit_Copylink
        '
        Me.tb_Edit_Copylink.Command = Me.tb_Edit_Copy
        Me.tb_Edit_Copylink.SortOrder = 2
        '
        'tb_Edit_CopyDatalink
        '
        Me.tb_Edit_CopyDatalink.Command = Me.tb_Edit_CopyData
        Me.tb_Edit_CopyDatalink.SortOrder = 3
        '
        'tb_Edit_CopyGraphicslink
        '
        Me.tb_Edit_CopyGraphicslink.Command = Me.tb_Edit_CopyGraphics
        Me.tb_Edit_CopyGraphicslink.SortOrder = 4
        '
        'tb_Edit_CopyGraphics
        '
        Me.tb_Edit_CopyGraphics.Name = "tb_Edit_CopyGraphics"
        Me.tb_Edit_CopyGraphics.Text = "Copy Grap&hics..."
        Me.tb_Edit_CopyGraphics.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_Pastelink
        '
        Me.tb_Edit_Pastelink.Command = Me.tb_Edit_Paste
        Me.tb_Edit_Pastelink.SortOrder = 5
        '
        'tb_Edit_Deletelink
        '
        Me.tb_Edit_Deletelink.Command = Me.tb_Edit_Delete
        Me.tb_Edit_Deletelink.SortOrder = 6
        '
        'tb_Edit_Duplicatelink
        '
        Me.tb_Edit_Duplicatelink.Command = Me.tb_Edit_Duplicate
        Me.tb_Edit_Duplicatelink.SortOrder = 7
        '
        'tb_Edit_DuplicateSpeciallink
        '
        Me.tb_Edit_DuplicateSpeciallink.Command = Me.tb_Edit_DuplicateSpecial
        Me.tb_Edit_DuplicateSpeciallink.SortOrder = 8
        '
        'tb_Edit_DuplicateSpecial
        '
        Me.tb_Edit_DuplicateSpecial.Name = "tb_Edit_DuplicateSpecial"
        Me.tb_Edit_DuplicateSpecial.Text = "Duplicat&e Special..."
        Me.tb_Edit_DuplicateSpecial.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_CreateAnnotationlink
        '
        Me.tb_Edit_CreateAnnotationlink.Command = Me.tb_Edit_CreateAnnotation
        Me.tb_Edit_CreateAnnotationlink.SortOrder = 9
        '
        'tb_Edit_SelectAlllink
        '
        Me.tb_Edit_SelectAlllink.Command = Me.tb_Edit_SelectAll
        Me.tb_Edit_SelectAlllink.Delimiter = True
        Me.tb_Edit_SelectAlllink.SortOrder = 10
        '
        'tb_Edit_SelectAll
        '
        Me.tb_Edit_SelectAll.Name = "tb_Edit_SelectAll"
        Me.tb_Edit_SelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.tb_Edit_SelectAll.Text = "Select &All"
        Me.tb_Edit_SelectAll.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_SelectLastSelectionlink
        '
        Me.tb_Edit_SelectLastSelectionlink.Command = Me.tb_Edit_SelectLastSelection
        Me.tb_Edit_SelectLastSelectionlink.SortOrder = 11
        '
        'tb_Edit_SelectLastSelection
        '
        Me.tb_Edit_SelectLastSelection.Name = "tb_Edit_SelectLastSelection"
        Me.tb_Edit_SelectLastSelection.Shortcut = System.Windows.Forms.Shortcut.F12
        Me.tb_Edit_SelectLastSelection.Text = "Select Last Selection"
        Me.tb_Edit_SelectLastSelection.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_SelectSpeciallink
        '
        Me.tb_Edit_SelectSpeciallink.Command = Me.tb_Edit_SelectSpecial
        Me.tb_Edit_SelectSpeciallink.SortOrder = 12
        '
        'tb_Edit_SelectFlowPathlink
        '
        Me.tb_Edit_SelectFlowPathlink.Command = Me.ts_sm_Edit_Flow_Path
        Me.tb_Edit_SelectFlowPathlink.SortOrder = 13
        '
        'tb_Edit_SelectLinkedPipeslink
        '
        Me.tb_Edit_SelectLinkedPipeslink.Command = Me.tb_Edit_SelectLinkedPipes
        Me.tb_Edit_SelectLinkedPipeslink.SortOrder = 14
        '
        'tb_Edit_CustomIconLink
        '
        Me.tb_Edit_CustomIconLink.Command = Me.tb_Edit_CustomIcon
        Me.tb_Edit_CustomIconLink.SortOrder = 15
        Me.tb_Edit_CustomIconLink.Text = "Customi&ze Icon..."
        '
        'tb_Edit_specialconditionslink
        '
        Me.tb_Edit_specialconditionslink.Command = Me.tb_Edit_specialconditions
        Me.tb_Edit_specialconditionslink.Delimiter = True
        Me.tb_Edit_specialconditionslink.SortOrder = 16
        '
        'tb_Edit_Groupslink
        '
        Me.tb_Edit_Groupslink.Command = Me.ts_sm_Edit_Groups
        Me.tb_Edit_Groupslink.SortOrder = 17
        '
        'tb_Edit_Renumberlink
        '
        Me.tb_Edit_Renumberlink.Command = Me.ts_sm_Renumber
        Me.tb_Edit_Renumberlink.SortOrder = 18
        '
        'tb_Edit_GlobalPipeEditlink
        '
        Me.tb_Edit_GlobalPipeEditlink.Command = Me.tb_Edit_GlobalPipeEdit
        Me.tb_Edit_GlobalPipeEditlink.Delimiter = True
        Me.tb_Edit_GlobalPipeEditlink.SortOrder = 19
        '
        'tb_Edit_GlobalPipeEdit
        '
        Me.tb_Edit_GlobalPipeEdit.Name = "tb_Edit_GlobalPipeEdit"
        Me.tb_Edit_GlobalPipeEdit.Text = "&Global Pipe Edit..."
        Me.tb_Edit_GlobalPipeEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_GlobalJunctionEditlink
        '
        Me.tb_Edit_GlobalJunctionEditlink.Command = Me.ts_sm_Edit_Global_Junction
        Me.tb_Edit_GlobalJunctionEditlink.SortOrder = 20
        '
        'tb_Edit_TransferResultsToInitiallink
        '
        Me.tb_Edit_TransferResultsToInitiallink.Command = Me.tb_Edit_TransferResultsToInitial
        Me.tb_Edit_TransferResultsToInitiallink.SortOrder = 21
        '
        'tb_Edit_clearlink
        '
        Me.tb_Edit_clearlink.Command = Me.tb_Edit_clear
        Me.tb_Edit_clearlink.Delimiter = True
        Me.tb_Edit_clearlink.SortOrder = 22
        '
        'tb_Edit_SelectFlowPath
        '
        Me.tb_Edit_SelectFlowPath.Name = "tb_Edit_SelectFlowPath"
        Me.tb_Edit_SelectFlowPath.Text = "Select Flo&w Path"
        Me.tb_Edit_SelectFlowPath.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_Groups
        '
        Me.tb_Edit_Groups.Name = "tb_Edit_Groups"
        Me.tb_Edit_Groups.Text = "G&roups"
        Me.tb_Edit_Groups.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_Renumber
        '
        Me.tb_Edit_Renumber.Name = "tb_Edit_Renumber"
        Me.tb_Edit_Renumber.Text = "Renum&ber"
        Me.tb_Edit_Renumber.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit_GlobalJunctionEdit
        '
        Me.tb_Edit_GlobalJunctionEdit.Name = "tb_Edit_GlobalJunctionEdit"
        Me.tb_Edit_GlobalJunctionEdit.Text = "Global &Junction Edit"
        Me.tb_Edit_GlobalJunctionEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_Delete
        '
        Me.tb_P_Delete.Image = My.Resources.Resources.ti_tb_P_Delete
        Me.tb_P_Delete.Name = "tb_P_Delete"
        Me.tb_P_Delete.Text = "&Delete"
        Me.tb_P_Delete.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_Duplicate
        '
        Me.tb_P_Duplicate.Image = My.Resources.Resources.ti_tb_P_Duplicate
        Me.tb_P_Duplicate.Name = "tb_P_Duplicate"
        Me.tb_P_Duplicate.Text = "Dupl&icate"
        Me.tb_P_Duplicate.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_AddRemoveSegment
        '
        Me.tb_P_AddRemoveSegment.Image = My.Resources.Resources.ti_tb_P_AddRemoveSegment
        Me.tb_P_AddRemoveSegment.Name = "tb_P_AddRemoveSegment"
        Me.tb_P_AddRemoveSegment.Text = "Add/Remove Segment"
        Me.tb_P_AddRemoveSegment.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_ScenarioManager
        '
        Me.tb_P_ScenarioManager.Image = My.Resources.Resources.ti_tb_P_ScenarioManager
        Me.tb_P_ScenarioManager.Name = "tb_P_ScenarioManager"
        Me.tb_P_ScenarioManager.Text = "Scenario &Manager..."
        Me.tb_P_ScenarioManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_SelectSpecial
        '
        Me.tb_P_SelectSpecial.Image = My.Resources.Resources.ti_tb_P_SelectSpecial
        Me.tb_P_SelectSpecial.Name = "tb_P_SelectSpecial"
        Me.tb_P_SelectSpecial.Text = "&Select Special..."
        Me.tb_P_SelectSpecial.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Workspace_Paste
        '
        Me.tb_Workspace_Paste.Image = My.Resources.Resources.aft16_Paste
        Me.tb_Workspace_Paste.Name = "tb_Workspace_Paste"
        Me.tb_Workspace_Paste.Text = "&Paste"
        '
        'ts_P_Edit_Flow_Path
        '
        Me.ts_P_Edit_Flow_Path.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_P_SFP_PipesOnlyLink, Me.tb_P_SFP_JunctionsOnlylink, Me.tb_P_SFP_AllObjectsExcludingLink, Me.tb_P_SFP_AllObjectsIncludingLink})
        Me.ts_P_Edit_Flow_Path.HideNonRecentLinks = False
        Me.ts_P_Edit_Flow_Path.Image = My.Resources.Resources.ti_tb_Workspace_SelectFlowPath
        Me.ts_P_Edit_Flow_Path.Name = "ts_P_Edit_Flow_Path"
        Me.ts_P_Edit_Flow_Path.ShowToolTips = True
        Me.ts_P_Edit_Flow_Path.Text = "Select Flo&w Path"
        Me.ts_P_Edit_Flow_Path.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_SFP_PipesOnlyLink
        '
        Me.tb_P_SFP_PipesOnlyLink.Command = Me.tb_Edit_SFP_PipesOnly
        '
        'tb_P_SFP_JunctionsOnlylink
        '
        Me.tb_P_SFP_JunctionsOnlylink.Command = Me.tb_Edit_SFP_JunctionsOnly
        Me.tb_P_SFP_JunctionsOnlylink.SortOrder = 1
        '
        'tb_P_SFP_AllObjectsExcludingLink
        '
        Me.tb_P_SFP_AllObjectsExcludingLink.Command = Me.tb_Edit_SFP_AllObjectsExcluding
        Me.tb_P_SFP_AllObjectsExcludingLink.SortOrder = 2
        '
        'tb_P_SFP_AllObjectsIncludingLink
        '
        Me.tb_P_SFP_AllObjectsIncludingLink.Command = Me.tb_Edit_SFP_AllObjectsIncluding
        Me.tb_P_SFP_AllObjectsIncludingLink.SortOrder = 3
        '
        'ts_P_Arrange_Segments
        '
        Me.ts_P_Arrange_Segments.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_ONE, Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE, Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_MULTI, Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE, Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ALL})
        Me.ts_P_Arrange_Segments.HideNonRecentLinks = False
        Me.ts_P_Arrange_Segments.Image = My.Resources.Resources.ti_tb_Workspace_AddRemoveSegment
        Me.ts_P_Arrange_Segments.Name = "ts_P_Arrange_Segments"
        Me.ts_P_Arrange_Segments.ShowToolTips = True
        Me.ts_P_Arrange_Segments.Text = "Add/Remove &Segments"
        Me.ts_P_Arrange_Segments.UserData = "1"
        Me.ts_P_Arrange_Segments.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'TB_P_ARRANGE_SEGMENTPIPE_ADD_ONE
        '
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_ONE.Command = Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE
        '
        'TB_P_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE
        '
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.Command = Me.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.SortOrder = 1
        '
        'TB_P_ARRANGE_SEGMENTPIPE_ADD_MULTI
        '
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_MULTI.Command = Me.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_MULTI.SortOrder = 2
        '
        'TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE
        '
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Command = Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Delimiter = True
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE.SortOrder = 3
        '
        'TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ALL
        '
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Command = Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ALL.SortOrder = 4
        '
        'tb_P_CustomIcon
        '
        Me.tb_P_CustomIcon.Image = My.Resources.Resources.aft16_Activity_Go_To_Selected
        Me.tb_P_CustomIcon.Name = "tb_P_CustomIcon"
        Me.tb_P_CustomIcon.Text = "Customize Icon..."
        '
        'ts_Popup
        '
        Me.ts_Popup.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_P_CutLink, Me.tb_P_CopyLink, Me.tb_P_Duplicatelink, Me.tb_P_Paste, Me.tb_P_Deletelink, Me.tb_P_SelectAlllink, Me.tb_P_SelectSpeciallink, Me.tb_P_SelectFlowPathlink, Me.tb_P_Alignlink, Me.tb_P_Zoomlink, Me.tb_P_AddRemoveSegmentlink, Me.tb_P_CustomIconLink})
        Me.ts_Popup.HideNonRecentLinks = False
        Me.ts_Popup.Name = "ts_Popup"
        Me.ts_Popup.ShowToolTips = True
        Me.ts_Popup.Text = "Workspace Popup"
        Me.ts_Popup.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_CutLink
        '
        Me.tb_P_CutLink.Command = Me.tb_Edit_Cut
        '
        'tb_P_CopyLink
        '
        Me.tb_P_CopyLink.Command = Me.tb_Edit_Copy
        Me.tb_P_CopyLink.SortOrder = 1
        '
        'tb_P_Duplicatelink
        '
        Me.tb_P_Duplicatelink.Command = Me.tb_P_Duplicate
        Me.tb_P_Duplicatelink.SortOrder = 2
        '
        'tb_P_Paste
        '
        Me.tb_P_Paste.Command = Me.tb_Workspace_Paste
        Me.tb_P_Paste.SortOrder = 3
        '
        'tb_P_Deletelink
        '
        Me.tb_P_Deletelink.Command = Me.tb_Edit_Delete
        Me.tb_P_Deletelink.SortOrder = 4
        '
        'tb_P_SelectAlllink
        '
        Me.tb_P_SelectAlllink.Command = Me.tb_Edit_SelectAll
        Me.tb_P_SelectAlllink.Delimiter = True
        Me.tb_P_SelectAlllink.SortOrder = 5
        '
        'tb_P_SelectSpeciallink
        '
        Me.tb_P_SelectSpeciallink.Command = Me.tb_Edit_SelectSpecial
        Me.tb_P_SelectSpeciallink.SortOrder = 6
        '
        'tb_P_SelectFlowPathlink
        '
        Me.tb_P_SelectFlowPathlink.Command = Me.ts_P_Edit_Flow_Path
        Me.tb_P_SelectFlowPathlink.SortOrder = 7
        '
        'tb_P_Alignlink
        '
        Me.tb_P_Alignlink.Command = Me.ts_P_Arrange_Objects
        Me.tb_P_Alignlink.SortOrder = 8
        '
        'ts_P_Arrange_Objects
        '
        Me.ts_P_Arrange_Objects.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.ts_P_Arrange_Align_Both, Me.ts_P_Arrange_Align_Junctions, Me.ts_P_Arrange_Align_Pipes})
        Me.ts_P_Arrange_Objects.HideNonRecentLinks = False
        Me.ts_P_Arrange_Objects.Name = "ts_P_Arrange_Objects"
        Me.ts_P_Arrange_Objects.ShowToolTips = True
        Me.ts_P_Arrange_Objects.Text = "&Align"
        Me.ts_P_Arrange_Objects.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'ts_P_Arrange_Align_Both
        '
        Me.ts_P_Arrange_Align_Both.Command = Me.ts_Arrange_Align_Both
        '
        'ts_P_Arrange_Align_Junctions
        '
        Me.ts_P_Arrange_Align_Junctions.Command = Me.ts_Arrange_Align_Junctions
        Me.ts_P_Arrange_Align_Junctions.SortOrder = 1
        '
        'ts_P_Arrange_Align_Pipes
        '
        Me.ts_P_Arrange_Align_Pipes.Command = Me.ts_Arrange_Align_Pipes
        Me.ts_P_Arrange_Align_Pipes.SortOrder = 2
        '
        'tb_P_Zoomlink
        '
        Me.tb_P_Zoomlink.Command = Me.ts_sm_View_Zoom
        Me.tb_P_Zoomlink.SortOrder = 9
        '
        'tb_P_AddRemoveSegmentlink
        '
        Me.tb_P_AddRemoveSegmentlink.Command = Me.ts_P_Arrange_Segments
        Me.tb_P_AddRemoveSegmentlink.Delimiter = True
        Me.tb_P_AddRemoveSegmentlink.SortOrder = 10
        '
        'tb_P_CustomIconLink
        '
        Me.tb_P_CustomIconLink.Command = Me.tb_P_CustomIcon
        Me.tb_P_CustomIconLink.SortOrder = 11
        '
        'tb_P_SelectAll
        '
        Me.tb_P_SelectAll.Name = "tb_P_SelectAll"
        Me.tb_P_SelectAll.Text = "Select &All"
        Me.tb_P_SelectAll.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_Align
        '
        Me.tb_P_Align.Name = "tb_P_Align"
        Me.tb_P_Align.Text = "&Align"
        Me.tb_P_Align.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_Zoom
        '
        Me.tb_P_Zoom.Name = "tb_P_Zoom"
        Me.tb_P_Zoom.Text = "&Zoom"
        Me.tb_P_Zoom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_P_SelectFlowPath
        '
        Me.tb_P_SelectFlowPath.Name = "tb_P_SelectFlowPath"
        Me.tb_P_SelectFlowPath.Text = "Select Flo&w Path"
        Me.tb_P_SelectFlowPath.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'ts_Customize
        '
        Me.ts_Customize.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.CustomizeToolStripMenuItemlink})
        Me.ts_Customize.HideNonRecentLinks = False
        Me.ts_Customize.Name = "ts_Customize"
        Me.ts_Customize.ShowToolTips = True
        Me.ts_Customize.Text = "Customize"
        Me.ts_Customize.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'CustomizeToolStripMenuItemlink
        '
        Me.CustomizeToolStripMenuItemlink.Command = Me.CustomizeToolStripMenuItem
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Text = "Customize..."
        Me.CustomizeToolStripMenuItem.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Workspace_Undo
        '
        Me.tb_Workspace_Undo.Image = My.Resources.Resources.aft16_Undo
        Me.tb_Workspace_Undo.Name = "tb_Workspace_Undo"
        Me.tb_Workspace_Undo.Text = "&Undo"
        '
        'tb_Workspace_Cut
        '
        Me.tb_Workspace_Cut.Image = My.Resources.Resources.aft16_Cut
        Me.tb_Workspace_Cut.Name = "tb_Workspace_Cut"
        Me.tb_Workspace_Cut.Text = "Cu&t"
        '
        'tb_Workspace_Copy
        '
        Me.tb_Workspace_Copy.Image = My.Resources.Resources.aft16_Copy
        Me.tb_Workspace_Copy.Name = "tb_Workspace_Copy"
        Me.tb_Workspace_Copy.Text = "&Copy"
        '
        'tb_Workspace_Duplicate
        '
        Me.tb_Workspace_Duplicate.Image = My.Resources.Resources.aft16_dupe
        Me.tb_Workspace_Duplicate.Name = "tb_Workspace_Duplicate"
        Me.tb_Workspace_Duplicate.Text = "Dupl&icate"
        '
        'tb_Workspace_Delete
        '
        Me.tb_Workspace_Delete.Image = My.Resources.Resources.aft16_Delete
        Me.tb_Workspace_Delete.Name = "tb_Workspace_Delete"
        Me.tb_Workspace_Delete.Text = "&Delete"
        '
        'tb_Workspace_Find
        '
        Me.tb_Workspace_Find.Image = My.Resources.Resources.aft16_Search
        Me.tb_Workspace_Find.Name = "tb_Workspace_Find"
        Me.tb_Workspace_Find.Text = "&Find..."
        '
        'tb_Workspace_Reverse
        '
        Me.tb_Workspace_Reverse.Image = My.Resources.Resources.aft16_reverse
        Me.tb_Workspace_Reverse.Name = "tb_Workspace_Reverse"
        Me.tb_Workspace_Reverse.Text = "Reverse Pipe &Direction"
        '
        'tb_Workspace_RotateIconsLeft
        '
        Me.tb_Workspace_RotateIconsLeft.Image = My.Resources.Resources.aft16_RotateIconsLeft
        Me.tb_Workspace_RotateIconsLeft.Name = "tb_Workspace_RotateIconsLeft"
        Me.tb_Workspace_RotateIconsLeft.Text = "Rotate Icons &Left"
        '
        'tb_Workspace_RotateIconsRight
        '
        Me.tb_Workspace_RotateIconsRight.Image = My.Resources.Resources.aft16_RotateIconsRight
        Me.tb_Workspace_RotateIconsRight.Name = "tb_Workspace_RotateIconsRight"
        Me.tb_Workspace_RotateIconsRight.Text = "Rotate Icons &Right"
        '
        'tb_Workspace_lock
        '
        Me.tb_Workspace_lock.Image = My.Resources.Resources.aft16_lock
        Me.tb_Workspace_lock.Name = "tb_Workspace_lock"
        Me.tb_Workspace_lock.Text = "Loc&k Object"
        '
        'tb_Workspace_LastView
        '
        Me.tb_Workspace_LastView.Image = My.Resources.Resources.aft16_Search_Previous
        Me.tb_Workspace_LastView.Name = "tb_Workspace_LastView"
        Me.tb_Workspace_LastView.Text = "Last &View"
        '
        'TB_ZOOMHEADER_WS
        '
        Me.TB_ZOOMHEADER_WS.Name = "TB_ZOOMHEADER_WS"
        Me.TB_ZOOMHEADER_WS.Text = "100%"
        '
        'TB_ZOOMWS
        '
        Me.TB_ZOOMWS.Name = "TB_ZOOMWS"
        Me.TB_ZOOMWS.Text = "100%"
        Me.TB_ZOOMWS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Workspace_ZoomIn
        '
        Me.tb_Workspace_ZoomIn.Image = My.Resources.Resources.ti_tb_Workspace_ZoomIn
        Me.tb_Workspace_ZoomIn.Name = "tb_Workspace_ZoomIn"
        Me.tb_Workspace_ZoomIn.Text = "Zoom &In"
        '
        'tb_Workspace_ZoomOut
        '
        Me.tb_Workspace_ZoomOut.Image = My.Resources.Resources.ti_tb_Workspace_ZoomOut
        Me.tb_Workspace_ZoomOut.Name = "tb_Workspace_ZoomOut"
        Me.tb_Workspace_ZoomOut.Text = "Zoom &Out"
        '
        'TB_ZOOM100
        '
        Me.TB_ZOOM100.Image = My.Resources.Resources.ti_TB_ZOOM100
        Me.TB_ZOOM100.Name = "TB_ZOOM100"
        Me.TB_ZOOM100.Text = "Zoom 100"
        '
        'TB_OPENSPEC
        '
        Me.TB_OPENSPEC.Image = My.Resources.Resources.aft16_Form_New
        Me.TB_OPENSPEC.Name = "TB_OPENSPEC"
        Me.TB_OPENSPEC.Text = "Open Pipe/Jct Window"
        '
        'tb_Workspace_spec_cond
        '
        Me.tb_Workspace_spec_cond.Image = My.Resources.Resources.aft16_cancel
        Me.tb_Workspace_spec_cond.Name = "tb_Workspace_spec_cond"
        Me.tb_Workspace_spec_cond.Text = "Specia&l Conditions"
        '
        'tb_Workspace_ListUndefinedObjects
        '
        Me.tb_Workspace_ListUndefinedObjects.Image = My.Resources.Resources.aft16_Control_List_Box
        Me.tb_Workspace_ListUndefinedObjects.Name = "tb_Workspace_ListUndefinedObjects"
        Me.tb_Workspace_ListUndefinedObjects.Text = "List &Undefined Objects..."
        '
        'tb_Workspace_status
        '
        Me.tb_Workspace_status.Image = My.Resources.Resources.aft16_lightbulb
        Me.tb_Workspace_status.Name = "tb_Workspace_status"
        Me.tb_Workspace_status.Text = "&Show Object Status"
        '
        'TB_GLOBAL_EDIT
        '
        Me.TB_GLOBAL_EDIT.Name = "TB_GLOBAL_EDIT"
        Me.TB_GLOBAL_EDIT.Text = "Global Edit"
        Me.TB_GLOBAL_EDIT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Workspace_SelectFlowPath
        '
        Me.tb_Workspace_SelectFlowPath.Name = "tb_Workspace_SelectFlowPath"
        Me.tb_Workspace_SelectFlowPath.Text = "Select Flo&w Path"
        Me.tb_Workspace_SelectFlowPath.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Workspace_AddRemoveSegment
        '
        Me.tb_Workspace_AddRemoveSegment.Name = "tb_Workspace_AddRemoveSegment"
        Me.tb_Workspace_AddRemoveSegment.Text = "Add/Remove Segment"
        Me.tb_Workspace_AddRemoveSegment.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'TB_ALIGN
        '
        Me.TB_ALIGN.Name = "TB_ALIGN"
        Me.TB_ALIGN.Text = "Align"
        Me.TB_ALIGN.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Common_Open
        '
        Me.tb_Common_Open.Image = My.Resources.Resources.aft16_Open
        Me.tb_Common_Open.Name = "tb_Common_Open"
        Me.tb_Common_Open.Text = "&Open..."
        Me.tb_Common_Open.ToolTipText = "Open"
        '
        'tb_Common_Save
        '
        Me.tb_Common_Save.Image = My.Resources.Resources.aft16_Save_Tick
        Me.tb_Common_Save.Name = "tb_Common_Save"
        Me.tb_Common_Save.Text = "&Save"
        '
        'tb_Common_Print
        '
        Me.tb_Common_Print.Image = My.Resources.Resources.aft16_Print
        Me.tb_Common_Print.Name = "tb_Common_Print"
        Me.tb_Common_Print.Text = "&Print..."
        '
        'tb_tabReset
        '
        Me.tb_tabReset.Image = My.Resources.Resources.ti_tb_tabReset
        Me.tb_tabReset.Name = "tb_tabReset"
        Me.tb_tabReset.Text = "Reset Tabs (single tab group)"
        '
        'tb_tabH
        '
        Me.tb_tabH.Image = My.Resources.Resources.ti_tb_tabH
        Me.tb_tabH.Name = "tb_tabH"
        Me.tb_tabH.Text = "Toggle Horizontal Tabs"
        '
        'tbTabV
        '
        Me.tbTabV.Image = My.Resources.Resources.ti_tbTabV
        Me.tbTabV.Name = "tbTabV"
        Me.tbTabV.Text = "Toggle Vertical Tabs"
        '
        'tb_Common_ScenarioManager
        '
        Me.tb_Common_ScenarioManager.Image = My.Resources.Resources.aft16_chart_organisation
        Me.tb_Common_ScenarioManager.Name = "tb_Common_ScenarioManager"
        Me.tb_Common_ScenarioManager.Text = "Scenario &Manager..."
        '
        'tb_Common_LastScenario
        '
        Me.tb_Common_LastScenario.Image = My.Resources.Resources.aft16_chart_organisation_add
        Me.tb_Common_LastScenario.Name = "tb_Common_LastScenario"
        Me.tb_Common_LastScenario.Text = "Las&t Scenario"
        '
        'tb_Common_Checklist
        '
        Me.tb_Common_Checklist.Image = My.Resources.Resources.aft16_Check_Blue
        Me.tb_Common_Checklist.Name = "tb_Common_Checklist"
        Me.tb_Common_Checklist.Text = "C&hecklist..."
        '
        'tb_Common_Run
        '
        Me.tb_Common_Run.Image = My.Resources.Resources.aft16_mm_Play_Green_Forbidden
        Me.tb_Common_Run.Name = "tb_Common_Run"
        Me.tb_Common_Run.Text = "&Run Model..."
        '
        'tb_Common_ChangeWorkspace
        '
        Me.tb_Common_ChangeWorkspace.Name = "tb_Common_ChangeWorkspace"
        Me.tb_Common_ChangeWorkspace.Text = "&Workspace"
        Me.tb_Common_ChangeWorkspace.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_NudgeUpNudge
        '
        Me.tb_NudgeUpNudge.Image = My.Resources.Resources.ti_tb_NudgeUpNudge
        Me.tb_NudgeUpNudge.Name = "tb_NudgeUpNudge"
        Me.tb_NudgeUpNudge.Text = "Nudge &Up"
        '
        'tb_NudgeDownNudge
        '
        Me.tb_NudgeDownNudge.Image = My.Resources.Resources.ti_tb_NudgeDownNudge
        Me.tb_NudgeDownNudge.Name = "tb_NudgeDownNudge"
        Me.tb_NudgeDownNudge.Text = "Nudge &Down"
        '
        'tb_NudgeLeftNudge
        '
        Me.tb_NudgeLeftNudge.Image = My.Resources.Resources.ti_tb_NudgeLeftNudge
        Me.tb_NudgeLeftNudge.Name = "tb_NudgeLeftNudge"
        Me.tb_NudgeLeftNudge.Text = "Nudge &Left"
        '
        'tb_NudgeRightNudge
        '
        Me.tb_NudgeRightNudge.Image = My.Resources.Resources.ti_tb_NudgeRightNudge
        Me.tb_NudgeRightNudge.Name = "tb_NudgeRightNudge"
        Me.tb_NudgeRightNudge.Text = "Nudge &Right"
        '
        'TB_SHOWHEADER_OP
        '
        Me.TB_SHOWHEADER_OP.Name = "TB_SHOWHEADER_OP"
        Me.TB_SHOWHEADER_OP.Text = "Show:"
        '
        'tb_SHOWOP
        '
        Me.tb_SHOWOP.Name = "tb_SHOWOP"
        Me.tb_SHOWOP.Text = "All"
        Me.tb_SHOWOP.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Output_OutputControl
        '
        Me.tb_Output_OutputControl.Image = My.Resources.Resources.aft16_Datasheet_Edit
        Me.tb_Output_OutputControl.Name = "tb_Output_OutputControl"
        Me.tb_Output_OutputControl.Text = "&Output Control..."
        '
        'tb_Output_PrintFormatOutput
        '
        Me.tb_Output_PrintFormatOutput.Image = My.Resources.Resources.aft16_Print_Options
        Me.tb_Output_PrintFormatOutput.Name = "tb_Output_PrintFormatOutput"
        Me.tb_Output_PrintFormatOutput.Text = "Output &Print Content..."
        '
        'tb_Output_SortOutput
        '
        Me.tb_Output_SortOutput.Image = My.Resources.Resources.aft16_Sort_A_to_Z
        Me.tb_Output_SortOutput.Name = "tb_Output_SortOutput"
        Me.tb_Output_SortOutput.Text = "&Sort Table By..."
        '
        'tb_Output_TransferResultsToInitial
        '
        Me.tb_Output_TransferResultsToInitial.Image = My.Resources.Resources.aft16_pin
        Me.tb_Output_TransferResultsToInitial.Name = "tb_Output_TransferResultsToInitial"
        Me.tb_Output_TransferResultsToInitial.Text = "Trans&fer Results to Initial Guesses"
        '
        'tb_Output_SuggestPump
        '
        Me.tb_Output_SuggestPump.Image = My.Resources.Resources.ti_tb_Output_SuggestPump
        Me.tb_Output_SuggestPump.Name = "tb_Output_SuggestPump"
        Me.tb_Output_SuggestPump.Text = "Suggest &Pump..."
        '
        'tb_Output_Copy
        '
        Me.tb_Output_Copy.Image = My.Resources.Resources.aft16_Copy
        Me.tb_Output_Copy.Name = "tb_Output_Copy"
        Me.tb_Output_Copy.Text = "&Copy"
        '
        'tb_Output_GenerateOptimizedScenario
        '
        Me.tb_Output_GenerateOptimizedScenario.Image = My.Resources.Resources.ti_tb_Output_GenerateOptimizedScenario
        Me.tb_Output_GenerateOptimizedScenario.Name = "tb_Output_GenerateOptimizedScenario"
        Me.tb_Output_GenerateOptimizedScenario.Text = "Ge&nerate Disconnected Scenario..."
        '
        'tb_GR_SelectGraphData
        '
        Me.tb_GR_SelectGraphData.Image = My.Resources.Resources.aft16_table_edit
        Me.tb_GR_SelectGraphData.Name = "tb_GR_SelectGraphData"
        Me.tb_GR_SelectGraphData.Text = "Select &Graph Data"
        '
        'tb_GR_FormatDetail
        '
        Me.tb_GR_FormatDetail.Image = My.Resources.Resources.aft16_chart_bar_edit
        Me.tb_GR_FormatDetail.Name = "tb_GR_FormatDetail"
        Me.tb_GR_FormatDetail.Text = "Detailed Graph &Formatting"
        '
        'tb_GR_GraphFormatting
        '
        Me.tb_GR_GraphFormatting.Enabled = False
        Me.tb_GR_GraphFormatting.Image = My.Resources.Resources.ti_tb_GR_GraphFormatting
        Me.tb_GR_GraphFormatting.Name = "tb_GR_GraphFormatting"
        Me.tb_GR_GraphFormatting.Text = "Auxiliary Graph &Formatting..."
        '
        'tb_GR_Copy
        '
        Me.tb_GR_Copy.Image = My.Resources.Resources.aft16_Copy
        Me.tb_GR_Copy.Name = "tb_GR_Copy"
        Me.tb_GR_Copy.Text = "&Copy"
        '
        'tb_GR_CopyData
        '
        Me.tb_GR_CopyData.Image = My.Resources.Resources.aft16_database_copy
        Me.tb_GR_CopyData.Name = "tb_GR_CopyData"
        Me.tb_GR_CopyData.Text = "Copy &X-Y Data"
        '
        'tb_OptimizationControlO
        '
        Me.tb_OptimizationControlO.Image = My.Resources.Resources.aft16_Function
        Me.tb_OptimizationControlO.Name = "tb_OptimizationControlO"
        Me.tb_OptimizationControlO.Text = "O&ptimization Control..."
        '
        'tb_LinkSelectedPipesO
        '
        Me.tb_LinkSelectedPipesO.Image = My.Resources.Resources.ti_tb_LinkSelectedPipesO
        Me.tb_LinkSelectedPipesO.Name = "tb_LinkSelectedPipesO"
        Me.tb_LinkSelectedPipesO.Text = "&Link Selected Pipes..."
        '
        'tb_SelectLinkedPipesO
        '
        Me.tb_SelectLinkedPipesO.Image = My.Resources.Resources.ti_tb_SelectLinkedPipesO
        Me.tb_SelectLinkedPipesO.Name = "tb_SelectLinkedPipesO"
        Me.tb_SelectLinkedPipesO.Text = "Select Lin&ked Pipes"
        '
        'tb_ColorLinkedPipesO
        '
        Me.tb_ColorLinkedPipesO.Image = My.Resources.Resources.ti_tb_ColorLinkedPipesO
        Me.tb_ColorLinkedPipesO.Name = "tb_ColorLinkedPipesO"
        Me.tb_ColorLinkedPipesO.Text = "Colo&r Linked Pipes"
        '
        'tb_OptimizationSummaryO
        '
        Me.tb_OptimizationSummaryO.Image = My.Resources.Resources.ti_tb_OptimizationSummaryO
        Me.tb_OptimizationSummaryO.Name = "tb_OptimizationSummaryO"
        Me.tb_OptimizationSummaryO.Text = "&Optimization Summary..."
        '
        'tb_OptimizationAssistantO
        '
        Me.tb_OptimizationAssistantO.Image = My.Resources.Resources.ti_tb_OptimizationAssistantO
        Me.tb_OptimizationAssistantO.Name = "tb_OptimizationAssistantO"
        Me.tb_OptimizationAssistantO.Text = "Optimi&zation Assistant..."
        '
        'tb_VR_Control
        '
        Me.tb_VR_Control.Image = My.Resources.Resources.aft16_eye_pencil
        Me.tb_VR_Control.Name = "tb_VR_Control"
        Me.tb_VR_Control.Text = "&Visual Report Control..."
        '
        'TB_VR_LEGEND
        '
        Me.TB_VR_LEGEND.Image = My.Resources.Resources.aft16_legend
        Me.TB_VR_LEGEND.Name = "TB_VR_LEGEND"
        Me.TB_VR_LEGEND.Text = "Legend"
        '
        'tb_VR_Create_Annotation
        '
        Me.tb_VR_Create_Annotation.Image = My.Resources.Resources.aft16_Text_Box
        Me.tb_VR_Create_Annotation.Name = "tb_VR_Create_Annotation"
        Me.tb_VR_Create_Annotation.Text = "Create Ann&otation"
        '
        'TB_VR_FONTS
        '
        Me.TB_VR_FONTS.Image = My.Resources.Resources.aft16_Font
        Me.TB_VR_FONTS.Name = "TB_VR_FONTS"
        Me.TB_VR_FONTS.Text = "Fonts"
        '
        'TB_VR_FONT_INC
        '
        Me.TB_VR_FONT_INC.Image = My.Resources.Resources.aft16_Font_Enlarge
        Me.TB_VR_FONT_INC.Name = "TB_VR_FONT_INC"
        Me.TB_VR_FONT_INC.Text = "Font Big"
        '
        'TB_VR_FONT_DEC
        '
        Me.TB_VR_FONT_DEC.Image = My.Resources.Resources.aft16_Font_Reduce
        Me.TB_VR_FONT_DEC.Name = "TB_VR_FONT_DEC"
        Me.TB_VR_FONT_DEC.Text = "Font Small"
        '
        'TB_ZOOMHEADER_VR
        '
        Me.TB_ZOOMHEADER_VR.Name = "TB_ZOOMHEADER_VR"
        Me.TB_ZOOMHEADER_VR.Text = "Zoom:"
        '
        'tb_VR_ZoomIn
        '
        Me.tb_VR_ZoomIn.Image = My.Resources.Resources.ti_tb_VR_ZoomIn
        Me.tb_VR_ZoomIn.Name = "tb_VR_ZoomIn"
        Me.tb_VR_ZoomIn.Text = "Zoom &In"
        '
        'TB_ZOOM100alt
        '
        Me.TB_ZOOM100alt.Image = My.Resources.Resources.ti_TB_ZOOM100alt
        Me.TB_ZOOM100alt.Name = "TB_ZOOM100alt"
        Me.TB_ZOOM100alt.Text = "Zoom 100"
        '
        'tb_VR_Copy
        '
        Me.tb_VR_Copy.Image = My.Resources.Resources.aft16_Copy
        Me.tb_VR_Copy.Name = "tb_VR_Copy"
        Me.tb_VR_Copy.Text = "&Copy"
        '
        'tb_File
        '
        Me.tb_File.Name = "tb_File"
        Me.tb_File.Text = "&File"
        Me.tb_File.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Edit
        '
        Me.tb_Edit.Name = "tb_Edit"
        Me.tb_Edit.Text = "&Edit"
        Me.tb_Edit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_View
        '
        Me.tb_View.Name = "tb_View"
        Me.tb_View.Text = "&View"
        Me.tb_View.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Analysis
        '
        Me.tb_Analysis.Name = "tb_Analysis"
        Me.tb_Analysis.Text = "&Analysis"
        Me.tb_Analysis.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Optimization
        '
        Me.tb_Optimization.Name = "tb_Optimization"
        Me.tb_Optimization.Text = "O&ptimization"
        Me.tb_Optimization.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Database
        '
        Me.tb_Database.Name = "tb_Database"
        Me.tb_Database.Text = "&Database"
        Me.tb_Database.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Arrange
        '
        Me.tb_Arrange.Name = "tb_Arrange"
        Me.tb_Arrange.Text = "A&rrange"
        Me.tb_Arrange.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Options
        '
        Me.tb_Options.Name = "tb_Options"
        Me.tb_Options.Text = "&Options"
        Me.tb_Options.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Window
        '
        Me.tb_Window.Name = "tb_Window"
        Me.tb_Window.Text = "&Window"
        Me.tb_Window.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Help
        '
        Me.tb_Help.Name = "tb_Help"
        Me.tb_Help.Text = "&Help"
        Me.tb_Help.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Developer
        '
        Me.tb_Developer.Name = "tb_Developer"
        Me.tb_Developer.Text = "Developer"
        Me.tb_Developer.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'ToolBoxPipe
        '
        Me.ToolBoxPipe.Image = My.Resources.Resources.toolboxDrawpipe
        Me.ToolBoxPipe.Name = "ToolBoxPipe"
        Me.ToolBoxPipe.Text = "Pipe Drawing Tool"
        '
        'ToolboxSelection
        '
        Me.ToolboxSelection.Image = My.Resources.Resources.toolboxSelect
        Me.ToolboxSelection.Name = "ToolboxSelection"
        Me.ToolboxSelection.Text = "Selection Drawing Tool"
        '
        'ToolBoxZoom
        '
        Me.ToolBoxZoom.Image = My.Resources.Resources.toolboxZoom
        Me.ToolBoxZoom.Name = "ToolBoxZoom"
        Me.ToolBoxZoom.Text = "Zoom Tool"
        '
        'toolboxAnnotation
        '
        Me.toolboxAnnotation.Image = My.Resources.Resources.toolboxAnnotation
        Me.toolboxAnnotation.Name = "toolboxAnnotation"
        Me.toolboxAnnotation.Text = "Annotation Tool"
        '
        'IMGToolBox01
        '
        Me.IMGToolBox01.Name = "IMGToolBox01"
        Me.IMGToolBox01.Text = "IMGToolBox01"
        '
        'IMGToolBox02
        '
        Me.IMGToolBox02.Name = "IMGToolBox02"
        Me.IMGToolBox02.Text = "IMGToolBox02"
        '
        'IMGToolBox03
        '
        Me.IMGToolBox03.Name = "IMGToolBox03"
        Me.IMGToolBox03.Text = "IMGToolBox03"
        '
        'IMGToolBox04
        '
        Me.IMGToolBox04.Name = "IMGToolBox04"
        Me.IMGToolBox04.Text = "IMGToolBox04"
        '
        'IMGToolBox05
        '
        Me.IMGToolBox05.Name = "IMGToolBox05"
        Me.IMGToolBox05.Text = "IMGToolBox05"
        '
        'IMGToolBox06
        '
        Me.IMGToolBox06.Name = "IMGToolBox06"
        Me.IMGToolBox06.Text = "IMGToolBox06"
        '
        'IMGToolBox07
        '
        Me.IMGToolBox07.Name = "IMGToolBox07"
        Me.IMGToolBox07.Text = "IMGToolBox07"
        '
        'IMGToolBox08
        '
        Me.IMGToolBox08.Name = "IMGToolBox08"
        Me.IMGToolBox08.Text = "IMGToolBox08"
        '
        'IMGToolBox09
        '
        Me.IMGToolBox09.Name = "IMGToolBox09"
        Me.IMGToolBox09.Text = "IMGToolBox09"
        '
        'IMGToolBox10
        '
        Me.IMGToolBox10.Name = "IMGToolBox10"
        Me.IMGToolBox10.Text = "IMGToolBox10"
        '
        'IMGToolBox11
        '
        Me.IMGToolBox11.Name = "IMGToolBox11"
        Me.IMGToolBox11.Text = "IMGToolBox11"
        '
        'IMGToolBox12
        '
        Me.IMGToolBox12.Name = "IMGToolBox12"
        Me.IMGToolBox12.Text = "IMGToolBox12"
        '
        'IMGToolBox13
        '
        Me.IMGToolBox13.Name = "IMGToolBox13"
        Me.IMGToolBox13.Text = "IMGToolBox13"
        '
        'IMGToolBox14
        '
        Me.IMGToolBox14.Name = "IMGToolBox14"
        Me.IMGToolBox14.Text = "IMGToolBox14"
        '
        'IMGToolBox15
        '
        Me.IMGToolBox15.Name = "IMGToolBox15"
        Me.IMGToolBox15.Text = "IMGToolBox15"
        '
        'IMGToolBox16
        '
        Me.IMGToolBox16.Name = "IMGToolBox16"
        Me.IMGToolBox16.Text = "IMGToolBox16"
        '
        'IMGToolBox17
        '
        Me.IMGToolBox17.Name = "IMGToolBox17"
        Me.IMGToolBox17.Text = "IMGToolBox17"
        '
        'IMGToolBox18
        '
        Me.IMGToolBox18.Name = "IMGToolBox18"
        Me.IMGToolBox18.Text = "IMGToolBox18"
        '
        'IMGToolBox19
        '
        Me.IMGToolBox19.Name = "IMGToolBox19"
        Me.IMGToolBox19.Text = "IMGToolBox19"
        '
        'IMGToolBox20
        '
        Me.IMGToolBox20.Name = "IMGToolBox20"
        Me.IMGToolBox20.Text = "IMGToolBox20"
        '
        'IMGToolBox21
        '
        Me.IMGToolBox21.Name = "IMGToolBox21"
        Me.IMGToolBox21.Text = "IMGToolBox21"
        '
        'IMGToolBox22
        '
        Me.IMGToolBox22.Name = "IMGToolBox22"
        Me.IMGToolBox22.Text = "IMGToolBox22"
        '
        'IMGToolBox23
        '
        Me.IMGToolBox23.Name = "IMGToolBox23"
        Me.IMGToolBox23.Text = "IMGToolBox23"
        '
        'IMGToolBox24
        '
        Me.IMGToolBox24.Name = "IMGToolBox24"
        Me.IMGToolBox24.Text = "IMGToolBox24"
        '
        'IMGToolBox25
        '
        Me.IMGToolBox25.Name = "IMGToolBox25"
        Me.IMGToolBox25.Text = "IMGToolBox25"
        '
        'IMGToolBox26
        '
        Me.IMGToolBox26.Name = "IMGToolBox26"
        Me.IMGToolBox26.Text = "IMGToolBox26"
        '
        'IMGToolBox27
        '
        Me.IMGToolBox27.Name = "IMGToolBox27"
        Me.IMGToolBox27.Text = "IMGToolBox27"
        '
        'IMGToolBox28
        '
        Me.IMGToolBox28.Name = "IMGToolBox28"
        Me.IMGToolBox28.Text = "IMGToolBox28"
        '
        'IMGToolBox29
        '
        Me.IMGToolBox29.Name = "IMGToolBox29"
        Me.IMGToolBox29.Text = "IMGToolBox29"
        '
        'IMGToolBox30
        '
        Me.IMGToolBox30.Name = "IMGToolBox30"
        Me.IMGToolBox30.Text = "IMGToolBox30"
        '
        'AlternateIconsToolStripMenuItem
        '
        Me.AlternateIconsToolStripMenuItem.Name = "AlternateIconsToolStripMenuItem"
        '
        'mnuAddRemoveButtons
        '
        Me.mnuAddRemoveButtons.Name = "mnuAddRemoveButtons"
        Me.mnuAddRemoveButtons.Text = "Add/Remove Buttons"
        '
        'mnuToolbarsOnTabs
        '
        Me.mnuToolbarsOnTabs.Checked = True
        Me.mnuToolbarsOnTabs.Name = "mnuToolbarsOnTabs"
        Me.mnuToolbarsOnTabs.Text = "Toolbars on Tabs"
        '
        'mnuCustomizeLink
        '
        Me.mnuCustomizeLink.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.mnuToolBarsOnTabsLink})
        Me.mnuCustomizeLink.DropDown = True
        Me.mnuCustomizeLink.HideNonRecentLinks = False
        Me.mnuCustomizeLink.Name = "mnuCustomizeLink"
        Me.mnuCustomizeLink.ShowToolTips = True
        Me.mnuCustomizeLink.Text = "Customize"
        Me.mnuCustomizeLink.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'mnuToolBarsOnTabsLink
        '
        Me.mnuToolBarsOnTabsLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.mnuToolBarsOnTabsLink.Command = Me.mnuToolbarsOnTabs
        Me.mnuToolBarsOnTabsLink.Text = "Toolbars on Tabs"
        '
        'mnuStyles
        '
        Me.mnuStyles.Name = "mnuStyles"
        Me.mnuStyles.Text = "Style"
        '
        'tb_ExpandAllInput
        '
        Me.tb_ExpandAllInput.Image = My.Resources.Resources.aft16_Window_Tile_Horizontal
        Me.tb_ExpandAllInput.Name = "tb_ExpandAllInput"
        Me.tb_ExpandAllInput.Text = "Expnd All Tabs"
        '
        'tb_InputExpandTabs
        '
        Me.tb_InputExpandTabs.Image = CType(resources.GetObject("tb_InputExpandTabs.Image"), System.Drawing.Image)
        Me.tb_InputExpandTabs.Name = "tb_InputExpandTabs"
        Me.tb_InputExpandTabs.Text = "Expand Tabs"
        '
        'tbWrkspaceHints
        '
        Me.tbWrkspaceHints.Image = My.Resources.Resources.aft16_Help
        Me.tbWrkspaceHints.Name = "tbWrkspaceHints"
        Me.tbWrkspaceHints.Text = "Hints"
        '
        'TB_ARRANGE_SEGMENTPIPE_REMOVE
        '
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.Image = My.Resources.Resources.tl_SMArr_Segments_1671_PipeSegmentRemoveAll
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.Name = "TB_ARRANGE_SEGMENTPIPE_REMOVE"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.Text = "Remove &One"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.UserData = -1
        '
        'RemoveSegment
        '
        Me.RemoveSegment.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.Remove2Link, Me.Remove3Link, Me.Remove4Link, Me.Remove5Link})
        Me.RemoveSegment.HideNonRecentLinks = False
        Me.RemoveSegment.Name = "RemoveSegment"
        Me.RemoveSegment.ShowToolTips = True
        Me.RemoveSegment.Text = "Remove"
        Me.RemoveSegment.Visible = False
        Me.RemoveSegment.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'Remove2Link
        '
        Me.Remove2Link.Command = Me.Remove2
        Me.Remove2Link.Text = "2"
        '
        'Remove2
        '
        Me.Remove2.Name = "Remove2"
        Me.Remove2.Text = "2"
        Me.Remove2.UserData = "-2"
        '
        'Remove3Link
        '
        Me.Remove3Link.Command = Me.Remove3
        Me.Remove3Link.SortOrder = 1
        '
        'Remove3
        '
        Me.Remove3.Name = "Remove3"
        Me.Remove3.Text = "3"
        Me.Remove3.UserData = "-3"
        '
        'Remove4Link
        '
        Me.Remove4Link.Command = Me.Remove4
        Me.Remove4Link.SortOrder = 2
        '
        'Remove4
        '
        Me.Remove4.Name = "Remove4"
        Me.Remove4.Text = "4"
        Me.Remove4.UserData = "-4"
        '
        'Remove5Link
        '
        Me.Remove5Link.Command = Me.Remove5
        Me.Remove5Link.SortOrder = 3
        '
        'Remove5
        '
        Me.Remove5.Name = "Remove5"
        Me.Remove5.Text = "5"
        Me.Remove5.UserData = "-5"
        Me.Remove5.Visible = False
        '
        'cmIcon
        '
        Me.cmIcon.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.IconDefaultLink, Me.IconSpecialLink})
        Me.cmIcon.Name = "cmIcon"
        Me.cmIcon.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'IconDefaultLink
        '
        Me.IconDefaultLink.Text = "Default Icon"
        '
        'IconSpecialLink
        '
        Me.IconSpecialLink.Command = Me.IconSpecial
        Me.IconSpecialLink.SortOrder = 1
        '
        'IconSpecial
        '
        Me.IconSpecial.Name = "IconSpecial"
        Me.IconSpecial.Text = "Special Condition Icon"
        '
        'IconDefault
        '
        Me.IconDefault.Name = "IconDefault"
        Me.IconDefault.Text = "Default Icon"
        '
        'SegmentTopLeft
        '
        Me.SegmentTopLeft.Name = "SegmentTopLeft"
        '
        'SegmentTopRight
        '
        Me.SegmentTopRight.Name = "SegmentTopRight"
        '
        'tb_
        '
        Me.tb_.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink9})
        Me.tb_.HideNonRecentLinks = False
        Me.tb_.Name = "tb_"
        Me.tb_.Text = "New Command"
        Me.tb_.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.Text = "New Command"
        '
        'tb_ExpandAllOutput
        '
        Me.tb_ExpandAllOutput.Image = My.Resources.Resources.aft16_Window_Tile_Horizontal
        Me.tb_ExpandAllOutput.Name = "tb_ExpandAllOutput"
        Me.tb_ExpandAllOutput.Text = "Expand All Tabs"
        '
        'tsbPan
        '
        Me.tsbPan.Image = My.Resources.Resources.aft16_hand
        Me.tsbPan.Name = "tsbPan"
        Me.tsbPan.Text = "Pan"
        Me.tsbPan.ToolTipText = "Workspace Pan Tool"
        '
        'tsbPoint
        '
        Me.tsbPoint.Image = My.Resources.Resources.aft16_point
        Me.tsbPoint.Name = "tsbPoint"
        Me.tsbPoint.Text = "Pointer"
        '
        'tb_bug
        '
        Me.tb_bug.Name = "tb_bug"
        '
        'tb_Gr_Rename
        '
        Me.tb_Gr_Rename.Image = My.Resources.Resources.aft16_Label_Rename
        Me.tb_Gr_Rename.Name = "tb_Gr_Rename"
        Me.tb_Gr_Rename.Text = "Rename Graph Set"
        '
        'tb_gr_delete
        '
        Me.tb_gr_delete.Image = My.Resources.Resources.aft16_Delete
        Me.tb_gr_delete.Name = "tb_gr_delete"
        Me.tb_gr_delete.Text = "Delete Graph Set"
        '
        'tb_gr_Load
        '
        Me.tb_gr_Load.Image = My.Resources.Resources.aft16_load2
        Me.tb_gr_Load.Name = "tb_gr_Load"
        Me.tb_gr_Load.Text = "Load Graph set"
        '
        'ts_GraphList
        '
        Me.ts_GraphList.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_gr_LoadLink12, Me.tb_GR_CustomizeGraphLinkPU, Me.tb_Gr_RenameLinkPU, Me.tb_gr_deleteLinkPU})
        Me.ts_GraphList.Name = "ts_GraphList"
        Me.ts_GraphList.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_gr_LoadLink12
        '
        Me.tb_gr_LoadLink12.Command = Me.tb_gr_Load
        '
        'tb_GR_CustomizeGraphLinkPU
        '
        Me.tb_GR_CustomizeGraphLinkPU.Command = Me.tb_GR_FormatDetail
        Me.tb_GR_CustomizeGraphLinkPU.SortOrder = 1
        '
        'tb_Gr_RenameLinkPU
        '
        Me.tb_Gr_RenameLinkPU.Command = Me.tb_Gr_Rename
        Me.tb_Gr_RenameLinkPU.Delimiter = True
        Me.tb_Gr_RenameLinkPU.SortOrder = 2
        '
        'tb_gr_deleteLinkPU
        '
        Me.tb_gr_deleteLinkPU.Command = Me.tb_gr_delete
        Me.tb_gr_deleteLinkPU.Delimiter = True
        Me.tb_gr_deleteLinkPU.SortOrder = 3
        '
        'tb_gr_ShowData
        '
        Me.tb_gr_ShowData.Image = My.Resources.Resources.aft16_text_columns
        Me.tb_gr_ShowData.Name = "tb_gr_ShowData"
        Me.tb_gr_ShowData.Text = "Show Data"
        '
        'tb_modelData
        '
        Me.tb_modelData.Image = My.Resources.Resources.aft16_Notebook_Blue_Edit
        Me.tb_modelData.Name = "tb_modelData"
        Me.tb_modelData.Text = "Model Data Control..."
        Me.tb_modelData.ToolTipText = "Model Data Control"
        '
        'tb_ModelDataPrint
        '
        Me.tb_ModelDataPrint.Image = My.Resources.Resources.aft16_Print_Options
        Me.tb_ModelDataPrint.Name = "tb_ModelDataPrint"
        Me.tb_ModelDataPrint.Text = "Model Data Print Content..."
        Me.tb_ModelDataPrint.ToolTipText = "Model Data Print Content"
        '
        'tb_ModelDataCopy
        '
        Me.tb_ModelDataCopy.Image = My.Resources.Resources.aft16_Copy
        Me.tb_ModelDataCopy.Name = "tb_ModelDataCopy"
        Me.tb_ModelDataCopy.Text = "Copy Data..."
        '
        'tb_Common_OutputControl
        '
        Me.tb_Common_OutputControl.Image = My.Resources.Resources.aft16_Datasheet_Edit
        Me.tb_Common_OutputControl.Name = "tb_Common_OutputControl"
        Me.tb_Common_OutputControl.Text = "Output Control"
        '
        'tb_gr_FormatQuick
        '
        Me.tb_gr_FormatQuick.Image = My.Resources.Resources.aft16_chart_line_edit
        Me.tb_gr_FormatQuick.Name = "tb_gr_FormatQuick"
        Me.tb_gr_FormatQuick.Text = "&Quick Graph Formatting"
        '
        'tb_Configure
        '
        Me.tb_Configure.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Configure_ScenarioManagerLink, Me.tb_View_LastScenariolink, Me.tb_View_GenerateDisconnectScenariolink, Me.tb_tools_Integration_QueryLink, Me.tb_Configure_OutputControlLink, Me.tb_View_PrintFormatOutputLink, Me.tb_Options_OutputLanguagelink, Me.tb_Configure_ModelDataControlLink, Me.tb_View_PrintFormatInputLink, Me.tb_Configure_SelectGraphDataLink, Me.C1CommandLink5, Me.tb_Options_CustomizeGraphlink, Me.tb_Options_HotSpotlink, Me.tb_Configure_VisualReportControlLink, Me.tb_View_CostAppManagerlink, Me.tb_View_CostSummarylink, Me.tb_Configure_AnnotationManagerLink, Me.tb_Options_Moduleslink, Me.tb_tool_ShowELicenseStatusLink, Me.tb_tool_KeepNetworkLicenseCheckedOutLink, Me.tb_Tools_Customizelink, Me.tb_Tools_Optionslink})
        Me.tb_Configure.HideNonRecentLinks = False
        Me.tb_Configure.Name = "tb_Configure"
        Me.tb_Configure.ShowToolTips = True
        Me.tb_Configure.Text = "&Tools"
        Me.tb_Configure.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tb_Configure_ScenarioManagerLink
        '
        Me.tb_Configure_ScenarioManagerLink.Command = Me.tb_View_ScenarioManager
        '
        'tb_View_LastScenariolink
        '
        Me.tb_View_LastScenariolink.Command = Me.tb_View_LastScenario
        Me.tb_View_LastScenariolink.SortOrder = 1
        '
        'tb_View_GenerateDisconnectScenariolink
        '
        Me.tb_View_GenerateDisconnectScenariolink.Command = Me.tb_View_GenerateDisconnectScenario
        Me.tb_View_GenerateDisconnectScenariolink.SortOrder = 2
        '
        'tb_tools_Integration_QueryLink
        '
        Me.tb_tools_Integration_QueryLink.Command = Me.tb_tools_Integration_Query
        Me.tb_tools_Integration_QueryLink.Delimiter = True
        Me.tb_tools_Integration_QueryLink.SortOrder = 3
        '
        'tb_tools_Integration_Query
        '
        Me.tb_tools_Integration_Query.Name = "tb_tools_Integration_Query"
        Me.tb_tools_Integration_Query.Text = "Integration Query..."
        '
        'tb_Configure_OutputControlLink
        '
        Me.tb_Configure_OutputControlLink.Command = Me.tb_View_OutputControl
        Me.tb_Configure_OutputControlLink.Delimiter = True
        Me.tb_Configure_OutputControlLink.SortOrder = 4
        '
        'tb_View_PrintFormatOutputLink
        '
        Me.tb_View_PrintFormatOutputLink.Command = Me.tb_View_PrintFormatOutput
        Me.tb_View_PrintFormatOutputLink.SortOrder = 5
        '
        'tb_Configure_ModelDataControlLink
        '
        Me.tb_Configure_ModelDataControlLink.Command = Me.tb_View_ModelDataControl
        Me.tb_Configure_ModelDataControlLink.Delimiter = True
        Me.tb_Configure_ModelDataControlLink.SortOrder = 7
    End Sub
#End Region



End Class
