' Event handlers for the valve editing window that rearrange its controls when the user changes
' the loss model, the transient start type, the initial pressure basis, the cost option or the
' exit valve option, plus right-click popups on the connected pipe labels. The four loss model
' radio handlers all funnel into SetLossModelFields, which shows, hides, enables and positions the
' loss fields and then rebuilds the percent-open and transient grid headers. The transient start
' handlers share the PreviousType field (0 time or compound, 1 single, 2 dual cyclic, 3 dual
' sequential) so that only the event frames not already built are rebuilt. LoadFlag separates user
' actions from form loading, and junction data is changed only when it is False.
#Region "Imports"

Imports System.Runtime.InteropServices
Imports EGIS.ShapeFileLib
Imports MATLIBLib
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports C1.C1Report
Imports C1.Win.C1Report
Imports C1.Win.C1List
Imports CodeBase.COMPDATA
Imports TLCBASE6
Imports XU_FROMTO6
Imports MatLibArrow6
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.Utils.Frames
Imports DevExpress.Pdf
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraTreeList.Nodes

#End Region

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the loss section for one model in three branches (Cv/Kv, K constant, resistance
    ''' curve), each setting visibility and positions, then runs a common tail that rebuilds grid
    ''' headers and may flash the constants button.
    ''' </summary>
    Private Sub SetLossModelFields(ByRef LocalLossModel As LossModelEnum)

        Select Case LocalLossModel

            ' Cv and Kv share one layout; only the label text, the option caption and the
            ' multiplier header text differ between them.
            Case LossModelEnum.lossModelSpecific, LossModelEnum.lossModelKv_metric
                LBL_Loss.Visible = True
                If LocalLossModel = lossModelEnum.lossModelSpecific Then
                    ' The ampersand marks the following letter as the keyboard access key of the
                    ' label, so "C&v:" shows "Cv:" with the v underlined.
                    LBL_Loss.Text = "C&v:"
                    OPT_FixedLoss.Text = "Fixe&d Cv"
                Else
                    LBL_Loss.Text = "K&v:"
                    OPT_FixedLoss.Text = "Fixe&d Kv"
                End If
                TXT_Loss.Visible = True
                FRM_LossSource.Visible = True
                ' When neither loss source option is checked, fixed loss is selected so that the
                ' visible source frame always has one choice made.
                If OPT_FixedLoss.Checked = False And OPT_FromOpenPctTable.Checked = False Then
                    OPT_FixedLoss.Checked = True
                End If
                ' With a fixed value both text boxes are put in the first helper state; when the
                ' value comes from the percent-open table they get the other set of flags.
                If OPT_FixedLoss.Checked = True Then
                    CommonControls.EnableTextBox(TXT_Loss, True, False, False)
                    CommonControls.EnableTextBox(TXT_xt, True, False, False)
                Else
                    CommonControls.EnableTextBox(TXT_Loss, False, False, True)
                    CommonControls.EnableTextBox(TXT_xt, False, False, True)
                End If
                BTN_Constants.Enabled = False
                ' Only a user change resets the junction's curve fit to polynomial; during loading
                ' the saved fit type is left untouched.
                If LoadFlag = False Then
                    FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
                End If
                ' Under automated sizing only the first curve tab is used, with the graph and
                ' parameters tabs hidden, so the loss multiplier grid is what the user sees.
                If IsAutomatedSizingUsedAny() = True Then
                    TAB_Curve.Visible = True
                    TAB_Curve.SelectedIndex = 0
                    TAB_Curve_Graph.TabVisible = False
                    TAB_Curve_ParametersAndConstants.TabVisible = False
                    GRD_LossMultiplier.ScrollBars = ScrollBars.Both
                    ' The header text follows the model, "Cv" for the specific model and "Kv"
                    ' otherwise; the trailing arguments differ from the K constant call, which
                    ' passes False and 0 in the last two places.
                    SpecWindowLoadMultiplierHeaders(Me, True, If(LocalLossModel = LossModelEnum.lossModelSpecific, "Cv", "Kv"), True, True, True, 8)
                Else
                    TAB_Curve.Visible = False
                End If
                LBL_xt.Visible = True
                TXT_xt.Visible = True
                BTN_CVInfo.Enabled = True
                BTN_FLInfo.Visible = True
                BTN_FDInfo.Visible = True
                BTN_IDInfo.Visible = True
                BTN_CVGuide.Visible = True
                LBL_FD.Visible = True
                LBL_FDOptional.Visible = True
                TXT_FD.Visible = True
                LBL_FL.Visible = True
                LBL_FLOptional.Visible = True
                TXT_FL.Visible = True
                LBL_ID.Visible = True
                LBL_IDOptional.Visible = True
                TXT_ID.Visible = True
                CMB_IDUnits.Visible = True
                ' Here the helper is called with False as its third argument, while the K constant
                ' and curve branches pass True.
                CommonControls.EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)
                ' Fixed pixel positions put the label 2 px below the top of the text box, and the
                ' generic valve message starts 8 px under the box.
                LBL_Loss.Top = 250
                TXT_Loss.Top = 248
                LBL_GenericValveMessage.Top = TXT_Loss.Top + TXT_Loss.Height + 8
                FRM_RedPortLoss.Visible = False
                CHK_RedPortLoss.Visible = False

            ' K constant model: a single K value entered directly, with no loss source choice and
            ' none of the Cv-specific fields.
            Case LossModelEnum.lossModelKConstant
                LBL_Loss.Visible = True
                LBL_Loss.Text = "&K:"
                TXT_Loss.Visible = True
                CommonControls.EnableTextBox(TXT_Loss, True, False, False)
                CommonControls.EnableTextBox(TXT_xt, True, False, False)
                FRM_LossSource.Visible = False
                BTN_Constants.Enabled = False
                If LoadFlag = False Then
                    FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
                End If
                If IsAutomatedSizingUsedAny() = True Then
                    TAB_Curve.Visible = True
                    TAB_Curve.SelectedIndex = 0
                    TAB_Curve_Graph.TabVisible = False
                    TAB_Curve_ParametersAndConstants.TabVisible = False
                    GRD_LossMultiplier.ScrollBars = ScrollBars.Both
                    SpecWindowLoadMultiplierHeaders(Me, True, "K", True, True, False, 0)
                Else
                    TAB_Curve.Visible = False
                End If
                LBL_xt.Visible = False
                TXT_xt.Visible = False
                BTN_CVInfo.Enabled = False
                BTN_FLInfo.Visible = False
                BTN_FDInfo.Visible = False
                BTN_IDInfo.Visible = False
                BTN_CVGuide.Visible = False
                LBL_FD.Visible = False
                LBL_FDOptional.Visible = False
                TXT_FD.Visible = False
                LBL_FL.Visible = False
                LBL_FLOptional.Visible = False
                TXT_FL.Visible = False
                LBL_ID.Visible = False
                LBL_IDOptional.Visible = False
                TXT_ID.Visible = False
                CMB_IDUnits.Visible = False
                CommonControls.EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)
                FRM_RedPortLoss.Visible = True
                CHK_RedPortLoss.Visible = True
                ' The loss fields move below the reduced port frame, the label 8 px and the box 6
                ' px under its bottom; for a frame at Top 100 with Height 60 the label lands at
                ' 168 and the box at 166.
                LBL_Loss.Top = FRM_RedPortLoss.Top + FRM_RedPortLoss.Height + 8
                TXT_Loss.Top = FRM_RedPortLoss.Top + FRM_RedPortLoss.Height + 6
                LBL_GenericValveMessage.Top = TXT_Loss.Top + TXT_Loss.Height + 8
            ' Resistance curve model: no single loss value, the curve tabs carry the data and the
            ' constants button becomes available.
            Case LossModelEnum.lossModelPolynomial
                LBL_Loss.Visible = False
                TXT_Loss.Visible = False
                FRM_LossSource.Visible = False
                BTN_Constants.Enabled = True
                If LoadFlag = False Then
                    ' The fit type is reset only when it falls outside the range from polynomial
                    ' up to, but not including, curvefittypeLast, so a fit type already inside
                    ' that range is kept.
                    If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial _
                          Or FormJctObj.SpecificJunctionType.CurveFitType >= curvefittypeEnums.curvefittypeLast Then
                        FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
                    End If
                End If
                ' All curve tabs are shown here regardless of sizing; sizing only decides which
                ' one is selected, index 0 with sizing and index 2 without.
                TAB_Curve.Visible = True
                TAB_Curve_Graph.TabVisible = True
                TAB_Curve_ParametersAndConstants.TabVisible = True
                If IsAutomatedSizingUsedAny() = True Then
                    TAB_Curve.SelectedIndex = 0
                Else
                    TAB_Curve.SelectedIndex = 2
                End If
                LBL_xt.Visible = False
                TXT_xt.Visible = False
                BTN_CVInfo.Enabled = False
                BTN_FLInfo.Visible = False
                BTN_FDInfo.Visible = False
                BTN_IDInfo.Visible = False
                BTN_CVGuide.Visible = False
                LBL_FD.Visible = False
                LBL_FDOptional.Visible = False
                TXT_FD.Visible = False
                LBL_FL.Visible = False
                LBL_FLOptional.Visible = False
                TXT_FL.Visible = False
                LBL_ID.Visible = False
                LBL_IDOptional.Visible = False
                TXT_ID.Visible = False
                CMB_IDUnits.Visible = False
                CommonControls.EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)
                ' The curve data of the junction is loaded into the window before the multiplier
                ' headers are set up for the non-sizing case.
                DisplaySpecWinCurveData(Me, FormJctObj, 0)
                SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                FRM_RedPortLoss.Visible = False
                CHK_RedPortLoss.Visible = False
                ' Positions are computed from the loss source frame even though the loss fields
                ' are hidden in this branch, so they sit in a known place if a later model shows
                ' them.
                LBL_Loss.Top = FRM_LossSource.Top + FRM_LossSource.Height + 8
                TXT_Loss.Top = FRM_LossSource.Top + FRM_LossSource.Height + 6
                LBL_GenericValveMessage.Top = TXT_Loss.Top + TXT_Loss.Height + 8
        End Select

        ' Both grid headers are rebuilt after every branch so they match whichever model was just
        ' applied.
        LoadPctOpenGridHeaders()
        LoadTransientGridHeaders()

        ' Of the three branches only the resistance curve one enables this button, so the focus
        ' and flash happen only for that model and only on a user change.
        With BTN_Constants
            If .Visible = True And .Enabled = True And LoadFlag = False Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the option is checked and when it is cleared, so the handler
    ''' acts only on the checked side. With EXE_Mode set, any runtime error moves on to the next
    ''' statement instead of being raised.
    ''' </summary>
    Private Sub OPT_Loss_CvConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_CvConstant.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not OPT_Loss_CvConstant.Checked Then Exit Sub
        If LoadFlag = False Then
            ' The custom list check runs only for user changes, not while the form is loading.
            ChkCustomVal(CMB_CustomList)
        End If
        ' With the special box checked, choosing Cv leads to the resistance curve layout instead
        ' of the Cv layout.
        If CHK_Special.Checked Then
            SetLossModelFields(LossModelEnum.lossModelPolynomial)
        Else
            SetLossModelFields(LossModelEnum.lossModelSpecific)
        End If
    End Sub

    ''' <summary>
    ''' Applies the K constant layout when its option becomes checked, with the same guard and
    ''' custom list check as the other loss options.
    ''' </summary>
    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not OPT_Loss_KConstant.Checked Then Exit Sub
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If
        SetLossModelFields(LossModelEnum.lossModelKConstant)
    End Sub

    ''' <summary>
    ''' Applies the resistance curve layout when its option becomes checked.
    ''' </summary>
    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not OPT_Loss_ResistanceCurve.Checked Then Exit Sub
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If
        SetLossModelFields(LossModelEnum.lossModelPolynomial)
    End Sub


    ''' <summary>
    ''' Shows two event tabs and two transient tabs. PreviousType tells which event frames already
    ''' exist: from 0 both frames are rebuilt, from 1 only the second, and from 3 neither, since
    ''' both were already built. Selecting it again while already 2 skips straight to the exit.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        If PreviousType = 2 Then GoTo EventExit

        If PreviousType = 0 Then

            HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)

            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
            FRM_EventTab_FirstEvent.Visible = True
            CMB_EventParameter_FirstEvent.Visible = True
            LBL_EventParameter_FirstEvent.Visible = True
        End If

        ' Single (1) and time (0) leave the second event frame unbuilt, so it is cleared and its
        ' event combo refilled here.
        If PreviousType <= 1 Then
            HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)

            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
            FRM_EventTab_SecondEvent.Visible = True
            CMB_EventParameter_SecondEvent.Visible = True
            LBL_EventParameter_SecondEvent.Visible = True
        End If
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event_SecondEvent.TabVisible = True
        TAB_TransientData_SecondTransient.TabVisible = True
        TAB_Event_FirstEvent.Text = "First Event"
        TAB_Event_SecondEvent.Text = "Second Event"
        TAB_TransientData_FirstTransient.Text = "First Transient"
        TAB_TransientData_SecondTransient.Text = "Second Transient"
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

        TAB_Event.Visible = True
        TAB_Event.SelectedTab = TAB_Event_FirstEvent

' Reached both after rebuilding and on the early skip, so PreviousType always ends up recording
' the dual cyclic type.
EventExit:
        PreviousType = 2

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Same frame rebuilding rules as the dual cyclic handler, keyed on PreviousType 3; from 2 both
    ''' frames are reused and only the tab captions are reset.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        If PreviousType = 3 Then GoTo EventExit
        If PreviousType = 0 Then
            HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)


            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
            FRM_EventTab_FirstEvent.Visible = True
            CMB_EventParameter_FirstEvent.Visible = True
            LBL_EventParameter_FirstEvent.Visible = True
        End If
        If PreviousType <= 1 Then
            HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)


            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
            FRM_EventTab_SecondEvent.Visible = True
            CMB_EventParameter_SecondEvent.Visible = True
            LBL_EventParameter_SecondEvent.Visible = True
        End If
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event.SelectedTab = TAB_Event_FirstEvent
        TAB_Event_SecondEvent.TabVisible = True
        TAB_TransientData_SecondTransient.TabVisible = True
        TAB_TransientData_FirstTransient.Text = "First Transient"
        TAB_TransientData_SecondTransient.Text = "Second Transient"
        TAB_Event_FirstEvent.Text = "First Event"
        TAB_Event_SecondEvent.Text = "Second Event"
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

        TAB_Event.Visible = True

