' Designer half of a dialog form implementing JUNCTION.iCommonJunctionForm: it declares the
' controls as fields and holds state shared with the rest of the class, the constructor builds the
' controls through InitializeComponent, and Dispose frees the designer's component container
' before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach to these controls; assigning a new
    ''' control to the field moves those handlers to it.
    ''' </summary>
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CHK_SyncArrangement As System.Windows.Forms.CheckBox
    Public WithEvents CMB_Pipes_a As CodeBase.AFTComboBox
    Public WithEvents CMB_Pipes_b As CodeBase.AFTComboBox
    Public WithEvents CMB_Pipes_c As CodeBase.AFTComboBox
    Public WithEvents BTN_Left As System.Windows.Forms.Button
    Public WithEvents BTN_Right As System.Windows.Forms.Button
    Public WithEvents LBL_Message As System.Windows.Forms.Label
    Public WithEvents LBL_Pipes_a As System.Windows.Forms.Label
    Public WithEvents LBL_Pipes_b As System.Windows.Forms.Label
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

    Public RENVEVIAComboBoxesInitialized As Boolean = False
    Public RENVEVIAListBoxesInitialized As Boolean = False

    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Private Rotation As Integer
    Public FormJctObj As CJctCommon
    Private FillGrid As Integer
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
    Private LoadFlag As Boolean
    Private OriginalCustomData As String
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is sized with ReDim.
    ''' </summary>
    Private SaveDAIDs() As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer, where managed members such as
        ' components must not be touched.
        If Disposing Then
            Static fTerminateCalled As Boolean
            If Not fTerminateCalled Then
                fTerminateCalled = True
            End If
            ' components stays Nothing when no designer component needed a container, so the check
            ' avoids calling Dispose on Nothing.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
