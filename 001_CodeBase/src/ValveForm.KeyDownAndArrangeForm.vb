' Handles the valve junction dialog's close-time validation, its keyboard shortcuts and its
' one-time layout before the form is shown. SetupFormBeforeLoad resets the cancel and jump state,
' fills the reduced-port list while LoadFlag is raised, calls ArrangeForm to hide and reposition
' controls for this product, and only then calls New_JctLoad. ValveForm_KeyDown toggles
' highlighting of required inputs on F2 (double-click does the same), jumps between junctions on
' F5 and opens help on F1. DataOnCloseOK runs a chain of field checks that share bError and
' CloseFormFlag, and reports whether the dialog may close.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports System.Math

Partial Friend Class ValveForm
	Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iCommonJunctionTransientform, iSpecWinOptimization

	Private Function DataOnCloseOK() As Boolean
        ' In EXE_Mode a runtime error moves on to the next statement, so one failing check does
        ' not stop the checks after it.
        If EXE_Mode Then On Error Resume Next

		' The result starts as True and is only turned to False at the end, once every check below
		' has had a chance to set bError or clear CloseFormFlag.
		Dim ReturnValue As Boolean = True
        CloseFormFlag = True

        Dim bError As Boolean = False
		' Only an existing junction (index above zero) gets a number check. An empty number box is
		' refilled from the stored junction number instead of being reported; any other text is
		' validated by ChkJctNum.
		If CurrentJctIndex > 0 Then
			If Len(TXT_JctNumber.Text) = 0 Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
                ChkJctNum(Me, bError)
			End If
		End If

        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)

        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", bError, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, bError)
        ' Exit pressure is checked only while its box is enabled, so a disabled box with stale
        ' text cannot block closing.
        If TXT_BackPressure.Enabled Then CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, "Exit Pressure", bError, True)
        CheckSpecWinTemperature(TXT_BackTemperature, CMB_BackTemperatureUnits, bError)

        ' The chosen loss model decides which loss fields are validated. A model not listed here
        ' adds no loss-field checks; -1 is the value passed for GetOption's second argument.
        Select Case GetOption(FRM_LossModel, -1)
            Case specwinSecondaryLossModelEnum.specwinSecondaryLossModelDarby
                ' The Darby 3K source needs three coefficients (K1, Ki, Kd). Any other Darby
                ' source checks only the single loss factor.
                If GetOption(FRM_ValveSource, -1) = specwinValveSourceEnum.specwinValveSourceDarby3K Then
                    CheckParameterMagnitude(TXT_Loss, "K1", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
                    CheckParameterMagnitude(TXT_Loss2, "Ki", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
                    CheckParameterMagnitude(TXT_Loss3, "Kd", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
                Else
                    CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
                End If
            Case specwinSecondaryLossModelEnum.specwinSecondaryLossModelEquivLength
                CheckParameterMagnitude(TXT_Loss, "Equivalent Length", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
            Case specwinSecondaryLossModelEnum.specwinSecondaryLossModelCv, specwinSecondaryLossModelEnum.specwinSecondaryLossModelKv
                ' When loss comes from the Percent Open table, Cv/Kv and Xt are not checked.
                ' Instead, the table must contain a 100% open point; a negative result from
                ' GetMaxCvFromTable means it does not.
                If OPT_FromOpenPctTable.Checked Then
                    CheckParameterMagnitude(TXT_PctOpen, "Percent Open", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 100, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, bError, False)
                    If GetMaxCvFromTable() < 0 Then
                        ' Clearing CloseFormFlag here, rather than setting bError, still fails the
                        ' close because of the CloseFormFlag test near the end. Selecting tab
                        ' index 1 takes the user to the table.
                        CloseFormFlag = False
                        Dim Prompt As String = "You selected to use the control valve loss from the optional Percent Open table, but no 100% open data point exists."
                        MsgBox(Prompt, MsgBoxStyle.Exclamation, AFTAppName)
                        TAB_Specs.SelectedIndex = 1
                    End If
                Else
                    If GetOption(FRM_LossModel, -1) = specwinSecondaryLossModelEnum.specwinSecondaryLossModelCv Then
                        CheckParameterMagnitude(TXT_Loss, "Valve Cv", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
                    Else
                        CheckParameterMagnitude(TXT_Loss, "Valve Kv", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
                    End If
                    CheckParameterMagnitude(TXT_xt, "Valve Xt", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, bError, False)
                End If
                ' FL, FD and the inner diameter are checked for both Cv and Kv, whichever loss
                ' source is selected.
                CheckParameterMagnitude(TXT_FL, "FL", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, bError, False)
                CheckParameterMagnitude(TXT_FD, "FD", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, bError, False)
                CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
        End Select
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)
        ' The base area is checked only while its box is enabled.
        If TXT_UserBaseArea.Enabled Then CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, bError, False)

        ' Check for empty raw data sets
        TempRawDataOverwrite = 0
        ' TempRawDataOverwrite is reset to 0 first, so a -1 read afterwards can only come from
        ' this CheckRawData call.
        If TempRawDataObj IsNot Nothing Then CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
        ' -1 means the user cancelled the raw-data check. The flag is reset so the next close
        ' attempt starts clean, and CloseFormFlag is cleared to keep the form open.
        If TempRawDataOverwrite = -1 Then
            TempRawDataOverwrite = 0
            ' The user wants to cancel the data checking
            CloseFormFlag = False
        End If

        ' Both kinds of failure end up in bError: a failed field check, or a path that cleared
        ' CloseFormFlag (missing 100% point, cancelled raw-data check).
        If Not CloseFormFlag Then bError = True

        If bError Then ReturnValue = False

		DataOnCloseOK = ReturnValue
	End Function

    ''' <summary>
    ''' Marks the Optional tab with image 4 when any optional data differs from its default, and
    ''' clears the image otherwise. Because the test is a plain string comparison, a design factor
    ''' typed as "1.0" counts as changed. A percent-open grid counts only when row 1 has text in
    ''' both columns 1 and 2.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            If TXT_DesignFactorJct.Text <> "1" Or
              GetOption(FRM_SpecialCondition, -1) >= 1 Or
              (Len(GRD_PctOpen.TextMatrix(1, 1)) > 0 And
              Len(GRD_PctOpen.TextMatrix(1, 2)) > 0) Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

	''' <summary>
	''' A double-click on the form behaves exactly like pressing F2.
	''' </summary>
	Private Sub ValveForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

	Private Sub ValveForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Dividing KeyData by &H10000 leaves only the modifier bits. For example, Ctrl+F2 gives
		' KeyData &H20071, and &H20071 \ &H10000 = 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim NewColor, FocusColor As System.Drawing.Color

        If EXE_Mode Then On Error Resume Next

		If KeyCode = System.Windows.Forms.Keys.F2 Then ' F2 control
			' The local highlight state is flipped first. CInt(True) is -1 in VB, so the
			' comparison matches a stored Highlight of -1 or 0; on a mismatch the main window's
			' highlight menu handler is called with True.
			HighlightOn = Not HighlightOn
			If CInt(HighlightOn) <> ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
			End If
            ' With highlighting on, FocusColor equals the highlight color, so the shared section
            ' after this If also highlights the upstream pipe label and the elevation boxes.
            If HighlightOn Then
                NewColor = GetHighlightColor()
                FocusColor = NewColor
                ' When the exit-valve box is unchecked, the downstream pipe label is highlighted.
                ' When it is checked, back pressure (and back temperature, if heat transfer is
                ' modeled) is highlighted instead, and the label goes back to the Control color.
                ' The indeterminate state changes neither.
                If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    LBL_ConnectedPipe_Downstream.BackColor = NewColor
                ElseIf CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
                    LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
                    TXT_BackPressure.BackColor = NewColor
                    If IsHeatTransferModeled() Then TXT_BackTemperature.BackColor = NewColor
                End If
                ' With the 3K method and list value 11, all three loss boxes are highlighted. With
                ' either equivalent-length method and value 3, only the first box is. Any other
                ' combination leaves them unchanged here.
                Select Case SystemData.AltLossFactorMethod
                    Case alternateLossMethodEnum.alternateLossMethod3K
                        If CMB_AltLoss.AFTListSelectedValue = 11 Then
                            TXT_Loss.BackColor = NewColor
                            TXT_Loss2.BackColor = NewColor
                            TXT_Loss3.BackColor = NewColor
                        End If
                    Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                        If CMB_AltLoss.AFTListSelectedValue = 3 Then
                            TXT_Loss.BackColor = NewColor
                        End If
                End Select
                Dim BaseAreaType As Integer = CMB_BaseAreaType.AFTListSelectedValue
                If BaseAreaType = 2 Or BaseAreaType = 3 Then
                    TXT_UserBaseArea.BackColor = NewColor
                End If
                ' The event option value counts the events that are shown: 1 or more highlights
                ' the first event value, 2 or more also highlights the second.
                If GetOption(FRM_Event, -1) >= 1 Then
                    TXT_EventValue_FirstEvent.BackColor = NewColor
                End If
                If GetOption(FRM_Event, -1) >= 2 Then
                    TXT_EventValue_SecondEvent.BackColor = NewColor
                End If
            Else
                ' Turning highlighting off paints editable boxes with the Window color and labels
                ' or inactive boxes with the Control color.
                NewColor = System.Drawing.SystemColors.Window
                FocusColor = System.Drawing.SystemColors.Control
                LBL_ConnectedPipe_Downstream.BackColor = FocusColor
                TXT_Loss.BackColor = NewColor
                TXT_Loss2.BackColor = NewColor
                TXT_Loss3.BackColor = NewColor
                Select Case GetOption(FRM_LossModel, -1)
                    Case specwinSecondaryLossModelEnum.specwinSecondaryLossModelCv, specwinSecondaryLossModelEnum.specwinSecondaryLossModelKv
                        TXT_xt.BackColor = NewColor
                End Select
                If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
                    TXT_BackPressure.BackColor = NewColor
                    If IsHeatTransferModeled() Then
                        TXT_BackTemperature.BackColor = NewColor
                    Else
                        TXT_BackTemperature.BackColor = FocusColor
                    End If
                    ' The user base area box is recolored only when the exit valve is checked;
                    ' otherwise it keeps whatever color it already had.
                    With TXT_UserBaseArea
                        If .Enabled Then
                            .BackColor = NewColor
                        Else
                            .BackColor = FocusColor
                        End If
                    End With
                Else
                    TXT_BackPressure.BackColor = FocusColor
                    TXT_BackTemperature.BackColor = FocusColor
                End If
                TXT_EventValue_FirstEvent.BackColor = NewColor
                TXT_EventValue_SecondEvent.BackColor = NewColor
            End If
            ' This section runs for both on and off, using the NewColor and FocusColor picked
            ' above.
            LBL_ConnectedPipe_Upstream.BackColor = FocusColor
            TXT_Elevation.BackColor = NewColor
            ' The outlet elevation box is painted as editable only when elevations are not set to
            ' be the same.
            If CHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TXT_ElevationOut.BackColor = NewColor
            Else
                TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Control
            End If

            ' Because this block runs last, it overrides the loss-box colors set earlier. For
            ' example, with highlighting off and a source other than User, Equivalent Length or
            ' Table, the loss boxes painted Window above end up Control.
            If GetOption(FRM_ValveSource, -1) = specwinValveSourceEnum.specwinValveSourceUser Then
                Select Case GetOption(FRM_LossModel, -1)
                    Case specwinSecondaryLossModelEnum.specwinSecondaryLossModelCv, specwinSecondaryLossModelEnum.specwinSecondaryLossModelKv
                        ' A fixed loss makes Cv/Kv and Xt the active inputs and the percent-open
                        ' box inactive; table-driven loss reverses this.
                        If OPT_FixedLoss.Checked Then
                            TXT_Loss.BackColor = NewColor
                            TXT_xt.BackColor = NewColor
                            TXT_PctOpen.BackColor = System.Drawing.SystemColors.Control
                        Else
                            TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                            TXT_xt.BackColor = System.Drawing.SystemColors.Control
                            TXT_PctOpen.BackColor = NewColor
                        End If
                    Case specwinSecondaryLossModelEnum.specwinSecondaryLossModelDarby
                        ' With reduced-port loss on, the port diameter and angles are the inputs
                        ' and the plain loss box is inactive. The inlet angle follows its Enabled
                        ' state, and the outlet angle is inactive when it matches the inlet angle.
                        If CHK_RedPortLoss.Checked Then
                            TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                            TXT_PortDia.BackColor = NewColor
                            If TXT_InletAngle.Enabled Then
                                TXT_InletAngle.BackColor = NewColor
                            Else
                                TXT_InletAngle.BackColor = System.Drawing.SystemColors.Control
                            End If
                            If Not CHK_AngleSame.Checked Then
                                TXT_OutletAngle.BackColor = NewColor
                            Else
                                TXT_OutletAngle.BackColor = System.Drawing.SystemColors.Control
                            End If
                        Else
                            TXT_Loss.BackColor = NewColor
                            TXT_InletAngle.BackColor = System.Drawing.SystemColors.Control
                            TXT_OutletAngle.BackColor = System.Drawing.SystemColors.Control
                            TXT_PortDia.BackColor = System.Drawing.SystemColors.Control
                        End If
                End Select
            ElseIf GetOption(FRM_ValveSource, -1) = specwinValveSourceEnum.specwinValveSourceEquivLength Then
                If CMB_AltLoss.AFTListSelectedValue = 3 Then
                    TXT_Loss.BackColor = NewColor
                    TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                Else
                    TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                    TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                End If
            ElseIf GetOption(FRM_ValveSource, -1) = specwinValveSourceEnum.specwinValveSourceTable Then
                If CMB_AltLoss.AFTListSelectedValue = 11 Then
                    TXT_Loss.BackColor = NewColor
                    TXT_Loss2.BackColor = NewColor
                    TXT_Loss3.BackColor = NewColor
                Else
                    TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                    TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                    TXT_Loss3.BackColor = System.Drawing.SystemColors.Control
                End If
            Else
                TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                TXT_Loss2.BackColor = System.Drawing.SystemColors.Control
                TXT_Loss3.BackColor = System.Drawing.SystemColors.Control
            End If

        ElseIf (eventArgs.Modifiers =  System.Windows.Forms.Keys.Control) And (eventArgs.KeyCode =  System.Windows.Forms.Keys.K) Then
            ' Ctrl+K is caught here so that it reaches none of the F5 or F1 handling below.
            Exit Sub
		ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then  ' F5 control
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case System.Windows.Forms.Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case (System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control)
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then ' F1 control
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub

	''' <summary>
	''' Must run before the form is shown. It clears Cancelled and both jump indices, so that a
	''' previous session's jump or cancel does not carry over.
	''' </summary>
	Public Sub SetupFormBeforeLoad()
		Cancelled = False
		JumpToJctIndex = 0 ' Zero out the jump-to junction option
		JumpToPipeIndex = 0
		
		If Not RENVEVIAListBoxesInitialized Then Me.ForeColor = System.Drawing.SystemColors.WindowText
        SetFormObj()

		RawDataFileName = "None"

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Text = "None"

		' LoadFlag is raised only around the reduced-port list fill and lowered before
		' SetRedPortTypeImage runs.
		LoadFlag = True

		With CMB_RedPortType
			.BindStart()
			' Display order does not follow the item values: Ball Valve is listed first with value
			' 15, and Plug valves use 16 to 18. Selections therefore go by the value passed here,
			' not by list position.
			.AFTListAdd("Ball Valve", 15)
			.AFTListAdd("Gate Valve Type 1", 0)
			.AFTListAdd("Gate Valve Type 2", 1)
			.AFTListAdd("Globe Valve Type 1", 2)
			.AFTListAdd("Globe Valve Type 2", 3)
			.AFTListAdd("Angle Valve Type 1", 4)
			.AFTListAdd("Angle Valve Type 2", 5)
			.AFTListAdd("Angle Valve Type 3", 6)
			.AFTListAdd("Plug Valve Type 1", 16)
			.AFTListAdd("Plug Valve Type 2", 17)
			.AFTListAdd("Plug Valve Type 3", 18)
			.BindEnd()
		End With
		LoadFlag = False
		SetRedPortTypeImage()
		
		SetTabIconImages()
		TAB_Specs.ImageList = TabIcons
		
		' ArrangeForm runs before New_JctLoad, so the layout is fixed before junction data is
		' placed in the controls. The two grids are sized afterwards.
		ArrangeForm()
		
		New_JctLoad()
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)

	End Sub

	''' <summary>
	''' Hides controls this form does not use and moves the rest using fixed pixel positions.
	''' Several moves depend on earlier ones, so the order of steps matters.
	''' </summary>
	Private Sub ArrangeForm()
        SetGridMaxRows(GRD_LossMultiplier, 1)

		SetFormStyles(Me, 0)
		
		' The reduced-port frame is laid over the loss-model frame's position and sent to the
		' back, with its checkbox brought to the front so it stays clickable as the frame caption.
		FRM_RedPortLoss.Left = FRM_ExitValve.Left
		FRM_RedPortLoss.Top = FRM_LossModel.Top
		FRM_RedPortLoss.SendToBack()
		CHK_RedPortLoss.Left = FRM_RedPortLoss.Left + 10
		CHK_RedPortLoss.BringToFront()
		CHK_RedPortLoss.Top = FRM_RedPortLoss.Top

		' Only one elevation box is kept: the outlet elevation controls are hidden, the inlet box
		' and units are moved left, and the frame is shrunk to 51.
		LBL_ElevationIn.Visible = False
		LBL_ElevationOut.Visible = False
		TXT_ElevationOut.Visible = False
		CHK_ElevationSame.Visible = False
		TXT_Elevation.Left = 18
		CMB_ElevationUnits.Left = 85
		FRM_Elevation.Height = 51

		OPT_BackPressureType_Head.Visible = False
		OPT_BackPressureType_Pressure.Visible = False
		LBL_BackPressure.Left = 12
		LBL_BackTemperature.Left = 12
		TXT_BackPressure.Left = 103
		TXT_BackTemperature.Left = 103
		' Each units list sits 66 pixels right of its text box, so 103 + 64 + 2 puts both at 169.
		CMB_BackPressureUnits.Left = TXT_BackPressure.Left + 64 + 2
		CMB_BackTemperatureUnits.Left = TXT_BackTemperature.Left + 64 + 2
		FRM_ExitValve.Width = 280
		
		OPT_Loss_CvConstant.Text = "Cv (A&NSI/ISA)"
		FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"
		OPT_ValveSource_Darby3K.Visible = False
        OPT_ValveSource_EquivLength.Visible = False
		CMB_AltLoss.Visible = False
		BTN_AltLossInfo.Visible = False
        FRM_LossModel.Text = "Subsonic Loss Model"
        ' Hiding the Darby 3K and Equivalent Length options frees 40 pixels. The User option, the
        ' source frame's height and the two frames below are all moved up by that same 40.
        OPT_ValveSource_User.Top -= 40
        FRM_ValveSource.Height -= 40
        FRM_LossModel.Top -= 40
        FRM_LossSource.Top -= 40
        ' The reduced-port frame and checkbox were placed before the 40-pixel shift, so they are
        ' aligned again with the loss-model frame's new top.
        FRM_RedPortLoss.Top = FRM_LossModel.Top
        CHK_RedPortLoss.Top = FRM_RedPortLoss.Top

		OPT_ValveSource_Handbook.Text = "Handbook Data"
        OPT_Loss_EquivLength.Visible = False
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_EquivLength_Note.Visible = False

		OPT_InitialPressure_Head.Visible = False
		OPT_InitialPressure_Pressure.Visible = False

        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

        ' The Transient tab is shown only when XTSEnabled is set.
        If Not XTSEnabled Then TAB_Transient.TabVisible = False

		' Without automated sizing, the sizing tab is kept only in full-cost mode, where it is
		' renamed Cost and the all-inclusion option is dropped; otherwise the tab is hidden. In
		' both cases the sizing-only controls are hidden.
		If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height -= 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
            TAB_Curve_LossMultipliers.TabVisible = False
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
			' The cost list is moved down 8 and set to height 212. The button is then placed 6
			' below the list's bottom edge, at top + 212 + 6.
			LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
		End If

        ' A one-element array holding 50 is passed as the tab-stop list for the cost info list
        ' box.
        Dim TabStopResult As Integer, DefaultGraphStyle(0) As Integer
        DefaultGraphStyle(0) = 50
        With LST_CostsInfo
            TabStopResult = SetTabStopsInAFTListBox(LST_CostsInfo, DefaultGraphStyle)
        End With

		' The generic valve message is placed 8 pixels below the first loss box and lined up with
		' its left edge.
		LBL_GenericValveMessage.Top = TXT_Loss.Top + TXT_Loss.Height + 8
		LBL_GenericValveMessage.Left = TXT_Loss.Left

        SetDefaultGraphStyle(Me.GRA_Curve)

        ' At complexity level 100 or above, the design-alert and sizing tabs, the initial
        ' temperature inputs and the design frame are hidden. The pressure inputs are moved down
        ' 5, and the icon frame is moved up to the open-percent frame's position.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top += 5
            CMB_InitialPressureUnits.Top += 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_OpenPct.Top
        End If

        ' The form always opens on the first tab, whatever the layout changes above.
        TAB_Specs.SelectedIndex = 0
    End Sub

    Private Sub Load_CustomValves()
        If EXE_Mode Then On Error Resume Next

        ' Fills the custom list by passing 8 to LoadCustomData. In EXE_Mode any error is skipped.
        LoadCustomData(CMB_CustomList, 8)
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Clicking the picture acts the same as clicking the Edit Loss Grid button.
        BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
    End Sub

End Class
