' Declares the controls and working state of a dialog for fluid and system property settings:
' equation of state, enthalpy model, three accuracy choices, the specific heat ratio source, the
' fluid database options and a list of available fluids. Integer constants give the values the
' option settings, usage mode, database source, fluid lists and demo limits are compared against.
' FillGeneralList raises the workspace change flag before refreshing the input window. The
' list-view column sorter is created together with the form instance.
Imports EPAnetClasses
Imports COMPDATA
Imports Arrow
Imports SysCalc
Imports C1.Win.C1Command
Imports EGIS
Imports EGIS.ShapeFileLib
Imports C1.Win.C1Report
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SystemPropertiesForm_Arrow
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Runs the base Form constructor first, then InitializeComponent builds the controls; until it
	''' returns, every WithEvents control field below is Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose; when called from
		' finalization (Disposing False) they are left alone.
		If Disposing Then
			' The check covers a form for which no component container was created.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases, so the form's own resources are released even when
		' components is Nothing.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents TXT_Z As System.Windows.Forms.TextBox
    Public WithEvents CMB_EquationOfState As AFTComboBox
    Public WithEvents OPT_SonicAccuracy_High As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SonicAccuracy_Standard As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SonicAccuracy As System.Windows.Forms.GroupBox
    Public WithEvents OPT_GammaAccuracy_Standard As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GammaAccuracy_High As System.Windows.Forms.RadioButton
    Public WithEvents FRM_GammaAccuracy As System.Windows.Forms.GroupBox
    Public WithEvents OPT_PropertyAccuracy_Standard As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PropertyAccuracy_High As System.Windows.Forms.RadioButton
    Public WithEvents FRM_PropertyAccuracy As System.Windows.Forms.GroupBox
    Public WithEvents FRM_Accuracy As System.Windows.Forms.GroupBox
	Public WithEvents TXT_SpecificHeatRatio As System.Windows.Forms.TextBox
    Public WithEvents OPT_SpecificHeatRatioSource_Database As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SpecificHeatRatioSource_User As System.Windows.Forms.RadioButton
    Public WithEvents LBL_SpecificHeatRatio As System.Windows.Forms.Label
    Public WithEvents FRM_SpecificHeatRatioSource As System.Windows.Forms.GroupBox
    Public WithEvents BTN_LoadFromFile As System.Windows.Forms.Button
    Public WithEvents TXT_Alias As System.Windows.Forms.TextBox
    Public WithEvents BTN_Search As System.Windows.Forms.Button
    Public WithEvents OPT_Database_Chempak As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Database_RENVEVIAStandard As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Database_ASME As System.Windows.Forms.RadioButton
    Public WithEvents BTN_CreateMixture As System.Windows.Forms.Button
    Public WithEvents BTN_Add As System.Windows.Forms.Button
    Public WithEvents LVW_AvailableFluids As System.Windows.Forms.ListView
    Public WithEvents LBL_Looking As System.Windows.Forms.Label
    Public WithEvents FRM_DatabaseOptions As System.Windows.Forms.GroupBox
    Public WithEvents CMB_EnthalpyModel As AFTComboBox
    Friend WithEvents cmData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mFluidData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSystemData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mAllData As System.Windows.Forms.ToolStripMenuItem
#End Region 

	Private SaveSystemData As SystemProperties

	Private CloseFormFlag As Boolean
	Private Loaded As Boolean
	Private LoadFlag As Boolean
	Private TempNumChempakFluids As Integer
	Private CPFluidName() As String
	Private CPFluidNameAlias() As String
	Private NumFluidAlias As Integer
	Private DemoChempakFluids() As String
	Private FluidFlag As Integer
	Private LastDatabaseChoice As Integer
	
	''' <summary>
	''' Compared against FormUsageSystemProperties (0) and FormUsageNewAnalysis (1) below.
	''' </summary>
	Private mvarFormUsageType As Integer
	
	' Values of mvarFormUsageType.
	Private Const FormUsageSystemProperties As Integer = 0
	Private Const FormUsageNewAnalysis As Integer = 1
	
	''' <summary>
	''' These are Integer constants that take their values from DatabaseSourceEnum, so they follow
	''' that enum and can be compared directly with plain Integer settings.
	''' </summary>
	Private Const DataBaseSourceGPSA As Integer = DatabaseSourceEnum.AFTFluidDatabase
	Private Const DataBaseSourceChempak As Integer = DatabaseSourceEnum.ChempakDatabase
	Private Const DataBaseSourceASME As Integer = DatabaseSourceEnum.SteamTables
	
	' Values of SystemData.ChempakPhase (0 liquid, otherwise vapour).
	Private Enum ChempakNewName
		''' <summary>
		''' Only the vapour value has a member; liquid is 0, so a ChempakPhase of 0 matches no
		''' member of this enum.
		''' </summary>
		GAS = 1
	End Enum
	
	' The other system settings; each value is the Tag of its option button.
	Private Const AccelerationSourceGravitational As Integer = 0
	Private Const AccelerationSourceRotational As Integer = 1
	''' <summary>
	''' High accuracy is 1 and standard is 2, so a stored value of 0 matches neither accuracy
	''' constant.
	''' </summary>
	Private Const SystemPropertiesHighAccuracy As Integer = 1
	Private Const SystemPropertiesStandardAccuracy As Integer = 2
	''' <summary>
	''' Mass and mole fractions use 1 and 2, again leaving 0 unmatched.
	''' </summary>
	Private Const SystemFractionMass As Integer = 1
	Private Const SystemFractionMole As Integer = 2
	Private Const SpecificHeatRatioSourceDatabase As Integer = 0
	Private Const SpecificHeatRatioSourceUser As Integer = 1
	
	' Lists LoadFluidsIntoList fills (its DBType) and the custom fluid types they show.
	Private Const FluidPureUser As Integer = 0
	''' <summary>
	''' The list types run from 0 to 4 with no gaps, user-defined fluids being 0.
	''' </summary>
	Private Const FluidPureAFT As Integer = 1
	Private Const FluidPureChempak As Integer = 2
	Private Const FluidMixPureMixture As Integer = 3
	Private Const FluidPureBayer As Integer = 4
	
	' Values of ChempakStatus (0 not available, 1 available).
	Private Const chempakNONE As Integer = 0
	Private Const AvailablePresent As Integer = 1
	
	' Demo options that limit Chempak to the demo fluids (DemoType 1 and 3).
	Private Const DemoTypeNoSingleFluid As Integer = 1
	''' <summary>
	''' DemoTypeNoSingleFluid and DemoChempakOnly are both 1, and DemoTypeNoSingleOrMixFluids and
	''' DemoChempakAndLDB are both 3, so either pair of names tests the same two values.
	''' </summary>
	Private Const DemoTypeNoSingleOrMixFluids As Integer = 3
	Private Const DemoChempakOnly As Integer = 1
	Private Const DemoChempakAndLDB As Integer = 3
	
	''' <summary>
	''' Refreshes the model data window, whose general list shows the system properties.
	''' </summary>
	Private Sub FillGeneralList()
		' The flag is set before the refresh, so the workspace already counts as modified when the
		' input window redraws.
		WorkspaceChangeFlag = True
		FORMInput.RefreshForm()
	End Sub
	
	Private TempMaxTemperature As Single
	Private TempMinTemperature As Single
	
	''' <summary>
	''' Public, so callers can read it after the form has closed.
	''' </summary>
	Public Cancelled As Boolean
	
	'Create an instance of the column sorter class
	Private lvwColumnSorter As New ListViewColumnSorter
End Class
