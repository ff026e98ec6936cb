Imports DevExpress.XtraCharts
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports Northwoods.Go

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer, and managed objects must not be
        ' touched then. The container is also Nothing when the designer added no components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the control's own resources are released. It comes
        ' last so the child components are gone before the control.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Because these are WithEvents, assigning a different Button re-attaches any Handles-clause
    ''' handlers to the new control and detaches them from the old one.
    ''' </summary>
    Public WithEvents BTN_Play As System.Windows.Forms.Button
    Public WithEvents BTN_Pause As System.Windows.Forms.Button
    Public WithEvents BTN_Record As System.Windows.Forms.Button
    Public WithEvents BTN_DefaultSpeed As System.Windows.Forms.Button
    Public WithEvents BTN_NextStep As System.Windows.Forms.Button
    Public WithEvents BTN_PreviousStep As System.Windows.Forms.Button
    Public WithEvents LBL_Faster As System.Windows.Forms.Label
    Public WithEvents LBL_Slower As System.Windows.Forms.Label
    Public WithEvents LBL_TimeHeader As System.Windows.Forms.Label
    Public WithEvents LBL_Time As System.Windows.Forms.Label
    Public WithEvents LBL_TimeStepHeader As System.Windows.Forms.Label
    Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
    Public WithEvents FRM_Animation As System.Windows.Forms.FlowLayoutPanel

    Private instructions As String = ""

#Region "Variables"

#Region "Property-Mirrored Variables"

    'Variables that store information about the network displayed in Arrow.
    '------------------------------------------------------------------------------------------------------------------
    Friend WithEvents GraphGraphset As New CGraphSet    'This stores the main graph and the inset graph as well.


    ''' <summary>
    ''' The initializer gives each GraphForm its own list. The property is settable, so callers can
    ''' swap the whole list.
    ''' </summary>
    Friend Property ErrorMessages As New List(Of String)

    Friend Property GraphGrTransObj As New cGraphTransient

    '------------------------------------------------------------------------------------------------------------------

    'Variables that store information about how many other graphs are open and which other graphs should be animated
    '------------------------------------------------------------------------------------------------------------------
    Friend Property GraphsAll As New List(Of GraphForm)
    Friend Property GraphsToAnimate As New List(Of GraphForm)
    '------------------------------------------------------------------------------------------------------------------


    'Properties used for displaying the time label
    '------------------------------------------------------------------------------------------------------------------
    Friend Property TimeLabelDecimals As Integer = 1
    Friend Property TimeLabelUnits As String = "seconds"
    Friend Property TimeLabelFontSize As Integer = 14
    Friend Property TimeLabelLocX As Integer = 99999
    Friend Property TimeLabelLocY As Integer = 99999
    Friend Property TimeLabelShow As Boolean = True
    '------------------------------------------------------------------------------------------------------------------


    'Variables that store the behavior of the axes
    '------------------------------------------------------------------------------------------------------------------
    Friend Property AutoScaleX As Boolean = True
    Friend Property AutoScaleY As Boolean = True
    Friend Property AutoScaleY2 As Boolean = True
    '------------------------------------------------------------------------------------------------------------------


    'Variables that store information about the graph formatting
    '------------------------------------------------------------------------------------------------------------------
    Friend Property GraphFormatIndexes As New List(Of Integer)
    Friend Property PrintPReview As Boolean = False
    Friend Property GenerationDetails As Object = ""
    '------------------------------------------------------------------------------------------------------------------

    'Variables to store information on the graph data, as well as the pump color gradings.
    '------------------------------------------------------------------------------------------------------------------
    Friend Property JunctionLabels As New List(Of JunctionLabelData)

    Friend PipeAxisXIndex As New List(Of Integer)

#End Region

#Region "Variables Used Just by the Base CGraph"

    Private AnnotationsSaved As New List(Of TextAnnotation)

    Private tempgraphset As New CGraphSet

    Friend Property SeriesPipesAndSections As New List(Of PipeAndSection)

    Friend Property PFARecords As New List(Of SeriesAndPointIndex)

    Private defaultGraphFont As New Font("Tahoma", 16)


    Private JCTrects As New List(Of Jrect)

    Private PFArects As New List(Of Jrect)

    Private nextRedColors As New List(Of Color)
    Private nextBlueColors As New List(Of Color)


    Private SystemPlotToggle As Integer = 0 'A variable to keep track of whether or not we should plot the system delivery when plotting junction HGLs

    Private lasttag As String = ""

    ''' <summary>
    ''' SortedList keeps its Integer keys in ascending order, and calling Add with a key already
    ''' present throws.
    ''' </summary>
    Private SpecialFormats As New SortedList(Of Integer, Color)

    ''' <summary>
    ''' The outer and inner lists keep their string keys sorted with the default comparer, and
    ''' calling Add with a duplicate key throws at either level.
    ''' </summary>
    Friend Property PumpColorIndexes As New SortedList(Of String, SortedList(Of String, Integer))

    '------------------------------------------------------------------------------------------------------------------

#End Region

#End Region

    Private dummyY2 As New SecondaryAxisY


    Dim ScenarioColors() As Color = {Color.MediumBlue, Color.Black}

    Private CurrentScenarioIndex As Integer = 0

    Private CurrentScenario As String = ""

    ''' <summary>
    ''' Marked so the debugger steps over it. InitializeComponent must run first, because every
    ''' WithEvents control below stays Nothing until it does.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Every command of the window routes its click to CommandClick.
        For Each c As C1.Win.C1Command.C1Command In CType(Me.C1CommandHolder1.Commands, IEnumerable)
            AddHandler c.Click, AddressOf CommandClick
        Next
    End Sub

End Class
