Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles
Imports System.Collections.Generic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, so managed objects must
            ' not be touched. The container is Nothing if the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal sits in Finally so it still runs if disposing the component container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent assigns these WithEvents fields. Assigning a new control to one moves
    ''' its Handles-based event handlers to that control.
    ''' </summary>
    Friend WithEvents mEditRangeAndConstraint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mDeleteSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRenameSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mLoadSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PIC_ObjType As System.Windows.Forms.PictureBox
    Friend WithEvents TAB_Pipes As System.Windows.Forms.TabPage
    Friend WithEvents TAB_Pumps As System.Windows.Forms.TabPage
    Friend WithEvents TAB_ControlValves As System.Windows.Forms.TabPage
    Friend WithEvents TAB_GeneralJunctions As System.Windows.Forms.TabPage
    Friend WithEvents CMB_DesignReqEditor As System.Windows.Forms.ComboBox
    Friend WithEvents PNL_DefineDR As RENVEVIAPanelXpand
    Friend WithEvents PNL_AssignDR As RENVEVIAPanelXpand
    Friend WithEvents PNL_DR As System.Windows.Forms.Panel
    Friend WithEvents SPL_DR As System.Windows.Forms.Splitter
    Friend WithEvents FRM_DefineDR_Buttons As AFTPanel
    Friend WithEvents FRM_AssignDR_Buttons As System.Windows.Forms.Panel
    Friend WithEvents PNL_DRAssignControls As System.Windows.Forms.Panel
    Friend WithEvents PNL_DRDefineControls As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

#Region " Class Global Variables "


   'Design Requirements Global Variables
    Private LoadFlag As Boolean             'This flag is to let the code know when not to trigger events
    Private FilledRow As Integer
    Private FilledCol As Integer
    Private FormDesignRequirementSet As CConstraintSet 'This set will hold constraints by row as they are selected prior to assigning a value
    Private PreviousParameterSelection As String 'This will hold the previous cell selection when calling up combo boxes.
    Private ObjTypeChangeCancel As Boolean
    Public HideObjectList As Boolean
    Private DirtyFlag As Boolean            'Used to indicate that the form needs to be saved (IE new data has been entered or old data has been changed).
    'Variables used to update grids with constraint values
    Private SavePipeConstraints As New CConstraintManager
    ''' <summary>
    ''' Pumps, control valves and general junctions each get their own manager, one per tab, apart
    ''' from the pipe manager above.
    ''' </summary>
    Private SavePumpConstraints As New CConstraintManager
    Private SaveCVConstraints As New CConstraintManager
    Private SaveJctConstraints As New CConstraintManager

    Private ActiveDesignReqObjType As constraintTypeEnum  'Current object type.  Filters when certain control mode is active, prevents multiple instances of quickedit box if user gets comboxboxes confused (Due to flickering of combo boxes on the screen)
    ''' <summary>
    ''' Starts at -1, before any set has been chosen.
    ''' </summary>
    Private CurrentDesignReqIndex As Integer = -1
    Private MouseRow As Integer             'Record of the mouse row position so the grid can be deselected when the mouse moves off the grid
    Private MouseCol As Integer             'Record of the mouse column position so the grid can be deselected when the mouse moves off the grid
    Private SectionCheckBoxSetting As C1.Win.C1FlexGrid.Classic.CellCheckedSettings
    Private PreviousRowSelection As Boolean
    Private PreviouslySelectedRow As Integer
    ''' <summary>
    ''' SortedList keeps keys unique and in order; adding a key that is already present throws
    ''' ArgumentException, so duplicates must be checked first.
    ''' </summary>
    Private ConstraintFamilyNameList As New SortedList(Of String, String)
    Private NAConstant As String = "N/A"
    Private OptimizationButtonIcons As New ImageList

#End Region

    ''' <summary>
    ''' InitializeComponent must run first: every control field below stays Nothing until it assigns
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
