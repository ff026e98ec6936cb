' Declares the menu items, toolbar buttons, help images, tooltip controller and WithEvents state
' fields for one part of a designer-generated partial user control, with Imports bringing
' DevExpress tree list and utility types into scope.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList
Imports DevExpress.Utils
Imports DevExpress.Utils.Behaviors
Imports DevExpress.Utils.Controls
Imports DevExpress.Utils.Drawing
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Workspace_Layers_PipeJunction_UC
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is WithEvents, so handlers elsewhere in the class can attach to its
    ''' events through Handles clauses.
    ''' </summary>
    Friend WithEvents mPipe_Wksp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mPipe_Special As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPipe_ShownOnLayer As ToolStripMenuItem
    ''' <summary>
    ''' Context menu whose items, declared next, act on junctions.
    ''' </summary>
    Friend WithEvents mJctSelection As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mJct_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mJct_None As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mJct_Invert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mJct_Wksp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mJct_Special As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mJct_ShownOnLayer As ToolStripMenuItem
    Friend WithEvents IMG_ListFromAllScenariosHelp As PictureBox
    Friend WithEvents IMG_NewObjSettingsHelp As PictureBox
    Friend WithEvents tb_PipesShown As ToolStripButton
    Friend WithEvents tb_JctsShown As ToolStripButton
    Friend WithEvents TTController_NewObjSettings As DevExpress.Utils.ToolTipController

    ''' <summary>
    ''' Reassigning one of these WithEvents fields moves its handled events from the old row or node
    ''' to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Dim WithEvents CurrentLayerRow As Workspace_Layers_DS.LayerRow
    Dim WithEvents CurrentLayerSettingRow As Workspace_Layers_DS.LayerSettingPipesJunctionsRow
    Dim WithEvents CurrentLayerNode As DevExpress.XtraTreeList.Nodes.TreeListNode


    Dim settingCheckBoxState As Boolean                 'Use to reset checkbox if user hits NO to overwriting
    ''' <summary>
    ''' Plain field holding a tree list node; it is Nothing until assigned.
    ''' </summary>
    Dim hovernode As TreeListNode
End Class
