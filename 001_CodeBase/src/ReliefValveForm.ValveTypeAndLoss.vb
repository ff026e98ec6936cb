' Handles the CheckedChanged events of the relief valve form's option buttons for valve type
' (exit, inline exit, internal), loss model (constant Cv, Kv or K, variable Cv or Kv, resistance
' curve) and absolute or relative transient data. The valve-type handlers highlight the chosen
' button, save the pressure text and unit selections, put them back once the unit lists are set,
' force the pressure control type, switch the exit-pressure frame on or off and refresh the
' connected pipe labels. The loss handlers set the junction's CurveFitType on user changes, lay
' out the loss controls and pick which curve tabs show. All of them depend on shared form state:
' LoadFlag, EXE_Mode, HighlightOn and FormJctObj.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region "Option Button Event Procedures"

    Private Sub OPT_ValveType_Exit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_Exit.CheckedChanged
        ' In EXE_Mode, a runtime error inside the handler is skipped and execution carries on at
        ' the next statement. Otherwise errors propagate to the caller. Every handler in this
        ' region starts the same way.
        If EXE_Mode Then On Error Resume Next

        ' CheckedChanged fires on the button that loses its check as well as the one that gains
        ' it. The unchecked path only restores the default background, so only the newly selected
        ' valve type runs the setup below.
        If OPT_ValveType_Exit.Checked = False Then
            OPT_ValveType_Exit.BackColor = System.Drawing.SystemColors.Control
            Exit Sub
        End If
        OPT_ValveType_Exit.BackColor = System.Drawing.Color.LightYellow

        ConfigureReliefValveControls(False)
        ' Text and unit selections are captured before Load_Pressure_Units repopulates the
        ' back-pressure list, so the user's entries can be written back after the lists change.
        Dim Back_Typ As String = "None"
        Dim Press_Typ As String = "None"
        Dim BackPressureValue, PressureValue As String
        BackPressureValue = TXT_BackPressure.Text
        PressureValue = TXT_Pressure.Text
        Press_Typ = CMB_PressureUnits.Text
        Back_Typ = CMB_BackPressureUnits.Text

        Dim OverpressureValue As String = TXT_Overpressure.Text
        Dim BlowdownValue As String = TXT_BlowdownPressure.Text
        Dim OverpressureUnits As String = CMB_OverpressureUnits.Text
        Dim BlowdownUnits As String = CMB_BlowdownPressureUnits.Text


        ' Runs only for user-driven changes. While the form is loading (LoadFlag True) it is
        ' skipped.
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        Load_Pressure_Units(CMB_BackPressureUnits)
        ' Change_ComboBox_ListIndex returns True when the saved unit text was selected again. Only
        ' then is the saved value written back. If the old unit is not in the list, the text box
        ' keeps whatever the list change left.
        If Change_ComboBox_ListIndex(CMB_PressureUnits, Press_Typ, False, False, False) = True Then TXT_Pressure.Text = PressureValue
        If Change_ComboBox_ListIndex(CMB_BackPressureUnits, Back_Typ, False, False, False) = True Then TXT_BackPressure.Text = BackPressureValue
        ' Every valve-type change resets the control type to Pressure.
        OPT_PressureControlType_Pressure.Checked = True
        ' The exit-pressure frame is enabled for the Exit and Inline Exit types and disabled for
        ' Internal.
        EnableControlsInContainer(Me, FRM_ExitPressure, True, False, True)
        ' Runs after all enabling and visibility changes, so the highlight pass sees the final
        ' control state. It only happens when HighlightOn is set.
        If HighlightOn Then ToggleHighlightTwice()

        ' Pipe labels are refreshed last, once the new valve type is fully configured.
        SetConnectedPipeLabels()
    End Sub

    Private Sub OPT_ValveType_InlineExit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_InlineExit.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_ValveType_InlineExit.Checked = False Then
            OPT_ValveType_InlineExit.BackColor = System.Drawing.SystemColors.Control
            Exit Sub
        End If
        OPT_ValveType_InlineExit.BackColor = System.Drawing.Color.LightYellow

        Dim Back_Typ As String = "None"
        Dim Press_Typ As String = "None"
        Dim BackPressureValue, PressureValue As String
        PressureValue = TXT_Pressure.Text
        BackPressureValue = TXT_BackPressure.Text
        Press_Typ = CMB_PressureUnits.Text
        Back_Typ = CMB_BackPressureUnits.Text

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        ' Unlike the Exit handler, Inline Exit enables the back-pressure label, text box and unit
        ' list directly before the unit list is reloaded.
        LBL_BackPressure.Enabled = True
        TXT_BackPressure.Enabled = True
        CMB_BackPressureUnits.Enabled = True
        EnableTextBox(TXT_BackPressure, True, False, False)
        Load_Pressure_Units(CMB_BackPressureUnits)
        If Change_ComboBox_ListIndex(CMB_PressureUnits, Press_Typ, False, False, False) = True Then TXT_Pressure.Text = PressureValue
        If Change_ComboBox_ListIndex(CMB_BackPressureUnits, Back_Typ, False, False, False) = True Then TXT_BackPressure.Text = BackPressureValue
        OPT_PressureControlType_Pressure.Checked = True
        EnableControlsInContainer(Me, FRM_ExitPressure, True, False, True)
        If HighlightOn Then ToggleHighlightTwice()

        SetConnectedPipeLabels()
    End Sub

    Private Sub OPT_ValveType_Internal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_Internal.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_ValveType_Internal.Checked = False Then
            OPT_ValveType_Internal.BackColor = System.Drawing.SystemColors.Control
            Exit Sub
        End If
        OPT_ValveType_Internal.BackColor = System.Drawing.Color.LightYellow

        Dim Back_Typ As String = "None"
        Dim Press_Typ As String = "None"
        Dim BackPressureValue, PressureValue As String
        BackPressureValue = TXT_BackPressure.Text
        PressureValue = TXT_Pressure.Text
        Press_Typ = CMB_PressureUnits.Text
        Back_Typ = CMB_BackPressureUnits.Text

        Dim OverpressureValue As String = TXT_Overpressure.Text
        Dim BlowdownValue As String = TXT_BlowdownPressure.Text
        Dim OverpressureUnits As String = CMB_OverpressureUnits.Text
        Dim BlowdownUnits As String = CMB_BlowdownPressureUnits.Text

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        ' Internal restores only the pressure units. The back-pressure list is not reloaded here
        ' and the exit-pressure frame is disabled below.
        If Change_ComboBox_ListIndex(CMB_PressureUnits, Press_Typ, False, False, False) = True Then TXT_Pressure.Text = PressureValue
        OPT_PressureControlType_Pressure.Checked = True
        EnableControlsInContainer(Me, FRM_ExitPressure, False, False, True)
        If HighlightOn Then ToggleHighlightTwice()

        SetConnectedPipeLabels()
    End Sub

    Private Sub OPT_Loss_CvConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_CvConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        ' The loss handlers simply exit when unchecked and leave the button colour alone, unlike
        ' the valve-type handlers.
        If OPT_Loss_CvConstant.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If LoadFlag = False Then
            ' Choosing a constant loss resets the junction's curve fit to polynomial, but only for
            ' user changes, so a loaded file keeps its stored fit type.
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        ' Mode 0 is passed for the constant Cv, Kv and K options, and mode 1 for the variable and
        ' resistance-curve options.
        LossControlArrangement(Me, 0)
        BTN_ConstantsArrow.Enabled = False
        BTN_Constants.Visible = True
        ' The ampersand makes the following letter the label's access key.
        LBL_Loss.Text = "C&v:"
        LBL_FullOpenLoss.Text = "Full Open Cv:"
        FRM_Loss.Visible = True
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
        BTN_ConstantsArrow.Enabled = False

        ' The restricted-area frame is disabled for constant Cv and Kv but enabled for constant K.
        EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)

        ' A stored zero loss is shown as an empty field rather than "0".
        If (TXT_Loss.Text = "0") Then TXT_Loss.Text = ""

        ' With automated sizing, the tab control stays visible on its first page with pages 1 and
        ' 2 hidden. Without it, the whole tab control is hidden.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False
        Else
            TAB_Curve.Visible = False
        End If

        ' Constant modes pass True with the loss symbol ("Cv", "Kv" or "K"). The variable and
        ' curve modes pass False and an empty symbol.
        SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, False, False, 0)

        With TXT_Loss
            ' Focus is moved only when the loss box is both enabled and visible.
            If .Enabled And .Visible Then .Focus()
        End With

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Mirrors the constant Cv handler, differing only in the Kv labels and header symbol.
    ''' </summary>
    Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KvConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_Loss_KvConstant.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If LoadFlag = False Then
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        LossControlArrangement(Me, 0)
        BTN_ConstantsArrow.Enabled = False
        BTN_Constants.Visible = True
        LBL_Loss.Text = "K&v:"
        LBL_FullOpenLoss.Text = "Full Open Kv:"
        FRM_Loss.Visible = True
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
        BTN_ConstantsArrow.Enabled = False

        EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)

        If (TXT_Loss.Text = "0") Then TXT_Loss.Text = ""

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False
        Else
            TAB_Curve.Visible = False
        End If
        SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)

        With TXT_Loss
            If .Enabled And .Visible Then .Focus()
        End With

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Loss_CvVariable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_CvVariable.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_Loss_CvVariable.Checked = False Then Exit Sub

        If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
            'with new curve types loss data is redefined in terms of the junctions specific Type
            'but it moust be set back to default to convert the data
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation
        End If

        ' Variable Cv uses arrangement mode 1 after the fit type has been set to XY interpolation
        ' above.
        LossControlArrangement(Me, 1)

        BTN_ConstantsArrow.Enabled = False
        LBL_Loss.Text = "C&v:"
        LBL_FullOpenLoss.Text = "Full Open Cv:"
        FRM_Loss.Visible = False
        OPT_LinearLoss.Enabled = True
        FRM_Loss.Visible = True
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
        ' The restricted-area frame is disabled here and enabled again further down, so the
        ' handler leaves it enabled.
        EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)

        If (TXT_Loss.Text = "0") Then TXT_Loss.Text = ""
        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        ' Curve-tab visibility is decided from the linear option's state at this point, before the
        ' end of the handler forces that option on.
        If OPT_LinearLoss.Checked = True Then
            TAB_Curve.Visible = False
        Else
            TAB_Curve.Visible = True
        End If

        EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)
        ' With automated sizing, the Loss Multipliers tab is selected. Otherwise the Parameters
        ' and Constants tab is selected.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        Else
            TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        End If
        ' Curve data from the junction object is displayed after the tabs are made visible and
        ' selected.
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            ' The constants button is focused and flashed only for user changes, never while
            ' loading.
            If .Visible And .Enabled And (LoadFlag = False) Then .Focus() : ButtonFlash(True)
        End With

        ' Both options are cleared before the linear one is set. A radio button that is already
        ' checked raises no CheckedChanged when set again, so this order makes the linear handler
        ' run every time.
        OPT_LinearLoss.Checked = False
        OPT_NonlinearLoss.Checked = False
        OPT_LinearLoss.Checked = True

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Mirrors the variable Cv handler with the Kv labels.
    ''' </summary>
    Private Sub OPT_Loss_KvVariable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KvVariable.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_Loss_KvVariable.Checked = False Then Exit Sub

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If LoadFlag = False Then
            ' with new curve types loss data is redefined in terms of the junctions specific Type
            ' but it moust be set back to default to convert the data
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation
        End If

        LossControlArrangement(Me, 1)

        BTN_ConstantsArrow.Enabled = False
        LBL_Loss.Text = "K&v:"
        LBL_FullOpenLoss.Text = "Full Open Kv:"
        FRM_Loss.Visible = False
        OPT_LinearLoss.Enabled = True
        FRM_Loss.Visible = True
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
        EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)

        If (TXT_Loss.Text = "0") Then TXT_Loss.Text = ""
        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        If OPT_LinearLoss.Checked = True Then
            TAB_Curve.Visible = False
        Else
            TAB_Curve.Visible = True
        End If
        EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        Else
            TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        End If

        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            If .Visible And .Enabled And (LoadFlag = False) Then .Focus() : ButtonFlash(True)
        End With


        OPT_LinearLoss.Checked = False
        OPT_NonlinearLoss.Checked = False
        OPT_LinearLoss.Checked = True

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Constant K hides the xt, FD, FL and ID inputs and their info and guide buttons, which are
    ''' shown only for the Cv and Kv modes.
    ''' </summary>
    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_Loss_KConstant.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If LoadFlag = False Then
            'with new curve types loss data is redefined in terms of the junctions specific Type
            'but it moust be set back to default to convert the data
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        LossControlArrangement(Me, 0)
        BTN_ConstantsArrow.Enabled = False
        BTN_Constants.Visible = True
        LBL_Loss.Text = "&K:"
        LBL_FullOpenLoss.Text = "Full Open K:"
        FRM_Loss.Visible = True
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
        BTN_ConstantsArrow.Enabled = False

        ' Unlike constant Cv and Kv, constant K leaves the restricted-area frame enabled.
        EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False
        Else
            TAB_Curve.Visible = False
        End If

        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        With TXT_Loss
            If .Enabled And .Visible Then .Focus()
        End With

        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        ' This call comes before the Checked test, so it also runs when the resistance curve
        ' button is being unchecked.
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        If OPT_Loss_ResistanceCurve.Checked = False Then Exit Sub

        If LoadFlag = False Then
            ' The check relies on enum order. A fit type from Polynomial to XYInterpolation
            ' inclusive is kept, for example XYInterpolation left by a variable mode. Any value
            ' outside that range is reset to Polynomial.
            If (FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial) Or (FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation) Then
                'with new curve types loss data is redefined in terms of the junctions specific Type
                'but it moust be set back to default to convert the data
                FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If
        End If

        ' We want Resistence curve to be the same as nonlinear loss ie highest order
        ' polynomial fit so we'll copy nonlinear loss results.

        OPT_NonlinearLoss.Checked = True

        ' The constants arrow button is shown and enabled only in this mode. The other loss
        ' handlers disable it.
        BTN_ConstantsArrow.Visible = True
        BTN_ConstantsArrow.Enabled = True

        ' The full-open loss field is cleared and disabled for the resistance curve.
        TXT_FullOpenLoss.Enabled = False
        LBL_FullOpenLoss.Enabled = False
        TAB_Curve.Visible = True
        TXT_FullOpenLoss.Text = ""
        TAB_Curve.Enabled = True

        With BTN_ConstantsArrow
            If .Visible And .Enabled And (LoadFlag = False) Then .Focus() : ButtonFlash(True)
        End With


        ' Choosing the resistance curve sets transient application to none, clears both transient
        ' grids and disables the transient frames.
        OPT_ApplyTransient_None.Checked = True
        GRD_TransientData_OpeningTransient.Clear()
        GRD_TransientData_ClosingTransient.Clear()

        EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)
        EnableControlsInContainer(Me, FRM_TransientData, False, False, True)
        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        ' The loss frame is hidden and the curve tabs take its place.
        FRM_Loss.Visible = False

        EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        Else
            TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        End If

        ' Here the arrangement call comes after the tabs are set up, whereas the other loss
        ' handlers call it near the start.
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_ConstantsArrow
            If .Visible And .Enabled And (LoadFlag = False) Then .Focus() : ButtonFlash(True)
        End With

        ' The constants grid is resized before the final tab selection.
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        ' This overrides the sizing-based tab choice made above, so the Parameters and Constants
        ' tab always ends up selected.
        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        ' The transient grid headers are rebuilt on both check and uncheck of either option, so a
        ' single switch between Absolute and Relative rebuilds them twice.
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

#End Region

End Class
