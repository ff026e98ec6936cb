' Declares the controls and working state of a Windows Forms dialog that implements four JUNCTION
' interfaces. The WithEvents controls include paste, clear, import, copy and add-time menu items,
' a chart, loss-source radio buttons and reduced-port inputs. The plain fields hold form flags,
' raw-data import state, grid focus positions and numeric working values, which Visual Basic
' starts at zero, False or Nothing.
Imports JUNCTION
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declaring controls WithEvents lets handler methods attach through Handles clauses, and
    ''' assigning a new control to one of these fields moves those handlers from the old control to
    ''' the new one.
    ''' </summary>
    Friend WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Friend WithEvents FRM_LossSource As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_OptionalTabNote As System.Windows.Forms.Label
    Friend WithEvents OPT_FromOpenPctTable As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_FixedLoss As System.Windows.Forms.RadioButton
    Friend WithEvents CHK_RedPortLoss As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_RedPortLoss As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_RedPortUnits As AFTComboBox
    Friend WithEvents CMB_RedPortType As AFTComboBox
    Friend WithEvents LBL_RedPortType As System.Windows.Forms.Label
    Friend WithEvents LBL_OutletAngle As System.Windows.Forms.Label
    Friend WithEvents LBL_InletAngle As System.Windows.Forms.Label
    Friend WithEvents LBL_PortDia As System.Windows.Forms.Label
    Friend WithEvents CHK_AngleSame As System.Windows.Forms.CheckBox
    Friend WithEvents TXT_OutletAngle As System.Windows.Forms.TextBox
    Friend WithEvents TXT_InletAngle As System.Windows.Forms.TextBox
    Friend WithEvents IMG_RedPortType As System.Windows.Forms.PictureBox
    Friend WithEvents IMG_LargeRedPortType As System.Windows.Forms.PictureBox
    Friend WithEvents IMG_3KEquation As System.Windows.Forms.PictureBox
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents mCvVsTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCvVsOpenPct As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Both flags start as False, like every Boolean field in Visual Basic, and are public so code
    ''' outside the form can read or set them.
    ''' </summary>
    Public RENVEVIAComboBoxesInitialized As Boolean
    Public RENVEVIAListBoxesInitialized As Boolean

    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    Private NewGridComboIndex As Integer
    Private CloseFormFlag As Boolean
    Private HighlightOn As Boolean

    Private LoadFlag As Boolean


    Public FormJctObj As CJctCommon

    Private OriginalCustomData As String
    Private PreviousType As Integer

    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer



    Public TempRawDataObj As CRawDataSet
    Public TempRawDataOverwrite As Integer
    Public RawDataFileName As String

    ''' <summary>
    ''' Three separate Integer row and column pairs, each starting at 0, so three focus positions
    ''' are kept independently of one another.
    ''' </summary>
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusParameters As Integer
    Private ColOnFocusParameters As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer


    Private ButtonFlashCount As Integer

    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' SaveDAIDs holds no array (Nothing) until ReDim sizes it, while NumSaveDAIDs starts at 0.
    ''' </summary>
    Private SaveDAIDs() As Integer

    ''' <summary>
    ''' In a Visual Basic declaration list one trailing As clause types every name before it, so all
    ''' nine names here and the three on the next line are Single, each starting at 0.
    ''' </summary>
    Private K, K1, F1, F2, F3, F4, F5, F6, F7 As Single
    Private Beta, Beta2, ft As Single

    Private varLineSize As Single
    Private varLineArea As Single
    Private varRedPortDia As Single
    Private varRedPortArea As Single
    Private varInletAngle As Single
    Private varOutletAngle As Single

    ''' <summary>
    ''' Under the same rule both names are Boolean, and both start as False.
    ''' </summary>
    Private UsePortAreaFlag, ConfigOnly As Boolean
End Class
