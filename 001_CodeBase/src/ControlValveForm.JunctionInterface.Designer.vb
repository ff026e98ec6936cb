Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider_ControlValve As System.Windows.Forms.HelpProvider
    Public WithEvents OPT_Loss_KvConstant As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_LossSource As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_OptionalTabNote As System.Windows.Forms.Label
    Friend WithEvents OPT_FromOpenPctTable As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_FixedLoss As System.Windows.Forms.RadioButton
    Public WithEvents TXT_LossSourceFixed As System.Windows.Forms.TextBox
    Public WithEvents LBL_LossSourceFixed As System.Windows.Forms.Label
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents PIC_PctOpenButton As System.Windows.Forms.PictureBox
    Friend WithEvents FRM_RateLimits As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ClearRateLimitTable As System.Windows.Forms.Button
    Friend WithEvents FRM_ApplyLimits As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_ApplyClosingRate As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ApplyOpeningRate As System.Windows.Forms.CheckBox
    Public WithEvents CMB_NumRatePoints As CodeBase.AFTComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents GRD_RateLimits As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As CodeBase.AFTCheckedListBox
    Friend WithEvents mCvVsTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCvVsOpenPct As System.Windows.Forms.ToolStripMenuItem

    'Implement functions of iCommonJunctionForm
    Public ReadOnly Property cCMB_CustomList() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property
    Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property
    Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property
    Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Dim fileName As String = ""
            Return fileName
        End Get
        Set(value As String)

        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property
    Public ReadOnly Property cFormJCTObj() As CodeBase.CJctCommon
        Get
            Return FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_Closed
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return OPT_SpecialCondition_NoControl
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return New TextBox
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return New TextBox
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            Return Me.LBL_ConnectedPipe_Upstream
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return New Button
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property
    'Implement functions of iCommonJunctionTransientform
    Public ReadOnly Property cCMB_TransientModel() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Return New AFTComboBox
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransient_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransient_Ignore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Return New RadioButton
        End Get
    End Property
    ReadOnly Property cOPT_StartTransient_Time() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            Return OPT_StartTransient_Time
        End Get
    End Property
    ReadOnly Property cOPT_StartTransient_Single() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            Return OPT_StartTransient_Single
        End Get
    End Property
    ReadOnly Property cOPT_StartTransient_DualCyclic() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            Return OPT_StartTransient_DualCyclic
        End Get
    End Property
    ReadOnly Property cOPT_StartTransient_DualSequential() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            Return OPT_StartTransient_DualSequential
        End Get
    End Property
    ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            Return TAB_Event_FirstEvent
        End Get
    End Property
    ReadOnly Property cFRM_EventTab_First() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            Return FRM_EventTab_FirstEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventParameter_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            Return LBL_EventParameter_FirstEvent
        End Get
    End Property
    ReadOnly Property cLBL_Operator_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            Return LBL_Operator_FirstEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventValue_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            Return LBL_EventValue_FirstEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventFirstObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            Return LBL_EventFirstObject_FirstEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventSecondObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            Return LBL_EventSecondObject_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventParameter_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            Return CMB_EventParameter_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventOperator_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            Return CMB_EventOperator_FirstEvent
        End Get
    End Property
    ReadOnly Property cTXT_EventValue_FirstEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            Return TXT_EventValue_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventValueUnits_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            Return CMB_EventValueUnits_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventFirstObject_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            Return CMB_EventFirstObject_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            Return CMB_EventFirstLocation_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventSecondObject_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            Return CMB_EventSecondObject_FirstEvent
        End Get
    End Property
    ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As CodeBase.AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            Return CMB_EventSecondLocation_FirstEvent
        End Get
    End Property
    ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            Return TAB_Event_SecondEvent
        End Get
    End Property
    ReadOnly Property cFRM_EventTab_Second() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            Return FRM_EventTab_SecondEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventParameter_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            Return LBL_EventParameter_SecondEvent
        End Get
    End Property
    ReadOnly Property cLBL_Operator_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            Return LBL_Operator_SecondEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventValue_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            Return LBL_EventValue_SecondEvent
        End Get
    End Property
    ReadOnly Property cLBL_EventFirstObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            Return LBL_EventFirstObject_SecondEvent
        End Get
    End Property

End Class
