' Handles the OK button and the load event of a curve-fit configuration dialog that serves several
' usages: pump, fluid, insulation, pipe and solid properties, non-pump junctions, special and
' relief valves, and heat rate. On OK, it first validates pump operating-range entries when
' EnableMisaVoFeatures is set. It then makes sure the current data has been curve fit and
' accepted, asking the user and calling the fit and accept handlers itself. Last, it runs a
' usage-specific completeness check before closing with an OK result. PumpConfigDataStatus decides
' which prompt appears, and mvarDontShowGraph is raised only around those programmatic fit and
' accept calls. Load clears LoadFlag, which lets UpdateEqn redraw the equation image.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Chart
Imports System.Windows.Forms
Imports DevExpress.XtraBars

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form


	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' In EXE_Mode a failing statement is skipped and execution continues with the next line
        ' instead of raising an error.
        If EXE_Mode Then On Error Resume Next
        If mvarFormUsageType = formusageEnum.formusagePump Then
            If EnableMisaVoFeatures Then
                ' If an operating-range entry is invalid, show the config data tab so the user
                ' sees the bad box, and leave the dialog open.
                If DataOnCloseOK() = False Then
                    If TAB_ConfigData.IsSelected = False Then TAB_Data.SelectedTab = TAB_ConfigData
                    Exit Sub
                End If
            End If
        End If
        ' Constant solid properties need no fit, so the status is forced to curve-done and the
        ' data is accepted directly before the general prompts below.
        If mvarFormUsageType = formusageEnum.formusageSolidProperties Then
            If CHK_ConstantSolidProps.CheckState = CheckState.Checked Then
                PumpConfigDataStatus = ConfigStatus.statusCurveDone
                BTN_Accept_Click(BTN_Accept, New System.EventArgs())
            End If
        End If
        Dim iAns As Integer
        If mvarConfigType = pumpconfigtype.configMultiple Then

            ' Data still being edited has not been fit. Yes fits it and then accepts it, with the
            ' graph suppressed. No keeps the dialog open, so unfit data can never be closed from
            ' here.
            If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                iAns = MsgBox("The current data has not been curve fit yet. Do you want to curve fit and accept the data before continuing?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
                If iAns = MsgBoxResult.Yes Then
                    mvarDontShowGraph = True
                    BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                    ' A status that is still editing after the fit means the fit did not complete.
                    ' Restore the graph flag before leaving, or later fits would never show their
                    ' graph.
                    If PumpConfigDataStatus = ConfigStatus.statusEditing Then mvarDontShowGraph = False : Exit Sub
                    BTN_Accept_Click(BTN_Accept, New System.EventArgs())
                    mvarDontShowGraph = False
                ElseIf iAns = MsgBoxResult.No Then
                    Exit Sub
                End If
            ElseIf PumpConfigDataStatus = ConfigStatus.statusCurveDone Then
                ' Fit but not accepted. Yes accepts it, No closes without accepting, and Cancel
                ' keeps the dialog open.
                iAns = MsgBox("The current data has not been accepted yet. Do you want to accept the data before continuing?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, AFTAppName)
                If iAns = MsgBoxResult.Yes Then
                    BTN_Accept_Click(BTN_Accept, New System.EventArgs())
                ElseIf iAns = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If

        Else
            ' XY interpolation uses the points as entered, so the data is accepted without a fit
            ' and without showing the graph.
            If getCurveType() = curvefittypeEnums.curvefittypeXYInterpolation Then
                mvarDontShowGraph = True
                BTN_Accept_Click(BTN_Accept, New System.EventArgs())
                mvarDontShowGraph = False
            Else
                ' In single configuration only the editing state prompts. Data that is already fit
                ' goes on to close without an accept prompt.
                If PumpConfigDataStatus = ConfigStatus.statusEditing Then
                    iAns = MsgBox("The current data has not been curve fit yet. Do you want to curve fit the data and continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
                    If iAns = MsgBoxResult.Yes Then
                        mvarDontShowGraph = True
                        BTN_PerformCurveFit_Click(BTN_PerformCurveFit, New System.EventArgs())
                        If PumpConfigDataStatus = ConfigStatus.statusEditing Then mvarDontShowGraph = False : Exit Sub
                        BTN_Accept_Click(BTN_Accept, New System.EventArgs())
                        mvarDontShowGraph = False
                    ElseIf iAns = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Pump data is transferred. The three property usages must pass their completeness check,
        ' or the dialog stays open. The other listed usages need no further step.
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                TransferOtherPumpData()
            Case formusageEnum.formusageFluidProperties
                If CheckFluidPropsComplete() = False Then Exit Sub
            Case formusageEnum.formusageInsulationProperties
                If CheckInsulationPropsComplete() = False Then Exit Sub
            Case formusageEnum.formusagePipeProperties
                If CheckMaterialPropsComplete() = False Then Exit Sub
            Case formusageEnum.formusageNonPumpJct
            Case formusageEnum.formusageSpecialValve
            Case formusageEnum.formusageHexHeatRate
            Case formusageEnum.formusageReliefValve
            Case formusageEnum.formusageSolidProperties
        End Select

        ' Setting DialogResult lets the caller of ShowDialog see that the user confirmed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates three Low/High text box pairs: POR, AOR at full speed and AOR at minimum speed. A
    ''' pair with both boxes empty is skipped entirely. numError is handed to every
    ''' CheckParameterMagnitude call, and the function returns False when it ends up True.
    ''' </summary>
    Private Function DataOnCloseOK() As Boolean
        Dim numError As Boolean
        ' And binds tighter than Or, so this reads (High filled and Low empty) or (Low filled and
        ' High empty), meaning exactly one box has text. Example: Low "70", High "" takes this
        ' branch, while Low "70", High "90" takes the ElseIf.
        If TXT_PORHigh.Text.Length > 0 And TXT_PORLow.Text.Length = 0 Or _
           TXT_PORLow.Text.Length > 0 And TXT_PORHigh.Text.Length() = 0 Then
            ' If there is a value specified in one but not in the other then check them both for validity but we don't compare High to Low
            CommonControls.CheckParameterMagnitude(TXT_PORLow, "Low POR", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 100, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, numError, True)
            ' For POR the final argument is True in this one-box branch and False in the
            ' both-filled branch. The AOR pairs pass False in both branches.
            CommonControls.CheckParameterMagnitude(TXT_PORHigh, "High POR", 100, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, True)
        ElseIf TXT_PORHigh.Text.Length > 0 And TXT_PORLow.Text.Length > 0 Then
            ' If both have a value then check both and the Lo and Hi values for validity
            CommonControls.CheckParameterMagnitude(TXT_PORLow, "Low POR", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 100, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, numError, False)
            CommonControls.CheckParameterMagnitude(TXT_PORHigh, "High POR", 100, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
        End If

        ' The AOR full-speed pair uses the same one-filled or both-filled split as POR, with 0 as
        ' the lower bound for both boxes.
        If TXT_AORLowFlowFullSpeed.Text.Length > 0 And TXT_AORHighFlowFullSpeed.Text.Length = 0 Or _
         TXT_AORHighFlowFullSpeed.Text.Length > 0 And TXT_AORLowFlowFullSpeed.Text.Length = 0 Then
            ' If there is a value specified in one but not in the other then check them both for validity but we don't compare High to Low
            CommonControls.CheckParameterMagnitude(TXT_AORLowFlowFullSpeed, "AOR Low Flow Full Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
            CommonControls.CheckParameterMagnitude(TXT_AORHighFlowFullSpeed, "AOR High Flow Full Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
        ElseIf TXT_AORLowFlowFullSpeed.Text.Length > 0 And TXT_AORHighFlowFullSpeed.Text.Length > 0 Then
            ' If both have a value then check both and the Lo and Hi values for validity
            CommonControls.CheckParameterMagnitude(TXT_AORLowFlowFullSpeed, "AOR Low Flow Full Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
            CommonControls.CheckParameterMagnitude(TXT_AORHighFlowFullSpeed, "AOR High Flow Full Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
        End If
        ' The AOR minimum-speed pair repeats the full-speed checks with the same bounds and
        ' arguments.
        If TXT_AORLowFlowMinSpeed.Text.Length > 0 And TXT_AORHighFlowMinSpeed.Text.Length = 0 Or _
            TXT_AORHighFlowMinSpeed.Text.Length > 0 And TXT_AORLowFlowMinSpeed.Text.Length = 0 Then
            ' If there is a value specified in one but not in the other then check them both for validity but we don't compare High to Low
            CommonControls.CheckParameterMagnitude(TXT_AORLowFlowMinSpeed, "AOR Low Flow Minimum Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
            CommonControls.CheckParameterMagnitude(TXT_AORHighFlowMinSpeed, "AOR High Flow Minimum Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
        ElseIf TXT_AORLowFlowMinSpeed.Text.Length > 0 And TXT_AORHighFlowMinSpeed.Text.Length > 0 Then
            ' If both have a value then check both and the Lo and Hi values for validity
            CommonControls.CheckParameterMagnitude(TXT_AORLowFlowMinSpeed, "AOR Low Flow Minimum Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
            CommonControls.CheckParameterMagnitude(TXT_AORHighFlowMinSpeed, "AOR High Flow Minimum Speed", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, numError, False)
        End If

        ' The result depends only on numError after all three pairs have been checked, so the
        ' later pairs are still checked after an earlier one fails.
        If numError Then
            DataOnCloseOK = False
        Else
            DataOnCloseOK = True
        End If

    End Function

    ''' <summary>
    ''' Fonts are set before the EXE_Mode error handling is turned on. The handler then clears the
    ''' graph-customized flag, restores the default cursor and drops LoadFlag so equation updates
    ''' can run.
    ''' </summary>
    Private Sub CurveFitConfigurationForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        If EXE_Mode Then On Error Resume Next

        GraphHasBeenCustomizedHere = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Does nothing while LoadFlag is set. Otherwise it picks the equation image from the usage and
    ''' ColDataType(2), and hides the image for usages that have no equation.
    ''' </summary>
    Private Sub UpdateEqn()
        If LoadFlag Then Exit Sub
        Dim OtherDataType As Object
        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump, formusageEnum.formusageNonPumpJct, formusageEnum.formusageReliefValve
                ' Variable K always uses the variable-K fit type, whatever is selected in
                ' LST_CurveFitType.
                If ColDataType(2) = colDataTypeEnum.colDataTypeKVariable Then
                    JUNCTION.LoadEqnImage(FlowType, PressureType, curvefittypeEnums.curvefittypeVariableK, CommonNumbers.CInteger(CMB_CurveOrder.Text, False), False, IMG_Equation)
                ElseIf ColDataType(2) = colDataTypeEnum.colDataTypeCvVariable Then
                    ' For Cv and Kv the literals 4 and 5 are passed in the position where the
                    ' general case passes PressureType. The selected fit type's Value is read,
                    ' passed and then stored back into the list item.
                    OtherDataType = CType(LST_CurveFitType.SelectedItem, AFTListItem).Value
                    JUNCTION.LoadEqnImage(PressureType, 4, OtherDataType, CommonNumbers.CInteger(CMB_CurveOrder.Text, False), False, IMG_Equation)
                    CType(LST_CurveFitType.SelectedItem, AFTListItem).Value = OtherDataType
                ElseIf ColDataType(2) = colDataTypeEnum.colDataTypeKvVariable Then
                    OtherDataType = CType(LST_CurveFitType.SelectedItem, AFTListItem).Value
                    JUNCTION.LoadEqnImage(PressureType, 5, OtherDataType, CommonNumbers.CInteger(CMB_CurveOrder.Text, False), False, IMG_Equation)
                    CType(LST_CurveFitType.SelectedItem, AFTListItem).Value = OtherDataType
                Else
                    ' All other column types pass the flow and pressure types together with the
                    ' selected fit type and the order from CMB_CurveOrder.
                    OtherDataType = CType(LST_CurveFitType.SelectedItem, AFTListItem).Value
                    JUNCTION.LoadEqnImage(FlowType, PressureType, OtherDataType, CommonNumbers.CInteger(CMB_CurveOrder.Text, False), False, IMG_Equation)
                    CType(LST_CurveFitType.SelectedItem, AFTListItem).Value = OtherDataType
                End If
            Case formusageEnum.formusageHexHeatRate
                ' Heat rate passes 6 in the pressure position, with the same read, pass and
                ' store-back of the selected fit type.
                OtherDataType = CType(LST_CurveFitType.SelectedItem, AFTListItem).Value
                JUNCTION.LoadEqnImage(FlowType, 6, OtherDataType, CommonNumbers.CInteger(CMB_CurveOrder.Text, False), False, IMG_Equation)
                CType(LST_CurveFitType.SelectedItem, AFTListItem).Value = OtherDataType
            Case Else
                ' Usages not listed above have no equation image, so it is hidden rather than left
                ' showing a stale equation.
                IMG_Equation.Visible = False
        End Select
    End Sub

End Class
