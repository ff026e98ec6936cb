Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices
Imports Northwoods.Go
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.ComponentModel
Partial Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-clause handlers to the new
    ''' object. Replacing a control at run time therefore keeps its events wired.
    ''' </summary>
    Public WithEvents PIC_ToolboxBckgrnd As System.Windows.Forms.Panel
    Public WithEvents PIC_FillCorner As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Optimize As System.Windows.Forms.PictureBox
    Public WithEvents IMG_OptimizeConstraint As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Constraint As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Cost As System.Windows.Forms.PictureBox
    Public WithEvents IMG_CostConstraint As System.Windows.Forms.PictureBox
    Public WithEvents IMG_ComboUp As System.Windows.Forms.PictureBox
    Public WithEvents IMG_FingerJct As System.Windows.Forms.PictureBox
    Public WithEvents IMG_FingerPipe As System.Windows.Forms.PictureBox
    Public WithEvents IMG_HandPan As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Transient As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Optional As System.Windows.Forms.PictureBox
    Public WithEvents IMG_Clip As System.Windows.Forms.PictureBox
    Public WithEvents _IMG_HiddenJctIcon_0 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UserDefaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FathomDefaultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbsepColor As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetAllJunctionColorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlUndefined As System.Windows.Forms.Panel
    Friend WithEvents pnlDiagram As CodeBase.AFTPanel
    Friend WithEvents SBR As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents SBR_Text As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents tb_ZoomFit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents tb_Zoom100 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents tb_ZoomGlobalTrack As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents SB_PipeInfo As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents SB_JunctionInfo As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator3 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator4 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents DiagramRenumber As Northwoods.Go.GoOverview
    Friend WithEvents IMGToolbox28 As System.Windows.Forms.ToolStripButton
    Friend WithEvents IMGToolbox29 As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlertTextSeparator As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents LBL_AlertText As System.Windows.Forms.Label
    Friend WithEvents BTN_AlertText As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents AftLabelPoweredBy1 As AFTLabelPoweredBy

#Region "Module level constants and variables"
    Dim PipeVertex As Integer
    Dim PipeAnchor1 As Integer
    Dim CursorHandOpen As Cursor
    Dim CursorHandGrab As Cursor
    Dim CursorRenumberJct As Cursor
    Dim CursorRenumberPipe As Cursor
    Dim PipeAnchor2 As Integer
    ' module variables for workspace and toolbox panning (mouse down drag nopped)
    Dim OldDeltaX As Single
    Dim OldDeltaY As Single
    Dim AnchorX As Single
    Dim AnchorY As Single

    ''' <summary>
    ''' An upper bound of 29 gives 30 slots, indices 0 to 29, so it can be indexed directly by the
    ''' two-digit number in the names IMGToolbox01 to IMGToolbox29.
    ''' </summary>
    Public IMG_Toolbox(29) As ToolStripItem
    ''' <summary>
    ''' One shared args object, created with the form, carrying no button, zero clicks, zero
    ''' position and zero wheel delta. Anything that reads it before it is replaced sees those
    ''' zeros.
    ''' </summary>
    Dim GMouseEventArgs As New System.Windows.Forms.MouseEventArgs(MouseButtons.None, 0, 0, 0, 0)

    Private PipeIndex As Integer
    Private DroppedOnJunction As Boolean
    Private jct As Integer
    Private JctSize As Single
    Private JctIndex As Integer
    Private msg As String
    Private TempSize As Integer
    Private NewTag As Integer
    Private CurrentPipe As Integer
    Private CurrentJct As Integer
    Private CurrentAnnotation As Integer
    Private HandleAnchorX As Single
    Private HandleAnchorY As Single
    Private FirstGraphic As Boolean
    Private DoNotMovePipeOnResize As Boolean
    Private DoNotMovePipeOnClose As Boolean

    ''' <summary>
    ''' Zoom is 0 until something assigns it, so it must be set before it is used as a scale.
    ''' </summary>
    Public Zoom As Single
    Public ReadyToUpdate As Boolean
    Public WorkspacePipeIndex As Integer
    Public WorkspaceJctIndex As Integer

    'Flag to tell the workspace if the last view is to be saved on close.
    Private mSaveLastViewFlag As Boolean

    'Board layout offset and scaling factors.  Changing these values effects all coordinates in the workspace!
    Private XOffset As Double
    Private YOffset As Double
    Private WorkspaceScalingFactor As Double

    Private JunctionWasMoved As Boolean = False
    ''' <summary>
    ''' Both arrays start as Nothing rather than empty. UBound or Length on them throws until they
    ''' are assigned, so every reader must test for Nothing first.
    ''' </summary>
    Private JunctionMovedNotificationString() As String = Nothing
    Private DataConversionErrorString() As String = Nothing

    'Flag to let the undo know what type of edit was made and what action needs to be taken to undo it
    '   and a string that tracks what the user is undoing if any edit will be undone
    Public UndoString As String
    ''' <summary>
    ''' Starts at the editEnum member whose value is 0 until an edit sets it.
    ''' </summary>
    Private mUndoFlag As editEnum
    Private _RedoFlag As Boolean

    ' Max workspace variables (diagram boundaries)
    Private mvarMaxWorkspaceWidth As Single
    Private mvarMaxWorkspaceHeight As Single

    ''' <summary>
    ''' The print settings below are held as Integer, not Boolean, so they are stored and compared
    ''' as numbers.
    ''' </summary>
    Public MarginLeft As Integer ' margins in Fathoms printer units
    Public MarginRight As Integer
    Public MarginTop As Integer
    Public MarginBottom As Integer
    Public Orientation As Integer
    Public PaperSize As Integer
    Public PaperBin As Integer
    Public DeviceName As String
    Public AllBW As Integer
    Public PrintBWIcons As Integer
    Public FitToPage As Integer
    Public HCenter As Integer
    Public VCenter As Integer
    Public PrintBackgroundPicture As Integer
    Public PrintGrid As Integer
    Private LabelDragX As Single
    Private LabelDragY As Single
    Private ActiveLabelObjectTag As Integer
    Public MaxNumHandles As Integer
    Private mvarWorkspaceMode As wsTBBtnStateEnum

    Private DebugCounter As Integer
    Private MouseDownOccurred As Boolean

    Public OpeningSpecWindow As Boolean 'This is to stop the popup sequence of events after double clicking on a Pipe
    Public PopupFlag As Boolean

    Private LabelSource As Boolean

    Private mvarToolboxState As Integer
    Private ResizingToolbox As Boolean
    Private mvarToolboxDefaultWidthSmall As Integer
    Private mvarToolboxDefaultWidthLarge As Integer

    'Replaces orthogonal routines in diagram module
    Private mvarOrthogonalXVertex(5) As Single
    Private mvarOrthogonalYVertex(5) As Single
    Private mvarDrawOldLine As Boolean
    Private ThreeVerticesInARow As Boolean 'Cleanup Requirement
    Private IsIntermediateVertex As Boolean 'Cleanup Requirement

    Private WorkspaceDoubleClickFlag As Boolean

    Private NewPipeDrawnFromJctIndex As Integer 'Mods to New Pipe by dragging from Junction Edge Colors

    'Implemented the following variables as part of the Label feature additions of 2009.
    Private _BackgroundPictureExists As Boolean


    Private mvarbackgroundPicturePath As String

    ''' <summary>
    ''' New workspaces start unlocked.
    ''' </summary>
    Public Property ShowLockState As ShowLockStateEnum = ShowLockStateEnum.None
    ''' <summary>
    ''' Stays False until the toolbox has been set up. Code that reads toolbox state should check it
    ''' first.
    ''' </summary>
    Public Property ToolboxInitialized As Boolean = False
