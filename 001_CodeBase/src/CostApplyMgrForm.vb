Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_ChangeData_UseCurrent As System.Windows.Forms.Button
    Public WithEvents OPT_ApplyTo_AllObjects As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTo_AllObjectsInGroup As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ApplyTo_ThisObject As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ApplyTo As System.Windows.Forms.GroupBox
    Public WithEvents OPT_DataToChange_AllData As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DataToChange_CurrentCategory As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DataToChange_CurrentItem As System.Windows.Forms.RadioButton
    Public WithEvents FRM_DataToChange As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ChangeData_ResetToDefault As System.Windows.Forms.Button
    Public WithEvents FRM_DataChange As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ResetCategory As System.Windows.Forms.Button
    Public WithEvents OPT_SortJcts_Number As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SortJcts_Type As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SortJcts As System.Windows.Forms.GroupBox
    Public WithEvents CMB_ExpandCollapse As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents GRD_CostApply As CodeBase.RENVEVIAGrid
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents IMG_OptUnSelected As System.Windows.Forms.PictureBox
    Public WithEvents IMG_OptSelected As System.Windows.Forms.PictureBox
    Public WithEvents LBL_ExpandCollapse As System.Windows.Forms.Label

    Private mvarFormObjType As COMPDATA.objtypesEnum    'The form object type (Pipeline or Junction)
    Private mvarFormObjIndex As Integer         'The form object index (Pipeline or Junction)
    Public AFTComboBoxesInitialized As Boolean = False

    '*BACKUP OBJECTS FOR COMMAND LOGGER
    Private LocalBackupJctObj As CJctCommon   'junction object for command logger to act apon
    Private LocalBackupPipeObj As CPipe     'pipeline object for command logger to act apon


    'Columns
    Private Const grdcolObjType As Integer = 0

    ''' <summary>
    ''' Column index 0 is also used by grdcolObjType and grdcolCategory, so which meaning applies
    ''' depends on the kind of row being read, not on the constant alone.
    ''' </summary>
    Private Const grdcolObjTagName As Integer = 0          '(HIDDEN COLUMN)

    Private Const grdcolCategory As Integer = 0            '(HIDDEN COLUMN)  268

    ''' <summary>
    ''' Index 1 is shared with grdcolDBDesc and grdcolCatItemDesc, so renumbering one of these names
    ''' moves only that name's column and leaves the others at 1.
    ''' </summary>
    Private Const grdcolDBAllSelect As Integer = 1    '(HIDDEN COLUMN)  168
    Private Const grdcolDBDesc As Integer = 1         '(HIDDEN COLUMN)  180

    Private Const grdcolCatItemDesc As Integer = 1            '268
    Private Const grdcolCatItemValue As Integer = 2           '168

    Private Const PipeFlag As String = "P"            'A continuation of these constants must agree with the constants
    Private Const JctTypeFlag As String = "JT"        '     defined in the frmPICConstantSetup Form.
    Private Const RangeSetFlag As String = "RS"       '     Keep in mind that the grid uses variant data type so the
    Private Const CostDBFlag As String = "CD"         '     flags (or index) must be the same between the two
    Private Const EnergyCostDBFlag As String = "ECD"
    Private Const MultiplierFlag As String = "M"
    Private Const MaxCostGroupFlag As String = "MCG"
    ''' <summary>
    ''' "S" is also the value of StartFlag and SelectedFlag, so a cell holding "S" can only be read
    ''' correctly together with the column or row it came from.
    ''' </summary>
    Private Const ServiceFlag As String = "S"

    Private Const StartFlag As String = "S"           'The Start Flag is used to determine when to expand groups
    Private Const EndFlag As String = "E"             'The End Flag is used to determine when to collapse all

    Private Const AllFlag As String = "A"             'This flag is for the All/Selected logic of Cost Databases.
    Private Const SelectedFlag As String = "S"

    Private Const UnitsFlag As String = "U"

    Private Const SepChar As String = "-"         'This is the seperate character for the point values for points in Junction.

    ''' <summary>
    ''' Stands in for a junction index to mean every junction, so it must not equal any real
    ''' junction index.
    ''' </summary>
    Private Const AllJctFlag As Integer = 9999         'This is a special flag for Junctions to designate ALL

    Private mvarNumPipeCostDBs As Integer   'This variable holds the number of Pipeline Cost Databases
    Private mvarPipeCostDBs() As String     'This variable holds the Pipeline Cost Databases

    Private mvarNumJctCostDBs As Integer    'This variable holds the number of Junction Cost Databases
    Private mvarJctCostDBs() As String      'This variable holds the Junction Cost Databases

    Private mvarNumEnergyCostDBs As Integer 'Holds the number of Energy Cost Databases.
    Private mvarEnergyCostDBs() As String   'Holds the Energy Cost Databases.

    Private mvarJctSortType As jctsortEnum  'This variable holds a flag for how the Junctions should be sorted

    ''' <summary>
    ''' The count is held apart from mvarSaveCostDBDesc, so the two must be updated together.
    ''' </summary>
    Private mvarSaveNumCostDBs As Integer   'Used for Junction points to save the number cost databases
    Private mvarSaveCostDBDesc() As String 'Used for Junction points to save the Cost Database Description.


    Private ColOnFocus As Integer
    Private RowOnFocus As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' Controls and their WithEvents handlers are Nothing until InitializeComponent runs, so no
        ' control may be used before that call.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' components stays Nothing when the designer created no container-owned components, so
            ' it is checked before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form disposes its own resources, and this call runs whether or not Disposing is
        ' set.
        MyBase.Dispose(Disposing)
    End Sub

End Class
