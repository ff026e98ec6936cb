Partial Class BranchForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "

    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

#End Region

#Region "COMMON INTERFACE VARIABLES"

    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = New System.Windows.Forms.CheckBox()
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = New System.Windows.Forms.TextBox()
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = OPT_ApplyTransient_None
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = OPT_SpecialCondition_Closed
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = New AFTComboBox()
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = New System.Windows.Forms.TextBox()
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = New AFTComboBox()
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = New System.Windows.Forms.TextBox()
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = New System.Windows.Forms.Button
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = New System.Windows.Forms.TextBox()
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = New System.Windows.Forms.Label
        End Get
    End Property
    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            cCMB_TransientModel = New AFTComboBox()
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            cOPT_ApplyTransient_None = OPT_ApplyTransient_None
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_Ignore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            cOPT_ApplyTransient_Ignore = OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            cOPT_ApplyTransient_NoReflections = New System.Windows.Forms.RadioButton()
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_Time() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            cOPT_StartTransient_Time = OPT_StartTransient_Time
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_Single() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            cOPT_StartTransient_Single = OPT_StartTransient_Single
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualCyclic() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            cOPT_StartTransient_DualCyclic = OPT_StartTransient_DualCyclic
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualSequential() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            cOPT_StartTransient_DualSequential = OPT_StartTransient_DualSequential
        End Get
    End Property

    Public ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            cTAB_Event_FirstEvent = TAB_Event_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_First() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            cLBL_EventParameter_FirstEvent = LBL_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            cLBL_Operator_FirstEvent = LBL_Operator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            cLBL_EventValue_FirstEvent = LBL_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            cLBL_EventFirstObject_FirstEvent = LBL_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            cLBL_EventSecondObject_FirstEvent = LBL_EventSecondObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            cCMB_EventParameter_FirstEvent = CMB_EventParameter_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            cCMB_EventOperator_FirstEvent = CMB_EventOperator_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_FirstEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            cTXT_EventValue_FirstEvent = TXT_EventValue_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            cCMB_EventValueUnits_FirstEvent = CMB_EventValueUnits_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            cCMB_EventFirstObject_FirstEvent = CMB_EventFirstObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            cCMB_EventFirstLocation_FirstEvent = CMB_EventFirstLocation_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            cCMB_EventSecondObject_FirstEvent = CMB_EventSecondObject_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            cCMB_EventSecondLocation_FirstEvent = CMB_EventSecondLocation_FirstEvent
        End Get
    End Property

    Public ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cFRM_EventTab_Second() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            cFRM_EventTab_Second = FRM_EventTab_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventParameter_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            cLBL_EventParameter_SecondEvent = LBL_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_Operator_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            cLBL_Operator_SecondEvent = LBL_Operator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventValue_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            cLBL_EventValue_SecondEvent = LBL_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            cLBL_EventFirstObject_SecondEvent = LBL_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            cLBL_EventSecondObject_SecondEvent = LBL_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            cCMB_EventParameter_SecondEvent = CMB_EventParameter_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            cCMB_EventOperator_SecondEvent = CMB_EventOperator_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cTXT_EventValue_SecondEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            cTXT_EventValue_SecondEvent = TXT_EventValue_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            cCMB_EventValueUnits_SecondEvent = CMB_EventValueUnits_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            cCMB_EventFirstObject_SecondEvent = CMB_EventFirstObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            cCMB_EventFirstLocation_SecondEvent = CMB_EventFirstLocation_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            cCMB_EventSecondObject_SecondEvent = CMB_EventSecondObject_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            cCMB_EventSecondLocation_SecondEvent = CMB_EventSecondLocation_SecondEvent
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            cOPT_AbsoluteTransient_Absolute = OPT_AbsoluteTransient_Absolute
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            cOPT_AbsoluteTransient_Relative = OPT_AbsoluteTransient_Relative
        End Get
    End Property

    Public ReadOnly Property cTAB_TransientData_FirstTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            cTAB_TransientData_FirstTransient = TAB_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            cFRM_TransientTab_FirstTransient = FRM_TransientTab_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            cGRD_TransientData_FirstTransient = GRD_TransientData_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            cBTN_EditTransGrid_FirstTransient = BTN_EditTransGrid_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            cBTN_ShowGraph_FirstTransient = BTN_ShowGraph_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property

    Public ReadOnly Property cTAB_TransientData_SecondTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            cTAB_TransientData_SecondTransient = TAB_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            cFRM_TransientTab_SecondTransient = FRM_TransientTab_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            cBTN_EditTransGrid_SecondTransient = BTN_EditTransGrid_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            cOPT_AbsoluteTransientFailure_Absolute = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            cOPT_AbsoluteTransientFailure_Relative = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            cTAB_FailureTransientData_ClosingTransient = New C1.Win.C1Command.C1DockingTabPage()
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            cFRM_FailureTransientTab_ClosingTransient = New System.Windows.Forms.Panel()
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            cGRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            cBTN_EditFailureTransGrid_ClosingTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            cBTN_ShowFailureGraph_ClosingTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            cTAB_FailureTransientData_OpeningTransient = New C1.Win.C1Command.C1DockingTabPage()
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            cFRM_FailureTransientTab_OpeningTransient = New System.Windows.Forms.Panel()
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            cGRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            cBTN_EditFailureTransGrid_OpeningTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            cBTN_ShowFailureGraph_OpeningTransient = New System.Windows.Forms.Button()
        End Get
    End Property

#End Region

End Class
