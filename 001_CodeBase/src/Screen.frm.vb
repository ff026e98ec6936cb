' Validates the screen junction's flow area and r/D entries, computes the standard loss
' coefficient K, and switches the form between standard and custom screens and between constant K,
' variable K and resistance curve loss models. The Leave handlers for the flow area and r/D boxes
' check and normalise the text, then call UpdateLossValue. UpdateLossValue re-checks the screen
' area against UpstreamPipeArea, refreshes the area ratio label and shows Calculate_K's result in
' TXT_Loss. The option handlers read LoadFlag: while it is True they skip ChkCustomVal and leave
' FormJctObj's curve fit type as it is, so loading a junction keeps its stored settings. Other
' handlers pass constraint, cost and grid menu actions to shared helpers, and jump to or show
' tooltips for the connected pipes.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class ScreenForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the flow area when focus leaves the box. Empty input with a standard screen sets
    ''' the loss to zero. Good input is rewritten through ToSTR, checked to be positive and no
    ''' larger than the upstream pipe area, and then used to refresh the screen dimensions and K.
    ''' Failures go to ErrHandler, which reports the problem and reselects the box.
    ''' </summary>
    Private Sub TXT_FlowArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowArea.Leave
        ' Only in EXE_Mode does a failed conversion fall through to the next line with Err.Number
        ' set, which is what routes non-numeric text to ErrHandler below.
        If EXE_Mode = True Then On Error Resume Next
        Dim ErrMsg As String 'Holds error message
        Dim SValue As Single
        Dim NewSValue As Single

        'If the user deleted what was in the box, default the value to 0 if standard screen is used
        If Len(TXT_FlowArea.Text) = 0 And OPT_ScreenType_Standard.Checked = True Then
            ' An empty flow area gives a loss of "0" here, while an empty r/D in TXT_R_D_Leave
            ' clears the loss to an empty string.
            TXT_Loss.Text = "0" 'Set the loss value to 0
            Exit Sub
            'Check the contents of the text box for numerical value
        ElseIf Len(TXT_FlowArea.Text) > 0 Then
            'Check if input is a valid single
            SValue = CSingle(TXT_FlowArea.Text, False, False)
            ' Any nonzero Err.Number counts as a failed conversion; the local ErrMsg is built only
            ' on this path and on the two other checks.
            If Err.Number Then
                'There was an error, ask for another input
                ErrMsg = "Only real numbers are allowed for screen flow areas."
                ErrMsg = ErrMsg & " Please enter a new flow area."
                GoTo ErrHandler
            End If
            'If input is good, set txt box text to the test value
            TXT_FlowArea.Text = ToSTR(CSingle(TXT_FlowArea.Text, False, False))
            'Check for negative or zero flow area
            If CSingle(TXT_FlowArea.Text, False, False) <= 0 Then
                'Value cannot be negative or zero, ask for another input
                ErrMsg = "Negative or zero screen flow areas are not physically meaningful. Please"
                ErrMsg = ErrMsg & " enter a flow area that has a positive value."
                GoTo ErrHandler
            End If
            'Make sure screen area is less than pipe area
            NewSValue = Convert_To_Feet_Squared(CType(CMB_FlowAreaUnits, System.Windows.Forms.ComboBox).Text) * CSingle(TXT_FlowArea.Text, False, False)
            'Update area ratio
            If UpstreamPipeArea > 0 Then
                ' Both sides are the unit factor for the selected unit times the typed number. For
                ' example, 0.5 against an UpstreamPipeArea of 2 shows "0.25000", while 3 against 2
                ' is rejected and the ratio is reset to "0.00000". No ratio check is made while
                ' UpstreamPipeArea is zero or less.
                If NewSValue > UpstreamPipeArea Then
                    ErrMsg = "Screen area cannot be larger than the upstream pipe area."
                    LBL_AreaRatioUpstream.Text = "0.00000"
                    GoTo ErrHandler
                Else
                    LBL_AreaRatioUpstream.Text = Format(NewSValue / UpstreamPipeArea, "0.00000")
                End If
            End If
            'Recalculate screen dimensions since screen area changed
            Call FindAreaDimensions()
            'Recalculate K loss since screen area changed
            Call UpdateLossValue()
        End If
        'Leave the procedure
        Exit Sub

