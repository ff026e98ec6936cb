' Backs the check valve specification form: it exposes the form's controls and fields through
' iCommonJunctionForm, iSpecWinCurveData and iSpecWinOptimization, so shared routines can work
' with the form through those interfaces. ArrangeForm hides and moves controls to fit this
' junction type, the sizing and cost mode and the complexity level. SetFormObj builds the
' temporary FormJctObj. FormJctObj must exist before TransferOptimizationData or
' LoadDataFromCustomObj run, because both read FormJctObj.JCheckValve. LoadDataFromCustomObj
' copies a custom junction into FormJctObj, rebuilds TempRawDataObj from it, then fills the
' controls through Load_CheckValveData. The grid header routines label their columns from the
' current choices in FRM_TransientData, FRM_LossModel and the inertia options.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Command
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports System
Imports System.Runtime.InteropServices


Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

    ''' <summary>
    ''' WithEvents lets handlers in the class attach to these controls with Handles clauses.
    ''' </summary>
    Public WithEvents LBL_FullyOpenAngle As System.Windows.Forms.Label
    Public WithEvents BTN_Help_SubmergedWeight As System.Windows.Forms.Button
    Public WithEvents BTN_Help_SwingCheckInertia As System.Windows.Forms.Button
    Public WithEvents OPT_ValveOrientation_SpecifyAngle As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveOrientation_Vertical As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveOrientation_Horizontal As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' The c-prefixed properties hand out the form's own controls and fields, so code that holds
    ''' only an iCommonJunctionForm reference reaches this form's widgets directly.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' The setter writes straight into CurrentJctIndex and does no validation or refresh.
    ''' </summary>
    Public Property cCurrentJctIndex As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The setter goes through the FormUsage property below, so setting global edit usage here also
    ''' hides the Status tab.
    ''' </summary>
    Public Property cFormUsage As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property

    Public Property cRawDataFileName As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            Return RawDataFileName
        End Get
        Set(value As String)
            RawDataFileName = value
        End Set
    End Property

    Public ReadOnly Property cTXT_JctNumber As TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_DefaultIconSize As CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName As CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber As CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property

    Public ReadOnly Property cCHK_ElevationSame As CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property

    Public ReadOnly Property cCMB_ElevationUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property

    Public ReadOnly Property cFRM_Icon As GroupBox Implements iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property

    Public ReadOnly Property cIMG_Icon As PictureBox Implements iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property

    Public ReadOnly Property cLBL_IconSize As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property

    ''' <summary>
    ''' Through the interface, the tab reached as cTab_Specs is the TAB_Notes page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct As TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property

    Public ReadOnly Property cTXT_Elevation As TextBox Implements iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property

    Public ReadOnly Property cTXT_ElevationOut As TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialPressure As TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property

    Public ReadOnly Property cTXT_InitialTemperature As TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes As TextBox Implements iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressureHead As RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property

    Public ReadOnly Property cOPT_InitialPressurePressure As RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientIgnore As RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransientNone As RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' Returns a new RadioButton on every call that is not on the form, so it reads unchecked and
    ''' anything a caller sets on it is discarded.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New RadioButton
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_None As RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' Alt1 maps to the Closed special condition and Alt2 to the Open one.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1 As RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_Closed
        End Get
    End Property

    Public ReadOnly Property cOPT_SpecialCondition_Alt2 As RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return OPT_SpecialCondition_Open
        End Get
    End Property

    Public ReadOnly Property cCMB_BaseAreaType As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return CMB_BaseAreaType
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea As TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return TXT_UserBaseArea
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return CMB_UserBaseAreaUnits
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea As TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            Return TXT_BaseArea
        End Get
    End Property



    ''' <summary>
    ''' Carries no Implements clause; the upstream label reaches iSpecWinOptimization through the
    ''' private property near the end of this block.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
    End Property

    Public ReadOnly Property cLBL_ConnectedPipe_Downstream As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property

    Public ReadOnly Property cBTN_Constants As Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            Return BTN_Constants
        End Get
    End Property

    Public ReadOnly Property cTXT_Loss As TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            Return TXT_Loss
        End Get
    End Property

    Public ReadOnly Property cLBL_Loss As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            Return LBL_Loss
        End Get
    End Property

    ''' <summary>
    ''' The members from here on serve iSpecWinCurveData: the curve chart, the loss model frame, the
    ''' graph controls and the temporary raw data object.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve As C1Chart Implements iSpecWinCurveData.cGRA_Curve
        Get
            Return GRA_Curve
        End Get
    End Property

    ''' <summary>
    ''' LoadDataFromCustomObj also replaces TempRawDataObj, so a reference a caller took earlier can
    ''' go stale after a custom load.
    ''' </summary>
    Public Property cTempRawDataObj As CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Get
            Return TempRawDataObj
        End Get
        Set(value As CRawDataSet)
            TempRawDataObj = value
        End Set
    End Property

    Public ReadOnly Property cFRM_LossModel As GroupBox Implements iSpecWinCurveData.cFRM_LossModel
        Get
            Return FRM_LossModel
        End Get
    End Property

    Public ReadOnly Property cIMG_Equation As PictureBox Implements iSpecWinCurveData.cIMG_Equation
        Get
            Return IMG_Equation
        End Get
    End Property

    Public ReadOnly Property cTXT_MaxAxisValue As TextBox Implements iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            Return TXT_MaxAxisValue
        End Get
    End Property

    Public ReadOnly Property cBTN_UpdateGraph As Button Implements iSpecWinCurveData.cBTN_UpdateGraph
        Get
            Return BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' SetFormObj replaces FormJctObj with a new object, so callers should read this property again
    ''' instead of keeping an older reference.
    ''' </summary>
    Public ReadOnly Property cFormJctObj As CJctCommon Implements iSpecWinCurveData.cFormJctObj
        Get
            Return FormJctObj
        End Get
    End Property

    Public ReadOnly Property cGRD_Constants As C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
        Get
            Return GRD_Constants
        End Get
    End Property

    ''' <summary>
    ''' The members from here on serve iSpecWinOptimization, mainly for the loss multiplier grid and
    ''' its diameter units.
    ''' </summary>
    Public ReadOnly Property cGRD_LossMultiplier As C1FlexGridClassic Implements iSpecWinOptimization.cGRD_LossMultiplier
        Get
            Return GRD_LossMultiplier
        End Get
    End Property

    ''' <summary>
    ''' The setter swaps only the field reference, and later reads through either name return the
    ''' new control.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits As AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            Return CMB_MultiplierDiameterUnits
        End Get
        Set(value As AFTComboBox)
            CMB_MultiplierDiameterUnits = value
        End Set
    End Property

    Public Property cLBL_OptionalColor As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_OptionalColor
        Get
            Return LBL_OptionalColor
        End Get
        Set(value As System.Windows.Forms.Label)
            LBL_OptionalColor = value
        End Set
    End Property

    ''' <summary>
    ''' Being Private with Implements, this is reachable only through an iSpecWinOptimization
    ''' reference. It reads and writes the same LBL_ConnectedPipe_Upstream field as the public
    ''' cLBL_ConnectedPipe_Upstream.
    ''' </summary>
    Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
        Set(value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = value
        End Set
    End Property

#Region "Setup Items"

    ''' <summary>
    ''' Applies the check valve layout once. It hides controls this junction does not use, moves the
    ''' ones left behind to close the gaps, and hides tabs depending on sizing, cost mode and
    ''' complexity.
    ''' </summary>
    Private Sub ArrangeForm()

        Call SetFormStyles(Me, 0)
        ' Only one elevation is shown. The inlet and outlet labels, the outlet box and the
        ' same-elevation check are hidden, the single box and its units shift left, and the frame
        ' shrinks to 51 high.
        With LBL_ElevationIn
            .Visible = False
        End With

        With LBL_ElevationOut
            .Visible = False
        End With

        With TXT_ElevationOut
            .Visible = False
        End With

        With CHK_ElevationSame
            .Visible = False
        End With

        With TXT_Elevation
            .Left = 18
        End With

        With CMB_ElevationUnits
            .Left = 85
        End With

        With FRM_Elevation
            .Height = 51
        End With

        With OPT_DeltaPressureType_Head
            .Visible = False
        End With
        With OPT_DeltaPressureType_Pressure
            .Visible = False
        End With

        ' The inertia model, swing check model and Cv data frames, and the dynamic performance
        ' controls, start hidden.
        With FRM_InertiaModel
            .Visible = False
        End With

        With FRM_SwingCheck_Model
            .Visible = False
        End With
        With FRM_ValveCvData
            .Visible = False
        End With
        LBL_DynamicPerf.Visible = False
        CMB_DynPerformance.Visible = False
        PIC_DynamicPerf.Visible = False
        LBL_ThorleyReference.Visible = False

        ' Fixes the form and tab heights. The delta pressure box and units move up to the close
        ' velocity row, and the label sits 3 lower so its text lines up with the box.
        Me.Height = 554
        Me.TAB_Specs.Height = 380
        Me.TXT_DeltaPressure.Top = Me.TXT_CloseVelocity.Top
        Me.CMB_DeltaPressureUnits.Top = Me.CMB_CloseVelocityUnits.Top
        Me.LBL_DeltaPressure.Top = Me.TXT_DeltaPressure.Top + 3
        Me.FRM_DeltaPressure.Visible = False
        ' An ampersand in a caption marks the next letter as the control's keyboard access key.
        Me.FRM_LossModel.Text = "Subsonic Loss Model"
        Me.OPT_Loss_Cv.Text = "Cv (A&NSI/ISA)"
        Me.FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"
        Me.FRM_DeltaPressure.Text = "Delta &Pressure to Reopen"

        Me.OPT_InitialPressure_Head.Visible = False
        Me.OPT_InitialPressure_Pressure.Visible = False

        TAB_OpeningTransient.Image = My.Resources.renvevia16_Flag_Blue
        TAB_ClosingTransient.Image = My.Resources.renvevia16_Flag_Green

        ' The Transient tab is never shown in this layout.
        TAB_Transient.TabVisible = False

        ' With no automated sizing in use, full cost mode turns the Sizing tab into a two-option
        ' Cost tab, and any other cost mode hides it. Either way the constraint controls are
        ' hidden and the cost list takes their room. For example, a list at Top 40 moves to 48, is
        ' sized to 212 high, and the cost button lands at 48 + 212 + 6 = 266.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' Shrinks the frame by 20 to absorb the space of the hidden third cost option.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If

            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False

            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            ' Must follow the move and resize of LST_CostsInfo so the button sits below the list's
            ' new bottom edge.
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6

            ' Hidden whatever the cost mode, as long as no automated sizing is used.
            TAB_LossMultipliers.TabVisible = False
        End If

        ' Sets a single tab stop at 50 in the cost list so its entries line up in two columns.
        SetTabStopsInAFTListBox(Me.LST_CostsInfo, {50})
        SetGridMaxRows(Me.GRD_LossMultiplier, 1)
        SetGridMaxRows(Me.GRD_CvVsTheta, 1)

        SetDefaultGraphStyle(Me.GRA_Curve)

        LoadCheckValveDynamicPerfTypes()

        Me.PIC_CheckValveDiagram.Image = My.Resources.swing_check_valve
        Me.PIC_DynamicPerf.Image = My.Resources.CheckValveThorley
        Me.PIC_ValveOrientationAngle.Image = My.Resources.Pipe_Slope_Angle
        ' At complexity 100 or more, the alert and sizing tabs and the temperature inputs are
        ' hidden. Pressure controls drop 5 and the pressure frame takes the Display frame's
        ' height. The icon frame is then placed 7 below the resized pressure frame, so that line
        ' must stay after the height change.
        If GlobalMod.ComplexityLevel >= 100 Then

            Me.TAB_DesignAlerts.TabVisible = False
            ' Runs after the cost handling above, so at this complexity the Sizing tab is hidden
            ' even when it was relabelled as Cost.
            Me.TAB_Sizing.TabVisible = False

            Me.LBL_InitialTemperature.Visible = False
            Me.TXT_InitialTemperature.Visible = False
            Me.CMB_InitialTemperatureUnits.Visible = False
            Me.TXT_InitialPressure.Top = Me.TXT_InitialPressure.Top + 5
            Me.CMB_InitialPressureUnits.Top = Me.CMB_InitialPressureUnits.Top + 5
            Me.FRM_InitialPressure.Height = Me.FRM_Display.Height

            Me.FRM_Design.Visible = False
            Me.FRM_Icon.Top = Me.FRM_InitialPressure.Top + Me.FRM_InitialPressure.Height + 7


        End If
        ' Opens the form on the first tab whatever tab changes were made above.
        Me.TAB_Specs.SelectedIndex = 0
    End Sub
#End Region

    ''' <summary>
    ''' The setter only hides the Status tab for global edit, and setting another usage afterwards
    ''' does not show it again.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)

            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

