' Partial Windows Forms dialog that implements both junction-form interfaces and declares its
' controls and per-form state. The constructor first builds the designer controls, then calls
' BindStart and BindEnd in turn on eight event combo boxes, covering first and second object and
' location for a first and a second event. The remaining fields hold the usage mode, the edited
' junction object, grid column geometry, focus and flag values, and public cancel and index fields
' that callers can read.
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' These calls rely on the controls that InitializeComponent sets up, so they must stay
        ' after it; each box gets its BindEnd straight after its BindStart before the next box is
        ' handled.
        CMB_EventFirstObject_FirstEvent.BindStart()
        CMB_EventFirstObject_FirstEvent.BindEnd()

        CMB_EventFirstLocation_FirstEvent.BindStart()
        CMB_EventFirstLocation_FirstEvent.BindEnd()

        CMB_EventSecondObject_FirstEvent.BindStart()
        CMB_EventSecondObject_FirstEvent.BindEnd()

        CMB_EventSecondLocation_FirstEvent.BindStart()
        CMB_EventSecondLocation_FirstEvent.BindEnd()

        CMB_EventFirstObject_SecondEvent.BindStart()
        CMB_EventFirstObject_SecondEvent.BindEnd()

        CMB_EventFirstLocation_SecondEvent.BindStart()
        CMB_EventFirstLocation_SecondEvent.BindEnd()

        CMB_EventSecondObject_SecondEvent.BindStart()
        CMB_EventSecondObject_SecondEvent.BindEnd()

        CMB_EventSecondLocation_SecondEvent.BindStart()
        CMB_EventSecondLocation_SecondEvent.BindEnd()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only a managed dispose (Disposing True) releases the components container, while the
        ' base Dispose below runs in both cases.
        If Disposing Then
            ' The container can be Nothing when the designer added no components that need it.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button

    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
#End Region

    Dim mvarFormUsage As GlobalMod.specwinUsageEnum
    Public FormJctObj As CJctCommon
    Dim OriginalCustomData As String
    ''' <summary>
    ''' New Single(4) gives five elements, indices 0 to 4, because Visual Basic array bounds are
    ''' inclusive.
    ''' </summary>
    Dim GridWidth() As Single = New Single(4) {}
    Dim GridLeft() As Single = New Single(4) {}
    Dim LoadFlag As Boolean
    Dim CloseFormFlag As Boolean
    Dim RowOnFocus As Integer
    Dim ColOnFocus As Integer
    Dim HighlightOn As Integer
    Dim Popup As Integer
    Dim GridLeftShow As Single
    Dim FillGrid As Integer
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
    Private PreviousType As Integer
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without a size, so it stays Nothing until some code allocates it.
    ''' </summary>
    Private SaveDAIDs() As Integer

End Class