' Every failed check ends here. A negative entry such as -2 is flipped to "2" and left selected so
' the user can confirm it. Zero or other rejected text is cleared. Focus is set only if the box
' can take it.
ErrHandler:
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        With TXT_FlowArea
            'If the user tried to enter a negative value, it will clear it automatically,
            'convert to positive value.
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-((CSingle(.Text, False, False))))
            Else
                .Text = ""
            End If
            If .Enabled = True And .Visible = True Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        ' Every error path in this form ends by setting CloseFormFlag to False.
        CloseFormFlag = False
    End Sub


	
    ''' <summary>
    ''' Only Delete and Insert are trapped here for a standard screen, because typed characters are
    ''' blocked in TXT_Loss_KeyPress. Setting Handled stops the key from reaching the box.
    ''' ChkCustomVal runs on every key down unless the form is loading.
    ''' </summary>
    Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim msg As String
        If EXE_Mode = True Then On Error Resume Next
        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
        If OPT_ScreenType_Standard.Checked = True And (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) Then
            msg = "Standard losses cannot be modified. To enter a"
            msg = msg & " custom loss coefficient select the Custom type screen."
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            KeyCode = 0
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' With a standard screen, every character, backspace included, is replaced by Chr(0) and
    ''' marked handled, so the computed K cannot be typed over. Custom screens pass keys through
    ''' unchanged.
    ''' </summary>
    Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If EXE_Mode = True Then On Error Resume Next
        If OPT_ScreenType_Standard.Checked = True Then
            Dim msg As String
            msg = "Standard losses cannot be modified. To enter a"
            msg = msg & " custom loss coefficient select the Custom type screen."
            MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

	
	''' <summary>
	''' Recomputes the area ratio and K from the current flow area, units and r/D. It is called from
	''' both Leave handlers and from TXT_UserBaseArea_Leave, so it repeats the area check for edits
	''' that did not pass through TXT_FlowArea_Leave. It acts only when the FRM_ScreenType option is
	''' 0.
	''' </summary>
	Private Sub UpdateLossValue()
		
		Dim ScreenArea As Single
		
		Dim ScreenLoss As Single
		Dim ErrMsg As String
		
		If GetOption(FRM_ScreenType, -1) = 0 Then
			'Flow area given
			ScreenArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
			If UpstreamPipeArea > 0 Then
				If ScreenArea > UpstreamPipeArea Then
                    ErrMsg = "Screen area cannot be larger than the upstream pipe area."
                    LBL_AreaRatioUpstream.Text = "0.00000"
                    GoTo ErrHandler
                Else
					LBL_AreaRatioUpstream.Text = Format(ScreenArea / UpstreamPipeArea, "0.00000")
				End If
			End If
			' -1 marks "no K computed". Only a result of zero or more is shown, so a missing area,
			' a missing upstream pipe area, a custom screen, or a missing r/D for the r/D type
			' leaves TXT_Loss empty.
			ScreenLoss = - 1
			If ScreenArea > 0 And UpstreamPipeArea > 0 And OPT_ScreenType_Standard.Checked = True Then
				' Index 1 is the standard type that takes an r/D value (the same index enables
				' TXT_R_D in OPT_ScreenType_Standard_CheckedChanged), so it gets K only once r/D
				' has text.
				If CMB_StandardTypeScreens.SelectedIndex <> 1 Then
					ScreenLoss = Calculate_K()
				Else
					If Len(TXT_R_D.Text) > 0 Then
						ScreenLoss = Calculate_K()
					End If
				End If
			End If
			If ScreenLoss >= 0 Then
				TXT_Loss.Text = FormatStandard(ScreenLoss, True)
			Else
				TXT_Loss.Text = ""
			End If
		End If
		Exit Sub
