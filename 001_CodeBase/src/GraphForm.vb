' Declares the state of a chart user control built on DevExpress XtraCharts: page-setup values,
' animation playback and recording settings, mouse and drag-tracking fields, and C1Command menu
' entries, all as fields of one partial class.
Imports DevExpress.XtraCharts

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These C1Command entries are declared WithEvents, so their event handlers can be attached
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents tb_gr_CopyDataMenu As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_BackColorLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_BackColor As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink38 As C1.Win.C1Command.C1CommandLink

    ''' <summary>
    ''' Page-setup values are stored as plain Integers plus a device name String, and are public so
    ''' callers can assign them directly.
    ''' </summary>
    Public MarginLeft As Integer
    Public MarginRight As Integer
    Public MarginTop As Integer
    Public MarginBottom As Integer
    Public Orientation As Integer
    Public PaperSize As Integer
    Public PaperBin As Integer
    Public DeviceName As String
    Public CurrentStep As Integer 'UP TO THIS TIMESTEP....BUT CAN INCLUDE TIME FACTOR
    Public CurrentTime As Single 'USE THIS TIME..FOR SOME THINGS
    Public LastStep As Integer
    ''' <summary>
    ''' CancelAnimation is public so outside code can set it, while the finished and paused flags
    ''' can only be changed inside this class.
    ''' </summary>
    Private FinishedAnimation As Boolean
    Public CancelAnimation As Boolean
    Private PauseAnimation As Boolean
    Private mvarAnimationMode As GlobalMod.AnimationModeEnum
    Private SkipSteps As Integer
    Private TimeFactor As Single
    Public PlotType As Integer
    Public AnimationType As GlobalMod.paramValEnum
    Private DelaySpeed As Single
    Private mvarTimerAnimation As Boolean

    Private AnchorX As Single
    Private AnchorY As Single

    Friend AnimtaionTimeUnits As String

    Public RunningSolverForSystemCurve As Boolean
    Public EqualXDataPoints As Boolean
    Private mGraphExists As Boolean
    Private AnimationBitmapCount As Integer
    Private AnimationBitmapPrefix As String
    Private RecordAnimation As Boolean

    ''' <summary>
    ''' Any handler for this event must match the signature of AnimationSteppedEventHandler.
    ''' </summary>
    Public Event AnimationStepped As AnimationSteppedEventHandler

    Private Jseries As DevExpress.XtraCharts.Series
    Dim currentGraphObject As Object

    ''' <summary>
    ''' These fields keep mouse state between separate mouse events; each Start...Drag Boolean is a
    ''' separate flag, so more than one can be set at the same time.
    ''' </summary>
    Dim MouseDownLoc As Point
    Dim lastSelectionCorner As Point
    Dim firstSelectionCorner As Point
    Dim selectionRectangle As RectangleF
    Private startpoint As PointF
    Dim StartLegendDrag As Boolean
    Dim StartTitleDrag As Boolean
    Dim StartAxisXDrag As Boolean
    Dim StartAxisYDrag As Boolean
    Dim StartAxisY2Drag As Boolean
    Private MaxSelectedSeriesIndex As Integer
    Private doTextchange As Boolean
    Private _Generated As Boolean

    Private recorder As RENVEVIAScreenRecorder
    Private _ShowTime As Boolean
    Private _ShowTimeValue As Double
    Private _ShowCrosshairOther As Boolean
    Private _ShowCrosshairOtherValue As Double

    Dim CurrentPointAnnotation As DevExpress.XtraCharts.TextAnnotation
    Private RangeChanged As Boolean
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private PositionChanged As Boolean

End Class
