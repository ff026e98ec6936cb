Option Compare Text

#Region "IMPORTS"

Imports System.IO
Imports AFTSUP
Imports FONTS

#End Region

Partial Friend Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

#Region "MODULE SCOPE VARIABLES"

#End Region

#Region "TOP-LEVEL SELECTION OBJECTS"

	Private Enum textoptEnum
		textoptTitle
		textoptFileName
		textoptComment
		textoptLegendUnits
		textoptScenarioName
		textoptGrid
		textoptBackPicture
		textoptClosedSymbols
		textoptClosedStyle
		textoptXTSTime
		textoptLinkedPipes
	End Enum

	' Which part of the visual report data the "same as parent" menu copies from the parent
	' scenario. optDefault (0) is no part: the pipe and junction lists load without a reset.
	Friend Enum textOption
		optDefault = 0
		optPipeParams = 1
		optJctParams = 2
		optGeneralDisplay = 3
		optPipeDisplayParams = 4
		optJctDisplayParams = 5
		optColorMap = 6
		optLabelLocations = 7
		optAllData = 8
	End Enum

#End Region



	''' <summary>
	''' Called only from the filter option handlers once the new option is checked, so the save
	''' loops below see the new filter state while the lists still hold the entries of the previous
	''' filter.
	''' </summary>
	Private Sub SaveReloadAndSelectParams()

		' When we swap between run-specific and available title options on the Parameters panel, we want to try to remember 
		' which options were selected before. This routine does that based on the indexes built into the specific/available table.
		' Note that the selection defaulting logic depends on the order the parameters appear in the master list.

		Dim SavedPipeList() As Integer
		Dim SavedJctList() As Integer
		' Sized to Count so that slots 1..Count are usable; slot 0 is never written, and
		' NumPipeItems counts the checked entries.
		ReDim SavedPipeList(LST_PipeResults.AFTList.Count) 'the list is filled from index 1
		Dim NumPipeItems As Integer
		NumPipeItems = 0
		Dim NumJctItems As Integer
		Dim i As Integer
		Dim Index As Integer
		For i = 0 To LST_PipeResults.AFTList.Count - 1
			If LST_PipeResults.GetItemChecked(i) = True Then
				NumPipeItems = NumPipeItems + 1
				' With all-available checked, the saved value is the parameter ID looked up
				' through the display order table; otherwise it is the raw list item value. The
				' restore loops convert the new list entries the other way, so both sides meet on
				' the same value.
				If InOutType = 1 And OPT_FilterParams_AllAvailable.Checked = True Then 'output
					Index = LST_PipeResults.AFTList.Item(i).Value 'the index into the output data table
					SavedPipeList(NumPipeItems) = COMPDATA.OutputData.DisplayOrderPipe(Index).ParamID
				ElseIf InOutType = 2 And OPT_FilterParams_AllAvailable.Checked = True Then 'trans output
					' The sign of the list value carries over to the saved ID. For example, an
					' item value of -3 saves -(DisplayOrderPipeTrans(3).ParamID), so it can only
					' match another negative entry on restore.
					Index = LST_PipeResults.AFTList.Item(i).Value 'the index into the output control (negative value == output)
					If Index > 0 Then
						SavedPipeList(NumPipeItems) = COMPDATA.OutputData.DisplayOrderPipeTrans(Index).ParamID
					Else
						SavedPipeList(NumPipeItems) = -(COMPDATA.OutputData.DisplayOrderPipeTrans(Math.Abs(Index)).ParamID)
					End If
				Else 'control 
					SavedPipeList(NumPipeItems) = LST_PipeResults.AFTList.Item(i).Value
				End If
			End If
		Next
		' Junctions have no transient sign mapping; only steady output with all-available converts
		' values to parameter IDs.
		ReDim SavedJctList(LST_JctResults.AFTList.Count)
		NumJctItems = 0
		For i = 0 To LST_JctResults.AFTList.Count - 1
			If LST_JctResults.GetItemChecked(i) = True Then
				NumJctItems = NumJctItems + 1
				If InOutType = 1 And OPT_FilterParams_AllAvailable.Checked = True Then 'output
					Index = LST_JctResults.AFTList.Item(i).Value 'the index into the output data table
					SavedJctList(NumJctItems) = COMPDATA.OutputData.DisplayOrderJct(Index).ParamID
				Else
					SavedJctList(NumJctItems) = LST_JctResults.AFTList.Item(i).Value
				End If
			End If
		Next

		'now reload and select them
		If CommonControls.GetOption(FRM_InputOutputMode, -1) = 1 Then
			VisualOutput.NumPipeParams(1) = 0
			VisualOutput.NumJctParams(1) = 0
		End If
		' Rebuilding the lists drops all checks, so the selections are restored from the saved
		' arrays afterwards.
		Load_ListBoxes()
		Dim IDIndex As Integer
		For i = 1 To NumPipeItems

			If InOutType = 1 And OPT_FilterParams_AllAvailable.Checked = True Then 'if we are working with output and have the use all available as strings selected
				For Index = 0 To LST_PipeResults.AFTList.Count - 1
					' Exit For checks only the first entry with a matching value; a saved value
					' with no match in the new list is dropped.
					If SavedPipeList(i) = (LST_PipeResults.AFTList.Item(Index).Value) Then
						LST_PipeResults.SetItemChecked(Index, True)
						Exit For
					End If
				Next
			ElseIf InOutType = 2 And OPT_FilterParams_AllAvailable.Checked = True Then

				For Index = 0 To LST_PipeResults.AFTList.Count - 1
					If SavedPipeList(i) = (LST_PipeResults.AFTList.Item(Index).Value) Then
						LST_PipeResults.SetItemChecked(Index, True)
						Exit For
					End If
				Next
			ElseIf InOutType = 2 And OPT_FilterParams_AllAvailable.Checked = False Then 'if we are working with trans out and have the control selected
				For Index = 0 To LST_PipeResults.AFTList.Count - 1
					' In the list being restored, a positive value indexes DisplayOrderPipeTrans
					' directly and a negative one is first made positive and its ID negated, the
					' same form the save step produced.
					IDIndex = LST_PipeResults.AFTList.Item(Index).Value
					If IDIndex > 0 Then
						If SavedPipeList(i) = (COMPDATA.OutputData.DisplayOrderPipeTrans(IDIndex).ParamID) Then
							LST_PipeResults.SetItemChecked(Index, True)
							Exit For
						End If
					Else
						If SavedPipeList(i) = (-(COMPDATA.OutputData.DisplayOrderPipeTrans(Math.Abs(IDIndex)).ParamID)) Then
							LST_PipeResults.SetItemChecked(Index, True)
							Exit For
						End If
					End If
				Next
			Else
				For Index = 0 To LST_PipeResults.AFTList.Count - 1
					IDIndex = LST_PipeResults.AFTList.Item(Index).Value
					If SavedPipeList(i) = (COMPDATA.OutputData.DisplayOrderPipe(IDIndex).ParamID) Then
						LST_PipeResults.SetItemChecked(Index, True)
						Exit For
					End If
				Next
			End If
		Next
		For i = 1 To NumJctItems
			If InOutType = 1 And OPT_FilterParams_AllAvailable.Checked = False Then 'control
				For Index = 0 To LST_JctResults.AFTList.Count - 1
					IDIndex = LST_JctResults.AFTList.Item(Index).Value
					If SavedJctList(i) = (COMPDATA.OutputData.DisplayOrderJct(IDIndex).ParamID) Then
						LST_JctResults.SetItemChecked(Index, True)
						Exit For
					End If
				Next
			Else 'output, input or trans output
				For Index = 0 To LST_JctResults.AFTList.Count - 1
					If SavedJctList(i) = (LST_JctResults.AFTList.Item(Index).Value) Then
						LST_JctResults.SetItemChecked(Index, True)
						Exit For
					End If
				Next
			End If
		Next



	End Sub


	'======================================================================
	'   Input/Output Panel
	'======================================================================

	Private Sub OPT_FilterParams_AllAvailable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FilterParams_AllAvailable.CheckedChanged
		'check to see if all items were loaded in the from file.. 
		'if so don't redo it
		If LoadFlag = True Then Exit Sub
		' Unchecking also raises this event; acting only on the newly checked option keeps the
		' reload from running twice per switch.
		If OPT_FilterParams_AllAvailable.Checked = False Then Exit Sub
		SaveReloadAndSelectParams()

	End Sub


	Private Sub OPT_FilterParams_OutputControl_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FilterParams_OutputControl.CheckedChanged

		'check to see if all items were loaded in the from file.. 
		'if so don't redo it
		If LoadFlag = True Then Exit Sub
		If OPT_FilterParams_OutputControl.Checked = False Then Exit Sub
		SaveReloadAndSelectParams()

	End Sub


	Private Sub OPT_InputOutput_Input_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InputOutput_Input.CheckedChanged
		' When EXE_Mode is set, errors in this handler are skipped and execution continues with
		' the next statement.
		If EXE_Mode Then On Error Resume Next
		If OPT_InputOutput_Input.Checked = False Then Exit Sub

		'save changes to parameters as long as we are not just loading the data
		If Not LoadFlag Then
			' Runs before InOutType is reassigned, so the transfer still sees the mode being left.
			TransferInOutTypeParameters()
			TransferColorMap()
		End If
		InOutType = GRAPHICS.VRModeEnum.ModeInput
		Dim SavedLoadFlag As Boolean
		SavedLoadFlag = LoadFlag 'LoadFlag is set to True from the VisualOptions routine to avoid saving changes during loading
		' Setting the filter options below raises their CheckedChanged handlers at once; with
		' LoadFlag set, those handlers exit without calling SaveReloadAndSelectParams.
		LoadFlag = True 'we have to set it to true here in-order to avoid saving changes during converting from one list to the other
		' The output-control filter is disabled in input mode, so only the all-available filter
		' can be chosen there.
		OPT_FilterParams_OutputControl.Enabled = False
		Select Case VisualOutput.VRParamFilter(InOutType)
			Case OutputFilter_Control
				OPT_FilterParams_OutputControl.Checked = True
			Case OutputFilter_AllAvailable
				OPT_FilterParams_AllAvailable.Checked = True
		End Select
		Load_ListBoxes()
		LoadInOutTypeParameters()
		' Restored rather than cleared, so a load already in progress stays protected from saving.
		LoadFlag = SavedLoadFlag

		LoadColorMap()

		' Reset after the color map reload, so no color or map entry from the previous mode stays
		' active.
		ActiveColor = -1
		ActiveMap = -1

		' Called directly to refresh the operation label from the checked operation option.
		RefreshOperationLabel()
		LBL_InOutDescription_DisplayParameters.Text = "The features on this tab folder are specified for the input mode only."
		LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text
		Text = "Visual Report Control - Input Mode"

	End Sub


	Private Sub OPT_InputOutput_Output_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InputOutput_Output.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		If OPT_InputOutput_Output.Checked = False Then Exit Sub

		'save changes to parameters as long as we are not just loading the data
		If Not LoadFlag Then
			TransferInOutTypeParameters()
			TransferColorMap()
		End If
		InOutType = GRAPHICS.VRModeEnum.ModeSteadyOutput
		Dim SavedLoadFlag As Boolean
		SavedLoadFlag = LoadFlag 'LoadFlag is set to True from the VisualOptions routine to avoid saving changes during loading
		LoadFlag = True 'we have to set it to true here in-order to avoid saving changes during converting from one list to the other
		OPT_FilterParams_OutputControl.Enabled = True
		Select Case VisualOutput.VRParamFilter(InOutType)
			Case OutputFilter_Control
				OPT_FilterParams_OutputControl.Checked = True
			Case OutputFilter_AllAvailable
				OPT_FilterParams_AllAvailable.Checked = True
		End Select
		Load_ListBoxes()
		LoadInOutTypeParameters()
		LoadFlag = SavedLoadFlag

		LoadColorMap()
		ActiveColor = -1
		ActiveMap = -1


		RefreshOperationLabel()
		LBL_InOutDescription_DisplayParameters.Text = "The features on this tab folder are specified for the steady output mode only."
		LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
			Text = "Visual Report Control - Steady Output Mode"
		Else
			Text = "Visual Report Control - Output Mode"
		End If

	End Sub


	Private Sub OPT_InputOutput_TransientOutput_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InputOutput_TransientOutput.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		If OPT_InputOutput_TransientOutput.Checked = False Then Exit Sub

		'save changes to parameters as long as we are not just loading the data
		If Not LoadFlag Then
			TransferInOutTypeParameters()
			TransferColorMap()
		End If
		InOutType = GRAPHICS.VRModeEnum.ModeTransientOutput
		Dim SavedLoadFlag As Boolean
		SavedLoadFlag = LoadFlag 'LoadFlag is set to True from the VisualOptions routine to avoid saving changes during loading
		LoadFlag = True 'we have to set it to true here in-order to avoid saving changes during converting from one list to the other
		OPT_FilterParams_OutputControl.Enabled = True
		Select Case VisualOutput.VRParamFilter(InOutType)
			Case OutputFilter_Control
				OPT_FilterParams_OutputControl.Checked = True
			Case OutputFilter_AllAvailable
				OPT_FilterParams_AllAvailable.Checked = True
		End Select
		' Transient mode re-enables the junction results controls before the lists are loaded.
		CommonControls.EnableControlsInContainer(Me, FRM_JctResults, True, , True)
		Load_ListBoxes()
		LoadInOutTypeParameters()
		LoadFlag = SavedLoadFlag

		LoadColorMap()

		ActiveColor = -1
		ActiveMap = -1

		RefreshOperationLabel()
		LBL_InOutDescription_DisplayParameters.Text = "The features on this tab folder are specified for the transient output mode only."
		LBL_InOutDescription_ColorMap.Text = LBL_InOutDescription_DisplayParameters.Text
		Text = "Visual Report Control - Transient Output Mode"

	End Sub


	'======================================================================
	'   Display Parameters
	'======================================================================
	Private Sub OPT_Operation_Equal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Operation_Equal.CheckedChanged
		' Oper holds the operator texts by index: 0 less than, 1 less than or equal, 2 equal, 3
		' greater than or equal, 4 greater than.
		LBL_Operation.Text = Trim(Oper(2))
	End Sub


	Private Sub OPT_Operation_GreaterThan_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Operation_GreaterThan.CheckedChanged
		LBL_Operation.Text = Trim(Oper(4))
	End Sub


	Private Sub OPT_Operation_GreaterThanEqualTo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Operation_GreaterThanEqualTo.CheckedChanged
		LBL_Operation.Text = Trim(Oper(3))
	End Sub


	Private Sub OPT_Operation_LessThan_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Operation_LessThan.CheckedChanged
		LBL_Operation.Text = Trim(Oper(0))
	End Sub


	Private Sub OPT_Operation_LessThanEqualTo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Operation_LessThanEqualTo.CheckedChanged
		LBL_Operation.Text = Trim(Oper(1))
	End Sub

	Private Sub RefreshOperationLabel()
		If OPT_Operation_LessThan.Checked Then
			LBL_Operation.Text = Trim(Oper(0))
		ElseIf OPT_Operation_LessThanEqualTo.Checked Then
			LBL_Operation.Text = Trim(Oper(1))
		ElseIf OPT_Operation_Equal.Checked Then
			LBL_Operation.Text = Trim(Oper(2))
		ElseIf OPT_Operation_GreaterThanEqualTo.Checked Then
			LBL_Operation.Text = Trim(Oper(3))
		Else
			LBL_Operation.Text = Trim(Oper(4))
		End If
	End Sub

	Private Sub cmParams_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmParams.ItemClicked

		Dim Msg As String
		Dim result As Integer
		Dim SDSuppPipeArray() As Integer
		Dim SDSuppJctArray() As Integer
		Dim TmpParmQ As VisualPrefInfo
		Me.Cursor = Cursors.WaitCursor

		Dim menuitem As String
		menuitem = e.ClickedItem.Name
		Dim source As Integer
		' A clicked item that matches no menu entry leaves source at 0. The form is still saved
		' and reloaded, but nothing is copied from the parent.
		source = 0

		If menuitem = mPipeParameters.Name Then
			source = textOption.optPipeParams
		ElseIf menuitem = mJunctionParameters.Name Then
			source = textOption.optJctParams
		ElseIf menuitem = mGeneralDisplay.Name Then
			source = textOption.optGeneralDisplay
		ElseIf menuitem = mPipeDisplayOptions.Name Then
			source = textOption.optPipeDisplayParams
		ElseIf menuitem = mJunctionDisplayOptions.Name Then
			source = textOption.optJctDisplayParams
		ElseIf menuitem = mColorMap.Name Then
			source = textOption.optColorMap
		ElseIf menuitem = mLabelLocations.Name Then
			source = textOption.optLabelLocations
		ElseIf menuitem = mAllData.Name Then
			source = textOption.optAllData
		End If
		Dim i As Integer
		Dim j As Integer

		' The per-pipe ShowOnVR flags are captured before the parent copy and written back after
		' the reload, so copying display options leaves the individual pipe flags unchanged. The
		' arrays are 1-based; slot 0 is unused.
		If source = textOption.optPipeDisplayParams Or source = textOption.optAllData Then
			ReDim SDSuppPipeArray(MaxPipeIndex)
			For i = 1 To MaxPipeIndex
				SDSuppPipeArray(i) = PipeObj(i).ShowOnVR
			Next i
		End If

		If source = textOption.optJctDisplayParams Or source = textOption.optAllData Then
			ReDim SDSuppJctArray(MaxJctIndex)
			For j = 1 To MaxJctIndex
				SDSuppJctArray(j) = JctObj(j).ShowOnVR
			Next j
		End If

		'Save current values
		TmpParmQ.CopyMeFrom(VisualOutput)
		' The form state is pushed out first, so the parent copy starts from what is currently on
		' screen.
		TransferVisOpt(True)
		TransferInOutTypeParameters()
		TransferColorMap()

		'this code can also be used to set the child scenario to a different scenarios data.. 
		'page through each tab and copy selected data from comparison scenario to the active scenario
		Select Case source
			Case textOption.optAllData
				COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(textOption.optAllData, InOutType)
			Case textOption.optGeneralDisplay, textOption.optJctDisplayParams, textOption.optJctParams, textOption.optColorMap
				COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(CLng(source), InOutType)
			Case textOption.optPipeDisplayParams, textOption.optPipeParams
				COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(CLng(source), InOutType)
			Case textOption.optLabelLocations
				Msg = "All current text locations will be reset to the parent locations."
				Msg = Msg & Chr(13) & Chr(10) & "Do you want to continue?"
				' Resetting label locations overwrites all current text positions, so it asks for
				' confirmation first. Cancel leaves before any parent data is copied.
				result = MsgBox(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, AFTAppName)
				If result = MsgBoxResult.Cancel Then
					Me.Cursor = Cursors.Default
					Exit Sub
				End If
				COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).SetVRDataSameAsParent(textOption.optLabelLocations, InOutType)
		End Select

		' Reloads the form from the scenario, which now holds the copied parent data.
		LoadVisualControlOptions()

		LoadFlag = True
		LoadFlag = False
		If source = textOption.optPipeDisplayParams Or source = textOption.optAllData Then
			'first update the defaults
			LoadPipeSettings(textOption.optDefault)
			For i = 1 To MaxPipeIndex
				PipeObj(i).ShowOnVR = SDSuppPipeArray(i)
			Next i
		End If

		If source = textOption.optJctDisplayParams Or source = textOption.optAllData Then
			'first update the defaults
			LoadPipeSettings(textOption.optDefault)
			For i = 1 To MaxJctIndex
				JctObj(i).ShowOnVR = SDSuppJctArray(i)
			Next i
		End If

		VisualOutput.CopyMeFrom(TmpParmQ)
		Me.Cursor = Cursors.Default

	End Sub

	Private Sub RadioBtnUserColorMap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioBtnUserColorMap.CheckedChanged
		If RadioBtnUserColorMap.Checked = False Then
			FRM_Parameters.Enabled = False
		Else
			FRM_Parameters.Enabled = True
		End If
	End Sub

	Private Sub RadioBtnAutoColorMap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioBtnAutoColorMap.CheckedChanged
		If RadioBtnAutoColorMap.Checked = False Then
			GrpBoxAutoColorMap.Enabled = False
		Else
			GrpBoxAutoColorMap.Enabled = True
		End If
	End Sub

	Private Sub ButtonReverseColorSpread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonReverseColorSpread.Click

		Dim i As Integer
		Dim j As Integer
		Dim TempColorMapColor() As Integer

		ReDim TempColorMapColor(ColorMapColor.Length - 1)

		' Remove User Color Spread Rows :
		For j = GRD_ColorMap.Rows - 1 To 1 Step -1
			GRD_ColorMap.RemoveItem(j)
		Next j

		ColorMapColor.CopyTo(TempColorMapColor, 0)
		' A ReDim without Preserve zeroes every slot, including the unused slot 0. The saved
		' colors live only in TempColorMapColor from here on.
		ReDim ColorMapColor(ColorMapColor.Length - 1)

		' Slots 1..n-1 are mirrored. With a length of 5, new(1)=old(4), new(2)=old(3),
		' new(3)=old(2) and new(4)=old(1). Each entry is re-added to the grid at the row of the
		' same number.
		For i = 1 To TempColorMapColor.Length - 1
			ColorMapColor(i) = TempColorMapColor(TempColorMapColor.Length - i)
			AddColorMapToGrid(i, i)
		Next i


		' Selects the top-left cell so no color row stays selected after the rebuild.
		GRD_ColorMap.Select(0, 0)
	End Sub

	Private Sub CMB_Digits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Digits.SelectedIndexChanged
		UpdateMinMaxText()
	End Sub

End Class