#Region "Load Items from otheer forms"

    ''' <summary>
    ''' Throws away any previous junction object and builds a new temporary one. ThisIsATempObj is
    ''' set before InitializeJctType(10) runs.
    ''' </summary>
    Private Sub SetFormObj()
        FormJctObj = Nothing
        FormJctObj = New CJctCommon()
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(10)
    End Sub


    ''' <summary>
    ''' Copies the sizing choices from the form into FormJctObj.JCheckValve: the checked constraints
    ''' and the optimization flag.
    ''' </summary>
    Private Sub TransferOptimizationData()
        ' In EXE mode a failing statement is skipped and the routine carries on. Otherwise the
        ' error propagates to the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim aCollOfCheckBoxes As AFTListItem

        With FormJctObj.JCheckValve

            ' Constraints are cleared and then rebuilt from the checked list items, so repeated
            ' calls do not add duplicates. With no automated sizing, the existing constraints are
            ' left untouched.
            If IsAutomatedSizingUsedAny() = True Then

                Call .ClearConstraints()

                For Each aCollOfCheckBoxes In LST_Constraints.CheckedItems
                    Call .AddConstraint(aCollOfCheckBoxes.Name)
                Next

            End If

            ' Option index 0 maps to DiameterOnly, 1 to LossMultiplier and 2 to Cv. Any other
            ' value returned by GetOption leaves OptimizeFlag as it was.
            Select Case GetOption(FRM_Sizing, -1)

                Case 0
                    .OptimizeFlag = CheckValveOptEnum.DiameterOnly

                Case 1
                    .OptimizeFlag = CheckValveOptEnum.LossMultiplier

                Case 2
                    .OptimizeFlag = CheckValveOptEnum.Cv

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Turns the form into a viewer. OK is hidden, Cancel becomes Close, navigation and custom list
    ''' controls are disabled, and the read-only label takes OK's exact position.
    ''' </summary>
    Private Sub SetupReadOnly()

        With Me.BTN_OK
            .Visible = False
        End With

        With Me.BTN_Cancel
            .Text = "Close"
        End With

        With Me.BTN_Jump
            .Enabled = False
        End With

        With Me.CMB_SameAs
            .Enabled = False
        End With

        With Me.LBL_SameAs
            .Enabled = False
        End With

        With Me.CMB_CustomList
            .Enabled = False
        End With

        With Me.LBL_CustomList
            .Enabled = False
        End With

        With Me.LBL_ReadOnly
            .Left = Me.BTN_OK.Left
            .Top = Me.BTN_OK.Top
            .Visible = True
        End With

    End Sub

    ''' <summary>
    ''' Loads custom junction CustomIndex into the form. The steps are: copy its data into
    ''' FormJctObj, apply the form's sizing choices, rebuild the raw data set, then refresh the
    ''' controls. CustomIndex is passed ByRef but never changed.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim TempString As String
        Dim TempLine As Integer
        ' LoadFlag stays True until Load_CheckValveData returns. Outside EXE mode an error before
        ' the reset leaves it True.
        LoadFlag = True

        With CustomJctObj(CustomIndex)

            ' SetUpCustomData(0) here pairs with UnloadCustomData after the With block, so the
            ' custom object's data is only prepared while it is being copied.
            Call .SetUpCustomData(0)
            Call FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
            ' Runs after the custom values are copied, so the form's current constraint and sizing
            ' selections overwrite those that came from the custom junction.
            Call TransferOptimizationData()

            ' Only the first raw data set is copied, and only when one exists. It is written out
            ' as text and parsed into a new CRawDataSet, with the file name and RefKey set to
            ' "None". With no raw data, TempRawDataObj keeps its previous value.
            If CustomJctObj(CustomIndex).IsThereRawData(1) = True Then

                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                TempString = CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData()
                TempLine = 1
                TempRawDataObj.ParseDataSetData(TempString, TempLine)
                TempRawDataObj.RefKey = "None"
            End If
        End With

        CustomJctObj(CustomIndex).UnloadCustomData()

        ' The controls are filled only after FormJctObj holds the custom values, because
        ' Load_CheckValveData reads them from there.
        Call Load_CheckValveData()

        LoadFlag = False

        ' HighlightOn of -1 is the Visual Basic True value, and only then is ToggleHighlightTwice
        ' called after the load.
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub


    ''' <summary>
    ''' Labels the opening and closing transient grids with the same steps: three columns, then
    ''' headers for point, time in preferred unit 24, and a value column.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        Dim I As Integer
        With GRD_TransientData_OpeningTransient
            .Cols = 3
            SetGridMaxRows(Me.GRD_TransientData_OpeningTransient, 1)
            ' Chr(13) + Chr(10) breaks a header onto two lines inside the cell.
            .set_TextMatrix(0, 0, "Data" + Chr(13) + Chr(10) + "Point")
            .set_TextMatrix(0, 1, "Time" + Chr(13) + Chr(10) + "(" + ParameterData.PreferredUnits(24) + ")")
            ' Option 0 of FRM_TransientData gives absolute headers: loss model 0 gives Cv, 7 gives
            ' Kv, 1 gives K and 3 gives Loss Multiplier. Any other option gives percent of steady
            ' state headers, which have no loss multiplier case. For example, percent mode with
            ' loss model 3 matches no case, so column 2 keeps its previous header.
            If GetOption(FRM_TransientData, -1) = 0 Then
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        .set_TextMatrix(0, 2, "Cv")
                    Case 7
                        .set_TextMatrix(0, 2, "Kv")
                    Case 1
                        .set_TextMatrix(0, 2, "K")
                    Case 3
                        .set_TextMatrix(0, 2, "Loss" + Chr(13) + Chr(10) + "Multiplier")
                End Select

            Else
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        .set_TextMatrix(0, 2, "% Cv of " + Chr(13) + Chr(10) + "Steady State")
                    Case 7
                        .set_TextMatrix(0, 2, "% Kv of " + Chr(13) + Chr(10) + "Steady State")
                    Case 1
                        .set_TextMatrix(0, 2, "% K of " + Chr(13) + Chr(10) + "Steady State")
                End Select

            End If
            ' Numbers data rows 1 to Rows - 1 in column 0, so the count follows the rows present
            ' after SetGridMaxRows.
            For I = 1 To .Rows - 1
                .set_TextMatrix(I, 0, ToSTR(I))
            Next

            ' Headers are centred at the bottom. The time and value columns are right aligned so
            ' numbers line up, and point numbers are centred.
            .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)

            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

            Call SizeGridGenericTopBottomRowsOnly(Me.GRD_TransientData_OpeningTransient, 10, 0)

        End With


        ' Mirrors the opening grid step for step, so a header change to one grid has to be
        ' repeated here.
        With GRD_TransientData_ClosingTransient
            .Cols = 3
            SetGridMaxRows(Me.GRD_TransientData_ClosingTransient, 1)
            .set_TextMatrix(0, 0, "Data" + Chr(13) + Chr(10) + "Point")
            .set_TextMatrix(0, 1, "Time" + Chr(13) + Chr(10) + "(" + ParameterData.PreferredUnits(24) + ")")
            If GetOption(FRM_TransientData, -1) = 0 Then
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        .set_TextMatrix(0, 2, "Cv")
                    Case 7
                        .set_TextMatrix(0, 2, "Kv")
                    Case 1
                        .set_TextMatrix(0, 2, "K")
                    Case 3
                        .set_TextMatrix(0, 2, "Loss" + Chr(13) + Chr(10) + "Multiplier")
                End Select

            Else
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        .set_TextMatrix(0, 2, "% Cv of " + Chr(13) + Chr(10) + "Steady State")
                    Case 7
                        .set_TextMatrix(0, 2, "% Kv of " + Chr(13) + Chr(10) + "Steady State")
                    Case 1
                        .set_TextMatrix(0, 2, "% K of " + Chr(13) + Chr(10) + "Steady State")
                End Select

            End If
            For I = 1 To .Rows - 1
                .set_TextMatrix(I, 0, ToSTR(I))
            Next

            .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)

            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

            Call SizeGridGenericTopBottomRowsOnly(Me.GRD_TransientData_ClosingTransient, 10, 0)

        End With
    End Sub

    ''' <summary>
    ''' Labels GRD_CvVsTheta. With deceleration inertia selected, the columns are max reverse
    ''' velocity against deceleration. Otherwise they are angle in degrees against Cv for loss model
    ''' 0 or Kv for 7. Any other loss model leaves the value header unchanged.
    ''' </summary>
    Private Sub LoadValveCvDataGridHeaders()
        Dim I As Integer
        With GRD_CvVsTheta
            If OPT_Inertia_Decelerate.Checked = True Then
                .Cols = 3
                .set_TextMatrix(0, 0, "Data" + Chr(13) + Chr(10) + "Point")
                .set_TextMatrix(0, 1, "Max Reverse" + Chr(13) + Chr(10) + "Velocity")
                .set_TextMatrix(0, 2, "Deceleration")
            Else
                .Cols = 3
                .set_TextMatrix(0, 0, "Data" + Chr(13) + Chr(10) + "Point")
                .set_TextMatrix(0, 1, "Θ (deg)")
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        .set_TextMatrix(0, 2, "Cv")
                    Case 7
                        .set_TextMatrix(0, 2, "Kv")
                End Select
            End If
            ' Point numbers run from 1 to Rows - 1 in column 0, leaving header row 0 untouched.
            For I = 1 To .Rows - 1
                .set_TextMatrix(I, 0, ToSTR(I))
            Next

            .set_FixedAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterBottom)

            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(1, AlignmentSettings.flexAlignRightBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)

            Call SizeGridGenericTopBottomRowsOnly(Me.GRD_CvVsTheta, 10, 0)

        End With
    End Sub

#End Region

End Class
