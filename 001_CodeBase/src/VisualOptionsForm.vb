Imports System.Drawing.Drawing2D
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because the class is Friend, these Public fields are still reachable only within this
    ''' assembly. WithEvents is what lets Handles clauses attach, so dropping it breaks every
    ''' handler that names the control.
    ''' </summary>
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents CHK_AutoRefresh As System.Windows.Forms.CheckBox
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents OPT_InputOutput_TransientOutput As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InputOutput_Output As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InputOutput_Input As System.Windows.Forms.RadioButton
    Public WithEvents FRM_InputOutputMode As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DB As System.Windows.Forms.CheckBox
    Public WithEvents BTN_DefaultLocation As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDataOptions As System.Windows.Forms.GroupBox

    Private SaveVisualOutput As GRAPHICS.VisualPrefInfo

    ''' <summary>
    ''' Public so code outside the form can read or set them. They start False on every new
    ''' instance.
    ''' </summary>
    Public RENVEVIAComboBoxesInitialized As Boolean = False
    Public RENVEVIAListBoxesInitialized As Boolean = False

    Dim RefreshCheckBox As Integer
    Dim CheckedByUser As Integer
    Dim ActiveColor As Integer
    Dim ActiveMap As Integer
    Dim InOutType As Integer

    ' The parameter filters of the visual report (VisualPrefInfo.VRParamFilter), as the Tag of
    ' the filter options: the parameters the output control lists, or all available ones.
    Private Const OutputFilter_Control As Integer = 0
    Private Const OutputFilter_AllAvailable As Integer = 1

    ' The keys (item values) of the text options list, as LoadVisualControlOptions checks them.
    Private Const VRTitle As Integer = 0
    Private Const VRFilename As Integer = 1
    Private Const VRUnits As Integer = 3
    Private Const VRScenario As Integer = 4
    Private Const VRGrid As Integer = 5
    Private Const VRBackgroundPicture As Integer = 6
    Private Const VRClosedValves As Integer = 7
    Private Const VRClosedPipes As Integer = 8
    Private Const VRTime As Integer = 9
    Private Const VRShowLinkedPipes As Integer = 10

    ' The visual preference field of a database: its options are used (1) or overridden here (2).
    Private Enum DBFlagEnum
        DBYes = 1
        DBNo = 2
    End Enum

    ' VB flag values, as VisualPrefInfo keeps them (VRColorMapAbs -1 compares magnitudes).
    Private Enum BoolEnum
        [FALSE] = 0
        [TRUE] = -1
    End Enum

    ' The highest IDs of the pipe and junction output parameter lists (OUTPUT fills them from 1).
    Private ReadOnly Property LastPipeOutputParam() As Integer
        Get
            Return UBound(PipeOutputParams)
        End Get
    End Property

    Private ReadOnly Property LastJctOutputParam() As Integer
        Get
            Return UBound(JctOutputParams)
        End Get
    End Property

    ''' <summary>
    ''' Where the parameter of list value ListValue stands among the parameters the visual report
    ''' shows in mode InOutType (1-based), 0 when it is not shown. ObjType is 2 for pipes, 1 for
    ''' junctions; with the output control filter in steady output the list value is a place in
    ''' the output display order, as TransferInOutTypeParameters stores it.
    ''' </summary>
    Private Function IsParameterShownInVR(ByVal ObjType As Integer, ByVal InOutType As Integer, ByVal Filter As Integer, ByVal ListValue As Integer) As Integer
        Dim ParamID As Integer = ListValue
        Dim i As Integer
        With VisualOutput
            If .NumPipeParams Is Nothing Then Return 0
            If ObjType = 2 Then
                If InOutType = GRAPHICS.VRModeEnum.ModeSteadyOutput And Filter = OutputFilter_Control Then
                    ParamID = COMPDATA.OutputData.DisplayOrderPipe(ListValue).ParamID
                ElseIf InOutType = GRAPHICS.VRModeEnum.ModeTransientOutput And Filter = OutputFilter_Control Then
                    ' A list value of 0 or less stores the negated ID, as TransferInOutTypeParameters does.
                    If ListValue > 0 Then
                        ParamID = COMPDATA.OutputData.DisplayOrderPipeTrans(ListValue).ParamID
                    Else
                        ParamID = -COMPDATA.OutputData.DisplayOrderPipeTrans(Math.Abs(ListValue)).ParamID
                    End If
                End If
                For i = 1 To .NumPipeParams(InOutType)
                    If .PipeParameters(InOutType, i) = ParamID Then Return i
                Next i
            Else
                If InOutType <> GRAPHICS.VRModeEnum.ModeInput And Filter = OutputFilter_Control Then ParamID = COMPDATA.OutputData.DisplayOrderJct(ListValue).ParamID
                For i = 1 To .NumJctParams(InOutType)
                    If .JctParameters(InOutType, i) = ParamID Then Return i
                Next i
            End If
        End With
        Return 0
    End Function

    ''' <summary>Puts the items of LocalList in alphabetical order of their names; values and check marks go with them.</summary>
    Private Sub SortListBox(ByVal LocalList As AFTCheckedListBox)
        Dim Checked As New List(Of AFTListItem)
        Dim SortedItems As New List(Of AFTListItem)
        Dim i As Integer
        For i = 0 To LocalList.AFTList.Count - 1
            SortedItems.Add(LocalList.AFTList(i))
            If LocalList.GetItemChecked(i) Then Checked.Add(LocalList.AFTList(i))
        Next i
        SortedItems.Sort(Function(a As AFTListItem, b As AFTListItem) String.Compare(a.Name, b.Name, StringComparison.CurrentCultureIgnoreCase))
        ' BindStart gives the list a new, empty item list.
        LocalList.BindStart()
        For Each Item As AFTListItem In SortedItems
            LocalList.AFTList.Add(Item)
        Next
        LocalList.BindEnd()
        For i = 0 To LocalList.AFTList.Count - 1
            LocalList.SetItemChecked(i, Checked.Contains(LocalList.AFTList(i)))
        Next i
    End Sub

    ' The FontArray slots: data (comment) font, title font and legend font.
    Private Const VRCommentFont As Integer = 1
    Private Const VRTitleFont As Integer = 2
    Private Const VRLegendFont As Integer = 3

    Dim NumMaps As Integer
    ''' <summary>
    ''' These arrays are Nothing until ReDim gives them a size. Reading Length or an element before
    ''' then throws NullReferenceException.
    ''' </summary>
    Dim ColorMapValue() As Single
    Dim ColorMapOperator() As Integer
    Dim ColorMapColor() As Integer
    ''' <summary>
    ''' VB array bounds are upper bounds, so Oper(4) has five slots, indices 0 to 4.
    ''' </summary>
    Dim Oper(4) As String
    ''' <summary>
    ''' Likewise FontArray(3) has four slots, indices 0 to 3.
    ''' </summary>
    Dim FontArray(3) As Font

    Dim ResetDBFlag As Integer
    Dim LoadFlag As Boolean
    ''' <summary>
    ''' Single keeps about seven significant digits, so a value like 1234.5678 is held as roughly
    ''' 1234.568.
    ''' </summary>
    Dim Max As Single = 0.0
    Dim Min As Single = 0.0
    Dim MaxForDigits As Single = 0.0
    Dim MinForDigits As Single = 0.0

    ''' <summary>
    ''' With Just My Code on, the debugger steps over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' Field initializers, such as the False flags and the zero Max and Min, run right after
        ' this call and before InitializeComponent. So they already hold their values when the
        ' controls are built.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the controls
        InitListControls(Me)
        ' Set after InitializeComponent so it overrides any colour assigned there. ForeColor is
        ' ambient, so child controls without their own ForeColor follow the current Windows text
        ' colour.
        Me.ForeColor = SystemColors.WindowText
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer, and managed objects must only be
        ' released on the True path.
        If Disposing Then
            ' components is Nothing when no designer component was added to the container.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Always called, whether Disposing is True or False, so the base form still releases its
        ' window and child controls.
        MyBase.Dispose(Disposing)
    End Sub

End Class