#End Region

    'Variables for maintaining status of ToolboxPipe and handle Enable/Disable
    Private _LockImage As System.Drawing.Bitmap
    Private tbLoaded As Boolean
    Private crDrag As System.Windows.Forms.Cursor
    Private bmpDrag As System.Drawing.Bitmap
    Private icoDrag As System.Drawing.Icon
    Friend GoCurrentPipe As AFTDiagramPipe
    Friend GoCurrentAnnotation As AFTDiagramAnnotation
    Private GoCurrentJunction As RENVEVIADiagramJunction
    Dim StartPoint As PointF
    Dim selArray() As Northwoods.Go.GoObject
    Dim FirstDrag As Boolean

    ''' <summary>
    ''' The list is created with the form and so is never Nothing. Callers clear it instead of
    ''' replacing it.
    ''' </summary>
    Private TempJunctions As New List(Of RENVEVIADiagramJunction)
    ''' <summary>
    ''' Set when the form is created, so the first time check after a pan measures from
    ''' construction, not from an earlier pan.
    ''' </summary>
    Dim LastPan As Date = Now()
    Public SelectionMoved As Boolean

    Friend ToolTipPropertiesShown As Boolean
    Private onTitle As Boolean
    Dim HoldWorkspaceState As Boolean

    ''' <summary>
    ''' The zoom track bar starts enabled.
    ''' </summary>
    Friend Property tb_ZoomGlobalTrackEnable As Boolean = True

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent returns, so no
    ''' control may be touched before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The transient colour-map animation of the workspace: the bar shown while an animation layer
    ''' is visible, the worker that steps the animation (layer changes cancel it) and the time step
    ''' the workspace shows.
    ''' </summary>
    Friend WithEvents BAR_Animation As New Panel With {.Dock = DockStyle.Bottom, .Height = 28, .Visible = False}
    Friend WithEvents WSAnimationWorker As New System.ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}
    Friend CurrentStep As Integer

    ''' <summary>
    ''' Sets the workspace's starting state (Form_Initialize_Renamed) once its controls exist, and
    ''' adds the animation bar.
    ''' </summary>
    Private Sub WorkspaceForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Form_Initialize_Renamed()
        Controls.Add(BAR_Animation)
        SetFonts(Me)
    End Sub

    ''' <summary>Opens the annotation window on Annot, as a double click on it does; ShowModal waits for it to close.</summary>
    Friend Sub LoadAnnotationForm(ByVal Annot As CAnnotation, ByVal ShowModal As Boolean)
        Dim dlg As New AnnotationForm
        dlg.ParentFormType = Annot.OwnerForm
        dlg.ShowAnnotation(DiagramWS, Annot.GoAnnotation)
        If ShowModal Then
            dlg.ShowDialog()
        Else
            dlg.Show()
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The components container is Nothing when the designer added no components, hence the
        ' check. MyBase.Dispose must run in both branches, or the form's own handle and controls
        ' are not released.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
