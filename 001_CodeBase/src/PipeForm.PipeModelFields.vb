' Declares part of a pipe-model form. The constructor builds the designer controls, then calls
' BindStart followed by BindEnd on the geometry, size and type combo boxes in turn. Dispose
' releases the component container only on the explicit disposal path, then always hands off to
' the base form. The remaining members are the form's controls, declared as WithEvents fields for
' restraint, wavespeed, elasticity, size, friction and length inputs.
Imports C1.Win.C1FlexGrid

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form
	' Set by the first disposing call of Dispose.
	Private DisposeCalled As Boolean

    ''' <summary>
    ''' VB arrays are declared by upper bound, so this holds six flags, indices 0 through 5, each
    ''' False until assigned.
    ''' </summary>
    Private InternalResistanceFlag(5) As Boolean

  <System.Diagnostics.DebuggerNonUserCode()>
  Public Sub New()
    InitializeComponent()
    ' InitializeComponent must run first because it creates these combo boxes; calling BindStart
    ' on a field that is still Nothing would throw a NullReferenceException.
    CMB_Geometry.BindStart()
    CMB_Geometry.BindEnd()
    CMB_Size.BindStart()
    CMB_Size.BindEnd()
    CMB_Type.BindStart()
    CMB_Type.BindEnd()
  End Sub

    'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' When Disposing is False the call comes from the finalizer, where managed objects such as
		' components may already be finalized, so only the base call runs.
		If Disposing Then
            ' DisposeCalled only goes from False to True here, and only on the Disposing path; a finalizer
            ' call leaves it unchanged.
            If Not DisposeCalled Then
                DisposeCalled = True
            End If
			' The check skips disposal when components was never assigned.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs on both paths so the base Form always releases its own resources, whatever the
		' Disposing flag.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events.
    ''' </summary>
    Public WithEvents BTN_SameAsPrev As System.Windows.Forms.Button
    Public WithEvents CMB_RestraintType As AFTComboBox
    Public WithEvents TXT_C1 As System.Windows.Forms.TextBox
    Public WithEvents OPT_Wavespeed_User As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Wavespeed_Calculated As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Wavespeed As System.Windows.Forms.TextBox
    Public WithEvents CMB_WavespeedUnits As AFTComboBox
    Public WithEvents LBL_RestraintType As System.Windows.Forms.Label
    Public WithEvents LBL_C1 As System.Windows.Forms.Label
    Public WithEvents LBL_Wavespeed As System.Windows.Forms.Label
    Public WithEvents FRM_Wavespeed As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ModulusElasticity As System.Windows.Forms.TextBox
    Public WithEvents CMB_ModulusElasticityUnits As AFTComboBox
    Public WithEvents TXT_WallThickness As System.Windows.Forms.TextBox
    Public WithEvents CMB_WallThicknessUnits As AFTComboBox
    Public WithEvents TXT_PoissonRatio As System.Windows.Forms.TextBox
    Public WithEvents CHK_Scaling As System.Windows.Forms.CheckBox
    Public WithEvents TXT_ScalingFactor As System.Windows.Forms.TextBox
    Public WithEvents CMB_Material As AFTComboBox
    Public WithEvents CMB_NonCylinder1Units As AFTComboBox
    Public WithEvents TXT_NonCylinder1 As System.Windows.Forms.TextBox
    Public WithEvents CMB_NonCylinder2Units As AFTComboBox
    Public WithEvents TXT_NonCylinder2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These three are the combo boxes the constructor pairs with BindStart and BindEnd.
    ''' </summary>
    Public WithEvents CMB_Size As AFTComboBox
    Public WithEvents CMB_Type As AFTComboBox
    Public WithEvents CMB_Geometry As AFTComboBox
    Public WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
    Public WithEvents CMB_InnerDiameterUnits As AFTComboBox
    Public WithEvents LBL_WallThickness As System.Windows.Forms.Label
    Public WithEvents LBL_ModulusElasticity As System.Windows.Forms.Label
    Public WithEvents LBL_PoissonRatio As System.Windows.Forms.Label
    Public WithEvents LBL_Scaling2 As System.Windows.Forms.Label
    Public WithEvents LBL_Material As System.Windows.Forms.Label
    Public WithEvents LBL_NonCylinder2 As System.Windows.Forms.Label
    Public WithEvents LBL_NonCylinder1 As System.Windows.Forms.Label
    Public WithEvents LBL_Size As System.Windows.Forms.Label
    Public WithEvents LBL_Type As System.Windows.Forms.Label
    Public WithEvents LBL_Geometry As System.Windows.Forms.Label
    Public WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
    Public WithEvents FRM_Size As System.Windows.Forms.GroupBox
    Public WithEvents BTN_LoadDefaultFrictionDataSet As System.Windows.Forms.Button
    Public WithEvents CMB_FrictionUnits As AFTComboBox
    Public WithEvents TXT_Friction As System.Windows.Forms.TextBox
    Public WithEvents CMB_FrictionType As AFTComboBox
    Public WithEvents CMB_FrictionDatabase As AFTComboBox
    Public WithEvents OPT_FrictionDatabase_Unspecified As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FrictionDatabase_Database As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FrictionDatabase As System.Windows.Forms.GroupBox
    Public WithEvents FRM_Friction As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Length As System.Windows.Forms.TextBox
    Public WithEvents CMB_Length As AFTComboBox
    Public WithEvents FRM_Length As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The leading underscore is part of the field name, so any Handles clause must use it exactly
    ''' as written.
    ''' </summary>
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	''' <summary>
	''' The type is written with its C1Command namespace because the file imports only
	''' C1.Win.C1FlexGrid, which does not bring this type into scope.
	''' </summary>
	Public WithEvents TAB_PipeModel As C1.Win.C1Command.C1DockingTabPage
End Class
