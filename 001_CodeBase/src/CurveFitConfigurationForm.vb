' Holds the state for a Windows Forms dialog that configures pump curve-fit data. It declares the
' designer-generated controls for reference-density options, POR and AOR range entry, and a fifth
' graph tab. It also declares arrays for several pump configurations and their raw data sets,
' per-column grid descriptors, chart definitions, and fluid, pipe-material and insulation objects.
' Because the class is Partial, other parts of the same class use these fields.
Imports C1.Win.C1Chart
Imports System.Math
Imports DevExpress.XtraCharts

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer-created components; the form's disposal code is expected to dispose
    ''' of it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The text box and the three radio buttons below choose the reference density: a user-entered
    ''' value, no density correction, or water at STP.
    ''' </summary>
    Friend WithEvents TXT_UserRefDensity As System.Windows.Forms.TextBox
    Friend WithEvents OPT_UserSpecified As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_NoDensityCorrection As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_WaterSTP As System.Windows.Forms.RadioButton
    Friend WithEvents PNL_RefDensity As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' C1 docking tab page for the fifth graph, with its own panel, customize, print and update
    ''' buttons, and a maximum-X entry.
    ''' </summary>
    Friend WithEvents TAB_Graph_5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PNL_Graph_5_Controls As System.Windows.Forms.Panel
    Friend WithEvents BTN_CustomGraph_5 As System.Windows.Forms.Button
    Friend WithEvents BTN_PrintGraph_5 As System.Windows.Forms.Button
    Friend WithEvents BTN_UpdateGraph_5 As System.Windows.Forms.Button
    Friend WithEvents TXT_MaxX_5 As System.Windows.Forms.TextBox
    Friend WithEvents LBL_MaxX_5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls for the preferred operating range: no range, a standard, or user-specified low and
    ''' high values, with labels for both the BEP flow and the end values.
    ''' </summary>
    Friend WithEvents OPT_PORUserSpec As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_PORHIStandard As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_POR As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_PORHigh As System.Windows.Forms.TextBox
    Friend WithEvents TXT_PORLow As System.Windows.Forms.TextBox
    Friend WithEvents LBL_PORHighBEPQ As System.Windows.Forms.Label
    Friend WithEvents LBL_PORHighEnd As System.Windows.Forms.Label
    Friend WithEvents LBL_PORLowBEPQ As System.Windows.Forms.Label
    Friend WithEvents LBL_PORLowEnd As System.Windows.Forms.Label
    ''' <summary>
    ''' Allowable operating range entry: low-flow and high-flow limits, each given at minimum speed
    ''' and at full speed, plus a label for the flow units.
    ''' </summary>
    Friend WithEvents FRM_AOR As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_AORLowFlowMinSpeed As System.Windows.Forms.TextBox
    Friend WithEvents TXT_AORLowFlowFullSpeed As System.Windows.Forms.TextBox
    Friend WithEvents LBL_AORLowFlow As System.Windows.Forms.Label
    Friend WithEvents LBL_AORMinSpeed As System.Windows.Forms.Label
    Friend WithEvents LBL_AORFullSpeed As System.Windows.Forms.Label
    Friend WithEvents LBL_AORHighFlow As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OPT_PORNone As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_AORUserSpec As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_AORNone As System.Windows.Forms.RadioButton
    Friend WithEvents TXT_AORHighFlowMinSpeed As System.Windows.Forms.TextBox
    Friend WithEvents TXT_AORHighFlowFullSpeed As System.Windows.Forms.TextBox
    Friend WithEvents LBL_AORFlowUnits As System.Windows.Forms.Label

    ''' <summary>
    ''' Public, so the code that creates the form can read or set the raw data set directly.
    ''' </summary>
    Public RawDataObj As CRawDataSet

    Private mvarCurrentConfig As Integer
    Private mvarNumPumpConfigs As Integer
    ''' <summary>
    ''' These configuration arrays are declared without bounds, so they must be dimensioned before
    ''' any element is read.
    ''' </summary>
    Private mvarPumpConfig() As CPumpConfiguration
    Private mvarConfigRawData() As CRawDataSet
    Private mvarOriginalConfigIndex() As Integer 'Configuration index for the current curve data set in the overall PWS data object
    Private mvarFluidObj As CFluid
    Private mvarMaterialObj As CPipeMaterial
    Private mvarInsulationObj As CInsulation
    Private OriginalCustomIndex As Integer

    Friend HelpContextID As Integer ' Set by Form that creates current instance of this form

    ''' <summary>
    ''' Graph X-axis limits, held as Single.
    ''' </summary>
    Private mvarMaxGraphX As Single
    Private mvarMinGraphX As Single

    Private mvarPumpName As String

    Private mvarPumpJctIndex As Integer
    Private FluidIsInI4Format As Boolean

    'Avoids unwanted change events when form is being loaded
    Private LoadFlag As Boolean

    Private mvarDontShowGraph As Boolean
    ''' <summary>
    ''' Fixed integer widths for four layouts of the form: single pump, multiple pumps, non-pump
    ''' junction and solid.
    ''' </summary>
    Private Const SinglePumpFormWidth As Integer = 700
    Private Const MultiplePumpFormWidth As Integer = 900
    Private Const NonPumpJctWidth As Integer = 650
    Private Const SolidWidth As Integer = 650

    Private NumDataCols As Integer
    ''' <summary>
    ''' Per-column descriptor arrays for the data grid; they are also unsized until dimensioned.
    ''' NumDataCols holds the column count.
    ''' </summary>
    Private ColDataType() As colDataTypeEnum
    Private ColEditType() As colEditTypeEnum
    Private ColUnitFamily() As Integer  '0 if not units, otherwise index to unit family
    Private ColUnits() As String
    Private ColDependantType() As colDependantTypeEnum
    Private ColYRawDataIndex() As Integer
    Private ColPropertyObjIndex() As Integer
    Private ColFastChart() As Boolean

    Private ColCurveFitConstants() As CurveFitConstStruct
    ''' <summary>
    ''' Fixed cap of 5 curve-fit constants.
    ''' </summary>
    Private Const MaxCurveFitConst As Integer = 5
    Private NumDataCharts As Integer
    Private DataChartDefinition() As DataChartStruct

    Private FirstDataRowOffset As Integer
    Private Const FirstTabIndexForCharts As Integer = 3 'index of first graph in tab control for charts

    Private mvarPumpConfigDataStatus As ConfigStatus
    Private mvarConfigType As pumpconfigtype
    Private mvarFormUsageType As formusageEnum
    Private FlowType As Integer
    Private PressureType As Integer
    Private PowerType As Integer
    Private UsePressureNotDeltaP As Boolean

    ''' <summary>
    ''' The slurry values below are public; the units in their names (lbm/sec-ft, psia) show the
    ''' units each value is stored in.
    ''' </summary>
    Public LocalSlurryMRawDataUsed As Integer  'Index to local M raw data used, -1 if none
    Private mvarLocalSlurryMRawData As CRawDataSet
    Public KPowerLaw_lbm_p_sec_ft As Single
    Public nPowerLaw As Single
    Public RcBingham_lbm_p_sec_ft As Single
    Public SyBinghamPsia As Single
    Public NSL_ViscUnits_k As String
    Public NSL_ViscUnits_n As String

    'Form-level variable to determine if junction has a master master solid (spray chamber)
    Private JctIsSpray As Boolean


    'Form-level variables to support flash animation of buttons ****************************
    Private ButtonFlashCount As Integer
    '***************************************************************************************

    'Form-level variable to determine if custom graph has been created in this instance of upper graph
    Private GraphHasBeenCustomizedHere As Boolean

    'Form-level variables to simpify finding first enthaly and density column
    Private FirstEnthalpyCol As Integer
    Private FirstDensityCol As Integer

    ''' <summary>
    ''' Records which edit grid is currently active.
    ''' </summary>
    Private CurrentEditGrid As EditGridEnum
End Class