EventExit:

        PreviousType = 3

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Single event: only the first event frame is needed, and the second event and transient tabs
    ''' are hidden. Coming from 2 or 3 the first frame already exists and is reused as is.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        If PreviousType = 1 Then GoTo EventExit
        If PreviousType = 0 Then
            HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)


            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
            FRM_EventTab_FirstEvent.Visible = True
            CMB_EventParameter_FirstEvent.Visible = True
            LBL_EventParameter_FirstEvent.Visible = True
        End If
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event.SelectedTab = TAB_Event_FirstEvent
        TAB_Event_SecondEvent.TabVisible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        ' Singular captions replace the "First ..." titles used by the dual types.
        TAB_TransientData_FirstTransient.Text = "Transient"
        TAB_Event_FirstEvent.Text = "Event"
        TAB_Event.Visible = True

EventExit:

        PreviousType = 1

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Time-based start uses no events, so the event tab is hidden and PreviousType drops to 0,
    ''' which makes the next event-based choice rebuild its frames from scratch.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"

        PreviousType = 0

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Carries no Handles clause; its body matches the time-based handler, hiding the event tab and
    ''' setting PreviousType to 0.
    ''' </summary>
    Private Sub OPT_StartTransient_Compound_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Switching between absolute and relative transient data rebuilds the transient grid headers.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' The first argument selects the unit set, 0 here for head and 1 in the pressure handler.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' The cost description, list and set button are enabled only when the cost data type is
    ''' monetary. The sizing tab check gets the chosen sizing option, both as returned and minus
    ''' one, and the number of checked constraints.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing, -1) - 1, CommonControls.GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing, -1) - 1, CommonControls.GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    ''' <summary>
    ''' With cost excluded the cost controls are disabled whatever the cost data type, and the
    ''' sizing tab is checked again the same way.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing, -1) - 1, CommonControls.GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    ''' <summary>
    ''' Checking the exit valve fills the back pressure and temperature unit lists and enables their
    ''' fields. Clearing it empties the text boxes, runs BindStart and BindEnd on each unit combo
    ''' with nothing added in between, and disables everything.
    ''' </summary>
    Private Sub CHK_ExitValve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ExitValve.Click
        If EXE_Mode Then
            On Error Resume Next
        End If

        If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
            Load_Pressure_Units(CMB_BackPressureUnits)
            LBL_BackPressure.Enabled = True
            TXT_BackPressure.Enabled = True
            Load_Temperature_Units(CMB_BackTemperatureUnits)
            CMB_BackPressureUnits.Enabled = True
            LBL_BackTemperature.Enabled = True
            TXT_BackTemperature.Enabled = True
            CMB_BackTemperatureUnits.Enabled = True
        Else
            LBL_BackPressure.Enabled = False
            TXT_BackPressure.Text = ""
            TXT_BackPressure.Enabled = False
            CMB_BackPressureUnits.BindStart()
            CMB_BackPressureUnits.BindEnd()
            CMB_BackPressureUnits.Enabled = False
            LBL_BackTemperature.Enabled = False
            TXT_BackTemperature.Text = ""
            TXT_BackTemperature.Enabled = False
            CMB_BackTemperatureUnits.BindStart()
            CMB_BackTemperatureUnits.BindEnd()
            CMB_BackTemperatureUnits.Enabled = False
        End If

        ' Focus moves to the back pressure box only when it is enabled and visible, which after
        ' this block means the option was just checked.
        With TXT_BackPressure
            If .Enabled = True And .Visible = True Then .Focus()
        End With
        ToggleHighlightTwice()
        ' The connected pipe labels are refreshed only when CurrentJctIndex is above zero.
        If CurrentJctIndex > 0 Then
            SetConnectedPipeLabels()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the graph does the same as the update button, but only while that button is
    ''' enabled.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph.Enabled Then
            BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' A right-button press shows the pipe popup for the number held in the downstream connected
    ''' pipe label. If that text is not a whole number, for example when it is empty, CInt throws,
    ''' the exception is swallowed and no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompID As Integer
                CompID = CInt(Me.LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CompID, Me.LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Releasing the right button hides the popup opened on mouse down.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same as the downstream label, using the upstream connected pipe number.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompID As Integer
                CompID = CInt(Me.LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CompID, Me.LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The pipe number label itself also opens the popup; the text is converted twice, and a
    ''' failure in either conversion is swallowed.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompID As Integer
                CompID = CInt(Me.LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(Me.LBL_ConnectedPipe_Downstream.Text), Me.LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream counterpart of the previous handler, also hiding its popup on right-button release
    ''' below.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompID As Integer
                CompID = CInt(Me.LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(Me.LBL_ConnectedPipe_Upstream.Text), Me.LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Records the index picked in the constants grid drop-down when it closes, in
    ''' NewGridComboIndex.
    ''' </summary>
    Private Sub GRD_Constants_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventargs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

    ''' <summary>
    ''' Kv is applied directly when its option is checked; unlike Cv, the special box does not
    ''' redirect it to the resistance curve layout.
    ''' </summary>
    Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KvConstant.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not OPT_Loss_KvConstant.Checked Then Exit Sub
        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
        End If
        SetLossModelFields(LossModelEnum.lossModelKv_metric)
    End Sub

End Class