' Restores the cursor before the message box, then clears the loss and flow area for any screen
' type other than user-defined.
ErrHandler:
		Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
		If Not OPT_ScreenType_User.Checked Then
			TXT_Loss.Text = ""
			TXT_FlowArea.Text = ""
		End If
		CloseFormFlag = False
	End Sub

	Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
		Call UpdateLossValue()
	End Sub

	''' <summary>
	''' The ListSelect mode codes are -1 for all, 1 for invert and 0 for none. Each constraint
	''' button then passes the FRM_Optimize option, both as given and less one, with the count of
	''' checked constraints, to CheckOptimizationOnTab so the sizing tab reflects the new selection.
	''' </summary>
	Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
		Call ListSelect(-1, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, CInt(GetOption(FRM_Optimize)) - 1, GetOption(FRM_Optimize), LST_Constraints.CheckedItems.Count)
    End Sub
	
	Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
		Call ListSelect(1, LST_Constraints, True)
		Call CheckOptimizationOnTab(TAB_Sizing, CInt(GetOption(FRM_Optimize)) - 1, GetOption(FRM_Optimize), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
		Call ListSelect(0, LST_Constraints, True)
		Call CheckOptimizationOnTab(TAB_Sizing, CInt(GetOption(FRM_Optimize)) - 1, GetOption(FRM_Optimize), LST_Constraints.CheckedItems.Count)
	End Sub
	
	''' <summary>
	''' "None" means no pipe is connected. Otherwise the label holds a pipe tag, which is mapped to
	''' a pipe index and handed to the jump button's own handler.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
		If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
		Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
		If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
		Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Cost list controls are enabled only when the cost data type is monetary. The sizing tab
	''' check is rerun whichever way the option changed.
	''' </summary>
	Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Optimize) - 1, GetOption(FRM_Optimize), LST_Constraints.CheckedItems.Count)
    End Sub
	
	Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Optimize) - 1, GetOption(FRM_Optimize), LST_Constraints.CheckedItems.Count)
    End Sub
	
	''' <summary>
	''' Excluding costs always disables the cost controls, whatever the cost data type.
	''' </summary>
	Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Optimize) - 1, GetOption(FRM_Optimize), LST_Constraints.CheckedItems.Count)
	End Sub
	
	''' <summary>
	''' Mode 0 loads head units and mode 1 loads pressure units into the same combo box.
	''' </summary>
	Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub
	
	Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub
	
	''' <summary>
	''' Runs on both check and uncheck. Only the curve fit reset to polynomial depends on the box
	''' being checked, and it is skipped while loading so a stored curve fit survives.
	''' </summary>
	Private Sub OPT_Loss_ConstantK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
		
		If EXE_Mode = True Then On Error Resume Next
		
		If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
		
		If LoadFlag = False And OPT_Loss_KConstant.Checked = True Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		Call LossControlArrangement(Me, 0) 'constant K loss selected, af still have variations on polynomial curve fit types
		LBL_Loss.Text = "&K:"
		
        ' With automated sizing, the curve tab control stays so the screen dimensions tab can be
        ' reached, but its graph and parameter pages are hidden. Otherwise the whole tab control
        ' is hidden, because constant K needs no curve.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0 'Set the tab to scrren specification tab
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
        Else
            TAB_Curve.Visible = False
        End If

        If OPT_ScreenType_Standard.Checked = True Then
			Call EnableControlsInContainer(Me, FRM_ScreenDimensions, True, Not LoadFlag, True)
			' The frame enables all its controls; the type's rule greys r/D again for a type that takes none.
			Call CMB_StandardTypeScreens_SelectedIndexChanged(CMB_StandardTypeScreens, New System.EventArgs())
		Else
			Call EnableControlsInContainer(Me, FRM_ScreenDimensions, False, False, True)
		End If
		' Grid headers are labelled "K" for the constant K model.
		Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
		With TXT_Loss
			If .Enabled = True And .Visible = True Then .Focus()
		End With
		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' Keeps the stored curve fit type if it already lies between polynomial and XY interpolation,
	''' and otherwise resets it to polynomial. This is skipped while loading.
	''' </summary>
	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
		
		If EXE_Mode = True Then On Error Resume Next
		
		If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
		
		'Check for variable K.  It was handled differently in the previous OPT_Loss_VariableK_CheckedChanged procedure
		If LoadFlag = False Then
            If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then
                FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If
		End If
		
		TAB_Curve.Visible = True
		
		TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        ' Tab 0 is the screen dimensions page and tab 2 the parameters page. Automated sizing
        ' keeps the dimensions page in front.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0 'Set to the screen dimensions tab
        Else
            TAB_Curve.SelectedIndex = 2 'Set to the parameters tab
        End If
        ' Screen dimensions are disabled, because a curve model does not compute K from them.
        Call EnableControlsInContainer(Me, FRM_ScreenDimensions, False, False, True)
		Call LossControlArrangement(Me, 1)
		Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
		Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
		With BTN_Constants
			' The constants button is focused and flashed only for a user change, not during load.
			If .Visible = True And .Enabled = True And LoadFlag = False Then
				.Focus()
				Call ButtonFlash(True)
			End If
		End With
		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' Same layout as the resistance curve model, but it forces the variable K curve fit type
	''' instead of clamping the existing one.
	''' </summary>
	Private Sub OPT_Loss_VariableK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		If EXE_Mode = True Then On Error Resume Next
		If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
		
		If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
		
		TAB_Curve.Visible = True
		
		TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0 'Set to screen dimensions tab
        Else
            TAB_Curve.SelectedIndex = 2 'Set to the parameters tab
        End If
        Call EnableControlsInContainer(Me, FRM_ScreenDimensions, False, False, True)
		Call LossControlArrangement(Me, 1)
		Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
		Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
		With BTN_Constants
			If .Visible = True And .Enabled = True And LoadFlag = False Then
				.Focus()
				Call ButtonFlash(True)
			End If
		End With
		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' CheckedChanged also fires when the option is cleared, so that case exits at once.
	''' </summary>
	Private Sub OPT_ScreenType_Standard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ScreenType_Standard.CheckedChanged
		If EXE_Mode = True Then On Error Resume Next
		If OPT_ScreenType_Standard.Checked = False Then Exit Sub
        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
        Call EnableControlsInContainer(Me, FRM_ScreenDimensions, True, Not LoadFlag, True)
		OPT_Loss_ResistanceCurve.Enabled = False
		TXT_Loss.Visible = True
		LBL_Loss.Visible = True
		' TXT_R_D is enabled only for standard type index 1, the only type whose K uses r/D.
		If CType(CMB_StandardTypeScreens, System.Windows.Forms.ComboBox).SelectedIndex = 1 Then
			Call EnableTextBox(TXT_R_D, True, True, False)
			LBL_R_D.Enabled = True
		Else
			Call EnableTextBox(TXT_R_D, False, True, True)
			LBL_R_D.Enabled = False
		End If
		' The loss is cleared only for a user change, so a K loaded with the junction stays on
		' display.
		If Not LoadFlag Then TXT_Loss.Text = ""
		CMB_StandardTypeScreens.Enabled = True
		Call Load_ScreenTypes()
		' A standard screen supports only constant K. Checking it here runs
		' OPT_Loss_ConstantK_CheckedChanged when the loss model changes.
		OPT_Loss_KConstant.Checked = True
		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' Unlike the standard handler, this runs on both check and uncheck. A custom screen disables
	''' the dimensions and the standard type list and allows the resistance curve model.
	''' </summary>
	Private Sub OPT_ScreenType_User_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ScreenType_User.CheckedChanged
		
		If EXE_Mode = True Then On Error Resume Next
		
		If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
        Call EnableControlsInContainer(Me, FRM_ScreenDimensions, False, True, True) 'disable screen dimensions
		OPT_Loss_ResistanceCurve.Enabled = True
		CMB_StandardTypeScreens.Enabled = False
		CMB_StandardTypeScreens.BindStart()
		CMB_StandardTypeScreens.BindEnd()
		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
	
	''' <summary>
	''' Acts only when automated sizing is in use. The menu is hidden and a wait cursor is shown
	''' while the chosen grid action runs.
	''' </summary>
	Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		
		If Not IsAutomatedSizingUsedAny() Then Exit Sub
		
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		mEditGrid.Hide()
		
		Select Case e.ClickedItem.Name
			
			Case mPaste.Name
				Call SpecWindowPasteMultipliers(GRD_LossMultiplier)
				
			Case mClear.Name
				GRD_LossMultiplier.Clear()
				
				' After a clear, the headers are rebuilt for the loss model: 0 labels them "Cd", 1
				' labels them "K", and any other model gets no loss label. The grid is then
				' resized.
				Select Case GetOption(FRM_LossModel)
					Case 0
                        Call SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)
                    Case 1
                        Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                    Case Else
                        Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                End Select
                Call SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
				
			Case mImport.Name
                Call SpecWindowImportMultipliers(GRD_LossMultiplier, 0)

            Case mCopy.Name
                Call SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)

        End Select

		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Same validation as TXT_FlowArea_Leave, applied to r/D. Empty input with a standard screen
	''' clears the loss. Only a conversion error number above zero counts as a failure here.
	''' </summary>
	Private Sub TXT_R_D_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_R_D.Leave
        If EXE_Mode = True Then On Error Resume Next
        Dim ErrMsg As String 'Holds error message
        Dim SValue As Single
        'If the user deleted what was in the box, clear the loss value if standard screen is used
        If Len(TXT_R_D.Text) = 0 And OPT_ScreenType_Standard.Checked = True Then
            TXT_Loss.Text = ""
        ElseIf Len(TXT_R_D.Text) > 0 Then
            'Check if input is a valid single
            SValue = CSingle(TXT_R_D.Text, False, False)

            If Err.Number > 0 Then
                'There was an error, ask for another input
                ErrMsg = "Only real numbers are allowed for r/d values."
                ErrMsg = ErrMsg & " Please enter a new r/d."
                GoTo ErrHandler
            End If
            'If input is good, set txt box text to the test value
            TXT_R_D.Text = ToSTR(CSingle(TXT_R_D.Text, False, False))
            'Check for negative or zero r/d
            If CSingle(TXT_R_D.Text, False, False) <= 0 Then
                'Value cannot be negative or zero, ask for another input
                ErrMsg = "Negative or zero r/d is not physically meaningful. Please"
                ErrMsg = ErrMsg & " enter a r/d that has a positive value."
                GoTo ErrHandler
            End If
            'Recalculate K loss since r/d changed
            Call UpdateLossValue()
        End If
        'Leave the procedure
        Exit Sub

' A negative r/D such as -0.1 is flipped to "0.1" and left selected. Zero or other rejected text
' is cleared before focus returns.
ErrHandler:
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        With TXT_R_D
            'If the user tried to enter a negative value, it will clear it automatically, convert to positive value.
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-((CSingle(.Text, False, False))))
            Else
                .Text = ""
            End If
            If .Enabled = True And .Visible = True Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False
	End Sub

	''' <summary>
	''' Double-clicking the graph acts as the Update Graph button, but only while that button is
	''' enabled.
	''' </summary>
	Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
		If BTN_UpdateGraph.Enabled Then BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
	End Sub
	
    ''' <summary>
    ''' With Option Strict Off, the label text is converted to an Integer on assignment. Text such
    ''' as "None" throws, the empty Catch swallows it, and no tooltip is shown.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim objectNumber As Integer
                objectNumber = LBL_ConnectedPipe_Downstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, objectNumber, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The tooltip shown on right mouse down stays up only until the right button is released.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same as the downstream label: a non-numeric pipe label raises an error, which is swallowed,
    ''' and no tooltip appears.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim objectNumber As Integer
                objectNumber = LBL_ConnectedPipe_Upstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, objectNumber, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
