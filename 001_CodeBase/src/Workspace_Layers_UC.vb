' Declares the controls of a DevExpress user control built around a tree list of layer sets. Its
' columns use check, toggle, text, button and picture editors, and the control also has bar
' buttons, a popup insert menu, tooltip controllers and a flyout panel with a label and a button.
' The DesignerGenerated attribute marks the class as kept by the Windows Forms designer, so its
' control fields are normally changed through the designer rather than by hand. The WithEvents
' fields let methods of the class handle their events through Handles clauses. The last private
' and Friend fields hold runtime state: a tree root node, two form references and two tree nodes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Repository items are DevExpress editor templates. A column points at one to draw and edit
    ''' its cells, so a single item can serve several columns.
    ''' </summary>
    Friend WithEvents chkLayerEditable As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cl_LayerID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents cl_LayerCategory As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents cl_LayerEditable As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents chkLayerVisible As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents cl_LayerSort As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents chkLayerOption As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbNewColorMapAnimation As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' A PopupMenu only appears when code shows it, for example at the mouse position, and lists
    ''' the bar items linked to it.
    ''' </summary>
    Friend WithEvents mLayerInsert As DevExpress.XtraBars.PopupMenu
    Friend WithEvents bbNewStandard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbNewScenarioComparison As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbl_HideLayer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem12 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbl_GlobalLayerSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents cl_LayerSnapshotObj As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeList_LayerSet As DevExpress.XtraTreeList.TreeList
    Friend WithEvents cl_WSLocation As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents Toggle_WSMovement As DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch
    Friend WithEvents CHK_WSMovement As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    ''' <summary>
    ''' Three tooltip controllers are declared. Giving a control its own ToolTipController lets its
    ''' tooltips use timing and appearance separate from the application default.
    ''' </summary>
    Friend WithEvents TreeList_LayerSet_TooltipController As DevExpress.Utils.ToolTipController
    Friend WithEvents DefaultToolTipController1 As DevExpress.Utils.DefaultToolTipController
    Friend WithEvents TreeList_Layer_ToolTipControler As DevExpress.Utils.ToolTipController
    Friend WithEvents BarButtonItem14 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PIC_PresetHelp As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents cl_LoadPreset As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents treelistLayerSet_Load As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents cl_LinkScenario As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents treelistLayerSet_LinkScenario As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents bbl_NewStandardLayer As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbl_NewColorMap As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbNewStandardFromWS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bbl_NewStandardFromWS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PIC_LayersHelp As DevExpress.XtraBars.BarStaticItem
    ''' <summary>
    ''' A FlyoutPanel stays hidden until it is shown over its owner control. Its visible content
    ''' goes inside a FlyoutPanelControl.
    ''' </summary>
    Friend WithEvents Flyout_LayersImport As DevExpress.Utils.FlyoutPanel
    Friend WithEvents FlyoutPanelControl1 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents Label1 As Label
    Friend WithEvents BTN_OpenImportAssistant As Button
    Friend WithEvents bbl_LayersHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents picAllObjEditImage As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents cl_EditIcon As DevExpress.XtraTreeList.Columns.TreeListColumn

    ''' <summary>
    ''' It is not a designer field and has no WithEvents, so it stays Nothing until code assigns a
    ''' node.
    ''' </summary>
    Private TreeList_LayerSet_RootNode As DevExpress.XtraTreeList.Nodes.TreeListNode

    Private GlobalSettingsForm As WorkspaceLayers_GlobalSettings_Form

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach this setup form instance. It is
    ''' Nothing until assigned.
    ''' </summary>
    Friend frmWorkspaceLayersSetup As Workspace_Layers_Setup_Form

    ''' <summary>
    ''' Both fields start as Nothing. Keeping a current and a previous node side by side lets code
    ''' compare them to tell when the node under the pointer changes.
    ''' </summary>
    Private hovernode As DevExpress.XtraTreeList.Nodes.TreeListNode
    Private PreviousHoverNode As DevExpress.XtraTreeList.Nodes.TreeListNode

End Class
