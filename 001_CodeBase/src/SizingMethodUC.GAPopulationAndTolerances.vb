Imports System.ComponentModel

Partial Public Class SizingMethodUC
	Inherits UserControl

	''' <summary>
	''' Although only OPT_GAGenerations1 is listed in Handles, the sender's name picks the branch,
	''' so the same body serves either generation option. The chosen box is enabled and the other is
	''' disabled and emptied. The validation and store that follow always act on TXT_Generations,
	''' whichever branch ran.
	''' </summary>
	Private Sub OPT_GAGenerations1_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAGenerations1.CheckedChanged
		Dim SelectCntlName As String
		Dim Reform As Boolean
		Reform = False
		LBL_Description.Text = ""
		Dim RadioButton As RadioButton
		RadioButton = CType(sender, RadioButton)
		' CheckedChanged fires both on the button losing its check and on the one gaining it; only
		' the newly checked button goes on.
		If Not RadioButton.Checked Then Exit Sub

		SelectCntlName = RadioButton.Name
		Select Case SelectCntlName
			Case OPT_GAGenerations0.Name
				TXT_GenerationsConsecutive.Enabled = True
				TXT_Generations.Enabled = False
				TXT_Generations.Text = ""
				With TXT_GenerationsConsecutive
					If Len(.Text) = 0 Then .Text = CStr(10) 'set to a default value if the control does not have a value
					' Focus and full selection are skipped during load and for hidden or disabled
					' boxes. Selecting all the text lets the first keystroke replace the default.
					If Not LoadFlag And .Visible And .Enabled Then
						.SelectionStart = 0
						.SelectionLength = Len(.Text)
						.Focus()
					End If
				End With
			Case OPT_GAGenerations1.Name
				TXT_GenerationsConsecutive.Enabled = False
				TXT_Generations.Enabled = True
				TXT_GenerationsConsecutive.Text = ""
				With TXT_Generations
					If Len(.Text) = 0 Then .Text = CStr(100) 'set to a default value if the control does not have a value
					If Not LoadFlag And .Visible And .Enabled Then
						.SelectionStart = 0
						.SelectionLength = Len(.Text)
						.Focus()
					End If
				End With
		End Select

		' The Tag of TXT_Generations indexes GACtrlData only to fetch the parameter name passed to
		' the check. The code then reads Reform as the outcome: False means accept, True means
		' return to the box.
		CommonControls.CheckParameterMagnitude(TXT_Generations, OptimizationData.GACtrlData(CInt(TXT_Generations.Tag)).ParamName, 0.0#, 1, 0.0#, 2, Reform, False)

		If Not Reform Then
			' The slot written is fixed at 3 and not taken from the Tag, and the text is stored as
			' a whole number.
			OptimizationData.GACtrlData(3).ParamVal = CommonNumbers.CLong(TXT_Generations.Text, False)
		Else
			TXT_Generations.Focus()
		End If

	End Sub

	''' <summary>
	''' Multiplier mode for the population: it enables the multiplier box, disables and empties the
	''' explicit size box, and defaults the multiplier to 3.
	''' </summary>
	Private Sub OPT_GAPopulation0_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAPopulation0.CheckedChanged
		Dim Reform As Boolean = False
		If Not OPT_GAPopulation0.Checked Then Exit Sub
		LBL_Description.Text = ""
		TXT_GAPopulationMultiplier.Enabled = True
		TXT_GAPopulation.Enabled = False
		TXT_GAPopulation.Text = ""
		With TXT_GAPopulationMultiplier
			If Len(.Text) = 0 Then .Text = CStr(3) 'set to a default value if the control does not have a value
			If Not LoadFlag And .Visible And .Enabled Then
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
				.Focus()
			End If
		End With

		CommonControls.CheckParameterMagnitude(TXT_GAPopulationMultiplier, OptimizationData.GACtrlData(CInt(TXT_GAPopulationMultiplier.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)

		If Not Reform Then
			' Only slot 1 is written here. Slot 2 keeps whatever value it last held.
			OptimizationData.GACtrlData(1).ParamVal = CommonNumbers.CLong(TXT_GAPopulationMultiplier.Text, False)
		Else
			TXT_GAPopulationMultiplier.Focus()
		End If

	End Sub

	''' <summary>
	''' Explicit population size mode: it enables TXT_GAPopulation, empties the multiplier box and
	''' defaults the size to 100.
	''' </summary>
	Private Sub OPT_GAPopulation1_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAPopulation1.CheckedChanged
		Dim Reform As Boolean = False
		If Not OPT_GAPopulation1.Checked Then Exit Sub
		LBL_Description.Text = ""
		TXT_GAPopulationMultiplier.Enabled = False
		TXT_GAPopulation.Enabled = True
		TXT_GAPopulationMultiplier.Text = ""
		With TXT_GAPopulation
			If Len(.Text) = 0 Then .Text = CStr(100) 'set to a default value if the control does not have a value
			If Not LoadFlag And .Visible And .Enabled Then
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
				.Focus()
			End If
		End With

		CommonControls.CheckParameterMagnitude(TXT_GAPopulation, OptimizationData.GACtrlData(CInt(TXT_GAPopulation.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)

		If Not Reform Then
			' Slot 1 is zeroed before slot 2 gets the size, the same order TXT_GAPopulation_Leave
			' uses, so at most one of the two carries a nonzero value after this path.
			OptimizationData.GACtrlData(1).ParamVal = 0
			OptimizationData.GACtrlData(2).ParamVal = CommonNumbers.CLong(TXT_GAPopulation.Text, False)
		Else
			TXT_GAPopulation.Focus()
		End If

	End Sub

	''' <summary>
	''' Third population mode: both boxes are disabled and emptied, and both slots 1 and 2 are set
	''' to 0 without any validation.
	''' </summary>
	Private Sub OPT_GAPopulation2_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAPopulation2.CheckedChanged
		If Not OPT_GAPopulation2.Checked Then Exit Sub
		LBL_Description.Text = ""
		TXT_GAPopulationMultiplier.Enabled = False
		TXT_GAPopulation.Enabled = False
		TXT_GAPopulationMultiplier.Text = ""
		TXT_GAPopulation.Text = ""
		OptimizationData.GACtrlData(1).ParamVal = 0
		OptimizationData.GACtrlData(2).ParamVal = 0

	End Sub
	''' <summary>
	''' this event should fire before the leave event
	''' </summary>
	Private Sub CHK_IPRINT_Enter(sender As Object, e As EventArgs) Handles CHK_IPRINT.Enter
		' The Tag is read as text and converted with CommonNumbers.CInteger. Selector 0 directs
		' UpdateDescription to DOTCtrlData.
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	''' <summary>
	''' Builds the label from "Description: " and, only for a positive Tag1, appends text looked up
	''' through that entry's ParamIndex and ParamType. Example: Tag1 = 5 with TagType = 0 reads
	''' DOTCtrlData(5).ParamIndex and ParamType and appends DOTCtrlDescription's result. A Tag1 of 0
	''' or less, or a TagType other than 0 or 1, leaves only the prefix.
	''' </summary>
	Private Sub UpdateDescription(ByVal Tag1 As Integer, ByVal TagType As Integer)
		Dim TempDescription As String
		TempDescription = "Description: "
		Dim ParamIndex As Integer
		Dim TempParamType As Integer
		If Tag1 > 0 Then
			If TagType = 0 Then 'Nonlinear Control
				ParamIndex = OptimizationData.DOTCtrlData(Tag1).ParamIndex
				TempParamType = OptimizationData.DOTCtrlData(Tag1).ParamType
				' DOTCtrlDescription takes a third argument, passed here as False, which
				' GACtrlDescription does not take.
				TempDescription = TempDescription & DOTCtrlDescription(ParamIndex, TempParamType, False)
			ElseIf TagType = 1 Then  'GA Control
				ParamIndex = OptimizationData.GACtrlData(Tag1).ParamIndex
				TempParamType = OptimizationData.GACtrlData(Tag1).ParamType
				TempDescription = TempDescription & GACtrlDescription(ParamIndex, TempParamType)
			End If
		End If
		LBL_Description.Text = TempDescription
	End Sub
	Private Sub CHK_IPRINT_Leave(sender As Object, e As EventArgs) Handles CHK_IPRINT.Leave
		' Leave handlers reset the label to "Description:" with no trailing space, unlike the
		' prefix UpdateDescription writes.
		LBL_Description.Text = "Description:"
	End Sub
	Private Sub CHK_TextDebug_Enter(sender As Object, e As EventArgs) Handles CHK_TextDebug.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub CHK_TextDebug_Leave(sender As Object, e As EventArgs) Handles CHK_TextDebug.Leave
		LBL_Description.Text = "Description:"
	End Sub
	Private Sub CMB_DebugSeparator_Enter(sender As Object, e As EventArgs) Handles CMB_DebugSeparator.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub CMB_DebugSeparator_Leave(sender As Object, e As EventArgs) Handles CMB_DebugSeparator.Leave
		LBL_Description.Text = "Description:"
	End Sub
	''' <summary>
	''' Writes nothing while LoadFlag is set. Otherwise slot 19 holds the separator's SelectedValue
	''' plus one while text debug is checked, and 0 when it is not. Example: a SelectedValue of 2
	''' with CHK_TextDebug checked stores 3.0.
	''' </summary>
	Private Sub CMB_DebugSeparator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_DebugSeparator.SelectedIndexChanged
		If Not LoadFlag Then
			If CHK_TextDebug.Checked Then
				OptimizationData.DOTCtrlData(19).ParamVal = CDbl(CMB_DebugSeparator.SelectedValue + 1)
			Else
				OptimizationData.DOTCtrlData(19).ParamVal = 0
			End If
		End If
	End Sub
	Private Sub CMB_DiscretesAroundPenalty_Enter(sender As Object, e As EventArgs) Handles CMB_DiscretesAroundPenalty.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub CMB_DiscretesAroundPenalty_Leave(sender As Object, e As EventArgs) Handles CMB_DiscretesAroundPenalty.Leave
		LBL_Description.Text = "Description:"
	End Sub
	''' <summary>
	''' The combo's displayed text, not its index, is parsed as a whole number into DOTCtrlData(14),
	''' and only outside loading.
	''' </summary>
	Private Sub CMB_DiscretesAroundPenalty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_DiscretesAroundPenalty.SelectedIndexChanged
		If Not LoadFlag Then
			OptimizationData.DOTCtrlData(14).ParamVal = CommonNumbers.CLong(CMB_DiscretesAroundPenalty.Text, False)
		End If
	End Sub
	''' <summary>
	''' Selector 1 makes UpdateDescription read this control's Tag as a GACtrlData index.
	''' </summary>
	Private Sub CMB_GANumDiscreteAboveOptimum_Enter(sender As Object, e As EventArgs) Handles CMB_GANumDiscreteAboveOptimum.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub
	Private Sub CMB_GANumDiscreteAboveOptimum_Leave(sender As Object, e As EventArgs) Handles CMB_GANumDiscreteAboveOptimum.Leave
		LBL_Description.Text = "Description:"
	End Sub
	''' <summary>
	''' Same pattern as the penalty combo, writing the parsed text into GACtrlData(6).
	''' </summary>
	Private Sub CMB_GANumDiscreteAboveOptimum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_GANumDiscreteAboveOptimum.SelectedIndexChanged
		If Not LoadFlag Then
			OptimizationData.GACtrlData(6).ParamVal = CommonNumbers.CLong(CMB_GANumDiscreteAboveOptimum.Text, False)
		End If
	End Sub

	Private Sub TXT_AbsoluteFiniteDifference_Enter(sender As Object, e As EventArgs) Handles TXT_AbsoluteFiniteDifference.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	''' <summary>
	''' Shared Leave pattern for text boxes: reset the label, check the text under the Tag entry's
	''' name, then store or refocus. Refocusing a box that failed the check keeps the user on it
	''' until it passes.
	''' </summary>
	Private Sub TXT_AbsoluteFiniteDifference_Leave(sender As Object, e As EventArgs) Handles TXT_AbsoluteFiniteDifference.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		CommonControls.CheckParameterMagnitude(TXT_AbsoluteFiniteDifference, OptimizationData.DOTCtrlData(CInt(TXT_AbsoluteFiniteDifference.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			' Tolerances are stored as Double, while the iteration and population counts elsewhere
			' go through CLong.
			OptimizationData.DOTCtrlData(10).ParamVal = CommonNumbers.CDouble(TXT_AbsoluteFiniteDifference.Text, False, False)
		Else
			TXT_AbsoluteFiniteDifference.Focus()
		End If

	End Sub
	Private Sub TXT_AbsoluteObjConvergence_Enter(sender As Object, e As EventArgs) Handles TXT_AbsoluteObjConvergence.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub TXT_AbsoluteObjConvergence_Leave(sender As Object, e As EventArgs) Handles TXT_AbsoluteObjConvergence.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Same check arguments as the finite difference box. The accepted value goes to
		' DOTCtrlData(7).
		CommonControls.CheckParameterMagnitude(TXT_AbsoluteObjConvergence, OptimizationData.DOTCtrlData(CInt(TXT_AbsoluteObjConvergence.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.DOTCtrlData(7).ParamVal = CommonNumbers.CDouble(TXT_AbsoluteObjConvergence.Text, False, False)
		Else
			TXT_AbsoluteObjConvergence.Focus()
		End If

	End Sub
	Private Sub TXT_ActiveConstraintTol_Enter(sender As Object, e As EventArgs) Handles TXT_ActiveConstraintTol.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub TXT_ActiveConstraintTol_Leave(sender As Object, e As EventArgs) Handles TXT_ActiveConstraintTol.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' This is the only call in this group that passes True as the last argument to
		' CheckParameterMagnitude. The accepted value goes to DOTCtrlData(5).
		CommonControls.CheckParameterMagnitude(TXT_ActiveConstraintTol, OptimizationData.DOTCtrlData(CInt(TXT_ActiveConstraintTol.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, True)
		If Not Reform Then
			OptimizationData.DOTCtrlData(5).ParamVal = CommonNumbers.CDouble(TXT_ActiveConstraintTol.Text, False, False)
		Else
			TXT_ActiveConstraintTol.Focus()
		End If
	End Sub
	Private Sub TXT_ConsecutiveIterations_Enter(sender As Object, e As EventArgs) Handles TXT_ConsecutiveIterations.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub TXT_ConsecutiveIterations_Leave(sender As Object, e As EventArgs) Handles TXT_ConsecutiveIterations.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Iteration counts are checked like the tolerances but stored as whole numbers, here in
		' DOTCtrlData(2).
		CommonControls.CheckParameterMagnitude(TXT_ConsecutiveIterations, OptimizationData.DOTCtrlData(CInt(TXT_ConsecutiveIterations.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.DOTCtrlData(2).ParamVal = CommonNumbers.CLong(TXT_ConsecutiveIterations.Text, False)
		Else
			TXT_ConsecutiveIterations.Focus()
		End If

	End Sub
	Private Sub TXT_ConsecutiveSubIterations_Enter(sender As Object, e As EventArgs) Handles TXT_ConsecutiveSubIterations.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub TXT_ConsecutiveSubIterations_Leave(sender As Object, e As EventArgs) Handles TXT_ConsecutiveSubIterations.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Sub-iteration count is stored as a whole number in DOTCtrlData(4).
		CommonControls.CheckParameterMagnitude(TXT_ConsecutiveSubIterations, OptimizationData.DOTCtrlData(CInt(TXT_ConsecutiveSubIterations.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.DOTCtrlData(4).ParamVal = CommonNumbers.CLong(TXT_ConsecutiveSubIterations.Text, False)
		Else
			TXT_ConsecutiveSubIterations.Focus()
		End If

	End Sub
	Private Sub TXT_ConstraintScaleFactor_Enter(sender As Object, e As EventArgs) Handles TXT_ConstraintScaleFactor.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub TXT_ConstraintScaleFactor_Leave(sender As Object, e As EventArgs) Handles TXT_ConstraintScaleFactor.Leave
		Dim reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Both scale factor boxes pass 0.0, 1, 1.0, 0 as their range arguments, instead of the
		' 0.0, 0, 0.0, 2 used by the other boxes. The accepted value goes to DOTCtrlData(15).
		CommonControls.CheckParameterMagnitude(TXT_ConstraintScaleFactor, OptimizationData.DOTCtrlData(CInt(TXT_ConstraintScaleFactor.Tag)).ParamName, 0.0#, 1, 1.0#, 0, reform, False)
		If Not reform Then
			OptimizationData.DOTCtrlData(15).ParamVal = CommonNumbers.CDouble(TXT_ConstraintScaleFactor.Text, False, False)
		Else
			TXT_ConstraintScaleFactor.Focus()
		End If

	End Sub
	Private Sub TXT_ConstraintTolScaleFactor_Enter(sender As Object, e As EventArgs) Handles TXT_ConstraintTolScaleFactor.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 0)
	End Sub
	Private Sub TXT_ConstraintTolScaleFactor_Leave(sender As Object, e As EventArgs) Handles TXT_ConstraintTolScaleFactor.Leave
		Dim reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Same arguments as the constraint scale factor. The accepted value goes to
		' DOTCtrlData(16).
		CommonControls.CheckParameterMagnitude(TXT_ConstraintTolScaleFactor, OptimizationData.DOTCtrlData(CInt(TXT_ConstraintTolScaleFactor.Tag)).ParamName, 0.0#, 1, 1.0#, 0, reform, False)
		If Not reform Then
			OptimizationData.DOTCtrlData(16).ParamVal = CommonNumbers.CDouble(TXT_ConstraintTolScaleFactor.Text, False, False)
		Else
			TXT_ConstraintTolScaleFactor.Focus()
		End If

	End Sub

	Private Sub TXT_GABonusFactor_Enter(sender As Object, e As EventArgs) Handles TXT_GABonusFactor.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub

	Private Sub TXT_GABonusFactor_Leave(sender As Object, e As EventArgs) Handles TXT_GABonusFactor.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' GA boxes look up their name in GACtrlData through the Tag. The bonus factor is stored as
		' a Double in slot 11.
		CommonControls.CheckParameterMagnitude(TXT_GABonusFactor, OptimizationData.GACtrlData(CInt(TXT_GABonusFactor.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.GACtrlData(11).ParamVal = CommonNumbers.CDouble(TXT_GABonusFactor.Text, False, False)
		Else
			TXT_GABonusFactor.Focus()
		End If

	End Sub

	Private Sub TXT_GACrossoverRate_Enter(sender As Object, e As EventArgs) Handles TXT_GACrossoverRate.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub

	Private Sub TXT_GACrossoverRate_Leave(sender As Object, e As EventArgs) Handles TXT_GACrossoverRate.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Crossover rate goes to GACtrlData(7) as a Double.
		CommonControls.CheckParameterMagnitude(TXT_GACrossoverRate, OptimizationData.GACtrlData(CInt(TXT_GACrossoverRate.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.GACtrlData(7).ParamVal = CommonNumbers.CDouble(TXT_GACrossoverRate.Text, False, False)
		Else
			TXT_GACrossoverRate.Focus()
		End If

	End Sub

	Private Sub TXT_GAMutationRate_Enter(sender As Object, e As EventArgs) Handles TXT_GAMutationRate.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub

	Private Sub TXT_GAMutationRate_Leave(sender As Object, e As EventArgs) Handles TXT_GAMutationRate.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Mutation rate goes to GACtrlData(9) as a Double.
		CommonControls.CheckParameterMagnitude(TXT_GAMutationRate, OptimizationData.GACtrlData(CInt(TXT_GAMutationRate.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.GACtrlData(9).ParamVal = CommonNumbers.CDouble(TXT_GAMutationRate.Text, False, False)
		Else
			TXT_GAMutationRate.Focus()
		End If

	End Sub

	Private Sub TXT_GAPenaltyFactor_Enter(sender As Object, e As EventArgs) Handles TXT_GAPenaltyFactor.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub

	Private Sub TXT_GAPenaltyFactor_Leave(sender As Object, e As EventArgs) Handles TXT_GAPenaltyFactor.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Penalty factor goes to GACtrlData(10) as a Double.
		CommonControls.CheckParameterMagnitude(TXT_GAPenaltyFactor, OptimizationData.GACtrlData(CInt(TXT_GAPenaltyFactor.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			OptimizationData.GACtrlData(10).ParamVal = CommonNumbers.CDouble(TXT_GAPenaltyFactor.Text, False, False)
		Else
			TXT_GAPenaltyFactor.Focus()
		End If

	End Sub

	Private Sub TXT_GAPopulation_Enter(sender As Object, e As EventArgs) Handles TXT_GAPopulation.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub

	Private Sub TXT_GAPopulation_Leave(sender As Object, e As EventArgs) Handles TXT_GAPopulation.Leave
		Dim Reform As Boolean = False
		LBL_Description.Text = "Description:"
		' Editing the explicit size follows the same store path as choosing OPT_GAPopulation1: the
		' multiplier slot is cleared before slot 2 is written.
		CommonControls.CheckParameterMagnitude(TXT_GAPopulation, OptimizationData.GACtrlData(CInt(TXT_GAPopulation.Tag)).ParamName, 0.0#, 0, 0.0#, 2, Reform, False)
		If Not Reform Then
			'first set the multiplier to 0 to be safe
			OptimizationData.GACtrlData(1).ParamVal = 0
			OptimizationData.GACtrlData(2).ParamVal = CommonNumbers.CLong(TXT_GAPopulation.Text, False)
		Else
			TXT_GAPopulation.Focus()
		End If

	End Sub

	''' <summary>
	''' Selector 1 makes the multiplier box's Tag index GACtrlData when UpdateDescription fills the
	''' label.
	''' </summary>
	Private Sub TXT_GAPopulationMultiplier_Enter(sender As Object, e As EventArgs) Handles TXT_GAPopulationMultiplier.Enter
		Dim SelectCntl As Control
		SelectCntl = CType(sender, Control)
		UpdateDescription(CommonNumbers.CInteger(CStr(SelectCntl.Tag), False), 1)
	End Sub
End Class
