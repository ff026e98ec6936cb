' Handles the general component form's loss-model controls, constants grid, connected-pipe labels
' and optimization options, and copies the form's entries into FormJctObj when they are saved.
' Transfer_GenComp_Data writes in a fixed order: common junction data, loss model, loss
' multipliers, base and restricted area, optimization flags, the pending curve in TempRawDataObj,
' the custom-name check and design alerts. The loss-option handlers set the curve fit type and
' rearrange tabs and controls, but they change the junction only when LoadFlag is off. Several
' handlers finish with ToggleHighlightTwice so that a HighlightOn of -1 becomes a fixed setting.
' Option Compare Text makes string tests here case-insensitive, including the "None" checks on
' pipe labels.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command

Partial Friend Class GeneralComponentForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Stops edits in column 0 and in rows whose RowData is zero or less, and clears the remembered
	''' focus cell. Otherwise ComboList is reset to empty so the cell opens as a plain text editor.
	''' Only column 1 gets a dropdown, built by GetGridPipeString from the row's data type.
	''' Parameter rows pass 0, and unit rows pass the junction type's FlowType or PressureType.
	''' </summary>
	Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit

		If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
			ColOnFocusConst = 0
			RowOnFocusConst = 0
			eventArgs.Cancel = True
		Else
			GRD_Constants.ComboList = ""
			If eventArgs.Col = 1 Then 'build combolist within conditions below
				With GRD_Constants
					Select Case GRD_Constants.RowData(eventArgs.Row)
						Case GlobalMod.GridDataType.gridDataTypeFlowParameter
							GRD_Constants.ComboList = GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), 0, False, False)
						Case GlobalMod.GridDataType.gridDataTypeFlowUnits
							GRD_Constants.ComboList = GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)
						Case GlobalMod.GridDataType.gridDataTypePressureParameter
							GRD_Constants.ComboList = GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), 0, False, False)
						Case GlobalMod.GridDataType.gridDataTypePressureUnits
							GRD_Constants.ComboList = GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)
					End Select
				End With
			End If
		End If

	End Sub
	Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit
		'nothing event required in cjct_genform but it is required. (I think it is re the combobox generally)
	End Sub

	''' <summary>
	''' Checks typed constants below the combo rows. A blank cell becomes "0" before the numeric
	''' test, so clearing a constant stores zero instead of raising the warning. Setting Cancel on
	''' non-numeric text keeps the editor open for another entry.
	''' </summary>
	Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit

		Dim Str_Message As String
		Dim Int_DT As Integer
		Dim Int_NS As Integer

		If eventArgs.Row < 4 Then 'first three combo boxes are not to be validated
		Else
			With GRD_Constants
				If Len(.EditText) = 0 Then .EditText = "0"
				If Not IsNumeric(.EditText) Then
					Str_Message = "Only real numbers are allowed for constants."
					Str_Message = Str_Message & " Please enter a new constant."

					MsgBox(Str_Message, MsgBoxStyle.Exclamation, AFTAppName)
					eventArgs.Cancel = True
					Exit Sub
				End If
				Int_DT = .RowData(eventArgs.Row)
				Int_NS = Int(Int_DT / 100)
				eventArgs.Cancel = False
			End With
		End If
	End Sub

	''' <summary>
	''' EXE_Mode turns on Resume Next, so an error in SetPipeLabels does not stop the two labels
	''' from being enabled.
	''' </summary>
	Private Sub SetConnectedPipeLabels()
		If EXE_Mode Then On Error Resume Next
		SetPipeLabels(Me, True)
		LBL_ConnectedPipe_Upstream.Enabled = True
		LBL_ConnectedPipe_Downstream.Enabled = True
	End Sub

	''' <summary>
	''' Resets the junction number and connected-pipe controls to a disabled, empty state. "None" is
	''' the exact text the double-click handlers treat as having no pipe to jump to.
	''' </summary>
	Private Sub SetGlblEdt()
		TXT_JctNumber.Text = ""
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False

		BTN_Jump.Enabled = False
		LBL_UpstreamPipe.Enabled = False
		LBL_DownstreamPipe.Enabled = False

		LBL_ConnectedPipe_Upstream.Text = "None"
		LBL_ConnectedPipe_Upstream.Enabled = False

		LBL_ConnectedPipe_Downstream.Text = "None"
		LBL_ConnectedPipe_Downstream.Enabled = False
	End Sub

	''' <summary>
	''' Sends F2 to the form's KeyDown handler twice, so the highlight is toggled and then restored.
	''' The existing comments explain why that resolves HighlightOn. This is skipped while LoadFlag
	''' is set.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		If Not LoadFlag Then 'this is to handle the case where HighlightOn=-1
			GeneralComponentForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2)) 'will set highlight on to 1 or 0 depending upon its former setting
			GeneralComponentForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2)) ' that setting will be maintained as long as Form is loaded. Therefore any changes of highlights will hold also
		End If
	End Sub

	' The NR direct lookup loss model. This form's loss model options are K factor (Tag 1) and
	' resistance curve (3), neither of them that model, so its value is one GetOption never
	' returns for FRM_LossModel.
	Private Enum specwinLossModelEnum
		specwinLossModelNRDirectLookup = -2
	End Enum

	''' <summary>
	''' Copies the form's controls into FormJctObj. XferCommonJctData runs first, and the
	''' general-component fields follow through the local JGenComp reference until it is released.
	''' </summary>
	Private Sub Transfer_GenComp_Data()

		Dim Str_JctData As String
		Dim Int_DataSource As datasourceEnum
		Dim JGenComp As CJctGenComp
		Dim TempVarMultiplier(5) As Single
		Dim Int_Col, Int_Row As Integer
		Dim Select_List As AFTListItem

		' With Resume Next, any statement that raises an error is skipped, and the property it was
		' setting keeps its earlier value.
		If EXE_Mode Then On Error Resume Next 'validation code will handle this error, improper conversion error number is a bad number, not a data type problem

		XferCommonJctData(Me)

		JGenComp = FormJctObj.JGenComp
		' The loss type is the Tag of the checked option in FRM_LossModel. The resistance curve
		' and NR direct lookup models store a user loss value of 0. Every other model reads
		' TXT_Loss.
		JGenComp.LossType = GetOption(FRM_LossModel, -1)
		Select Case JGenComp.LossType
			Case 3 ' the resistance curve (its option's Tag)
				JGenComp.LossValueUser = 0.0#
			Case specwinLossModelEnum.specwinLossModelNRDirectLookup
				JGenComp.LossValueUser = 0.0#
			Case Else
				JGenComp.LossValueUser = CSingle(TXT_Loss.Text, False, False)
		End Select


		With GRD_LossMultiplier
			' All multipliers are cleared before the grid is read back, so rows removed from the
			' grid do not survive in the junction.
			FormJctObj.JGenComp.ClearAllLossMultipliers(False)
			FormJctObj.JGenComp.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
			' Row 0 is the header. A row is stored only when column 1 is numeric. In columns 2 to
			' 5, any non-numeric cell takes the value from GetSpecialOutputFlags(3). For example,
			' a row 2 | 1.1 | blank | 1.3 | blank gives AddLossMultiplier(2, 1.1, flag, 1.3,
			' flag).
			For Int_Row = 1 To .Rows - 1
				If IsNumeric(.TextMatrix(Int_Row, 1)) Then
					For Int_Col = 2 To 5
						If IsNumeric(CStr(.TextMatrix(Int_Row, Int_Col))) Then
							TempVarMultiplier(Int_Col) = CSingle(.TextMatrix(Int_Row, Int_Col), False, False)
						Else
							TempVarMultiplier(Int_Col) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
						End If
					Next Int_Col
					FormJctObj.JGenComp.AddLossMultiplier(CSingle(.TextMatrix(Int_Row, 1), False, False), TempVarMultiplier(2), TempVarMultiplier(3), TempVarMultiplier(4), TempVarMultiplier(5))
				End If
			Next Int_Row
		End With
		JGenComp.BaseAreaUnits = "None"
		' A negative selected value is clamped to 0. Types 2 and above take the value and units
		' from the user base-area controls. Lower types store 0 and "None".
		JGenComp.BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue()
		If JGenComp.BaseAreaType < 0 Then JGenComp.BaseAreaType = 0
		If JGenComp.BaseAreaType >= 2 Then
			JGenComp.BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
			JGenComp.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
		Else
			JGenComp.BaseAreaValue = 0.0#
			JGenComp.BaseAreaUnits = "None"
		End If

		' An empty restricted-area box stores 0 with "None" units instead of converting blank
		' text.
		If Len(TXT_RestrictedArea.Text) > 0 Then
			JGenComp.RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
			JGenComp.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
		Else
			JGenComp.RestrictedArea = 0.0#
			JGenComp.RestrictedAreaUnits = "None"
		End If

		JGenComp = Nothing

		'Save Optimization Flags to w/Do.  Routine will save to .W2o in E_Execcuiton.
		TransferOptimizationData()
		'Transfer RawData from Temporary to Formal Reference datalocation.
		'TempRawDataObj contains data if the pressure curve has been updated from it's preview.
		'TempRawDataOverwrite tell the program how to treat the data if it already exists in the RawDataManager.
		'   =0 Do Nothing, data either doesn't exist or is the same data
		If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
			'Save New Curve
			Call SetRawData(TempRawDataObj, TempRawDataOverwrite)
			' Overwrite mode 3 repoints every reference from the old file name to the new key.
			' This must happen before the next line replaces RawDataFileName, because the old name
			' is passed here.
			If TempRawDataOverwrite = 3 Then Call COMPDATA.RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
			FormJctObj.RawDataFileName = TempRawDataObj.RefKey
		ElseIf Not FormJctObj.RawDataFileName = JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(FormJctObj.RawDataFileName) Then
			TempRawDataOverwrite = 4
		End If

		' Builds the junction's type data and merges it with the scenario data from
		' OriginalCustomData. Outside custom-junction editing, non-custom fields are stripped. If
		' any field in the result is not null, CustomName becomes "None" and the link to the
		' custom entry is dropped.
		If Not EmptyString(FormJctObj.CustomName) Then
			Str_JctData = FormJctObj.JGenComp.BuildJctTypeData(True)
			Str_JctData = FormJctObj.JGenComp.BuildJctTypeScenarioData(3, 2, Str_JctData, 0, 2, OriginalCustomData, 0, 0, Int_DataSource, "", -1, 0, 0, 0)
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then Str_JctData = FormJctObj.JGenComp.RemoveNonCustomData(Str_JctData)
			If Not AreAllFieldsNull(Str_JctData, 1) Then FormJctObj.CustomName = "None"
		End If

		' Alerts are cleared and then re-added from the checked items, so unchecking an item
		' removes it.
		With FormJctObj
			.ClearAllDesignAlerts()
			For Each Select_List In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(Select_List.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
			Next Select_List
		End With

	End Sub

	''' <summary>
	''' ItemCheck fires before the check state changes, so the changing item is passed to
	''' CheckedCountAfter to count the state that is about to apply. Any checked alert shows image 3
	''' on the tab, and none checked removes the image.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			Select Case NumChecked
				Case Is > 0
					.ImageIndex = 3
				Case Else
					.ImageIndex = -1
			End Select
		End With
	End Sub

	''' <summary>
	''' Values 0, 1, 4 and 5 clear and disable the user base-area box and units. Value 2 loads area
	''' units and value 3 loads diameter units, then focus moves to the box. With no selection the
	''' text is only cleared. The text is reset between BindStart and BindEnd on the units combo.
	''' </summary>
	Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

		If EXE_Mode Then On Error Resume Next
		With CMB_BaseAreaType
			If .SelectedIndex < 0 Then
				CMB_UserBaseAreaUnits.BindStart()
				TXT_UserBaseArea.Text = ""
				CMB_UserBaseAreaUnits.BindEnd()
			Else
				Select Case CMB_BaseAreaType.AFTListSelectedValue()
					Case 0, 1, 4, 5
						CMB_UserBaseAreaUnits.BindStart()
						TXT_UserBaseArea.Text = ""
						CMB_UserBaseAreaUnits.BindEnd()
						CMB_UserBaseAreaUnits.Enabled = False
						Call EnableTextBox(TXT_UserBaseArea, False, True, False)
					Case 2
						CMB_UserBaseAreaUnits.Enabled = True
						Call EnableTextBox(TXT_UserBaseArea, True, True, False)
						Call Load_Area_Units(CMB_UserBaseAreaUnits)

						With TXT_UserBaseArea
							If .Enabled And .Visible Then .Focus()
						End With
					Case 3
						CMB_UserBaseAreaUnits.Enabled = True
						Call EnableTextBox(TXT_UserBaseArea, True, True, False)
						Call Load_Diameter_Units(CMB_UserBaseAreaUnits)

						With TXT_UserBaseArea
							If .Enabled And .Visible Then .Focus()
						End With
				End Select
			End If
			.BindEnd()
		End With

		SetBaseAreaOnSpecWindow(Me)
		ToggleHighlightTwice()
	End Sub

	''' <summary>
	''' ListSelect is passed -1 here, 1 for Invert and 0 for None. Each handler then refreshes the
	''' sizing tab indicator with the new checked count.
	''' </summary>
	Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
		ListSelect(-1, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub

	Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
		ListSelect(1, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub

	Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
		ListSelect(0, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub

	''' <summary>
	''' The label holds the pipe number, which is converted to an index and sent through the jump
	''' button's click handler. Because comparison is case-insensitive, "none" in any case also
	''' exits.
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
	''' The cost list and its button are enabled only for the cost-report-only option, and only when
	''' the cost data type is monetary. The other two options always disable them.
	''' </summary>
	Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub

	Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
		If Optimization.CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub

	Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub

	''' <summary>
	''' Loads the initial-pressure units: 0 for head here, 1 for pressure in the next handler.
	''' </summary>
	Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
		LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
	End Sub

	Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
		LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
	End Sub

	''' <summary>
	''' While LoadFlag is set, the custom-value check and the change to a polynomial fit are
	''' skipped, so loading does not alter the junction. With automated sizing the curve tab stays
	''' visible but shows only its first page. Otherwise it is hidden. The ampersand in "&amp;K:"
	''' makes K the label's access key.
	''' </summary>
	Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged

		If EXE_Mode Then On Error Resume Next
		If Not LoadFlag Then
			ChkCustomVal(CMB_CustomList)
		End If
		If Not LoadFlag Then
			FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If

		LossControlArrangement(Me, 0)
		LBL_Loss.Text = "&K:"

		If IsAutomatedSizingUsedAny() Then
			TAB_Curve.SelectedIndex = 0
			TAB_Curve.TabPages.Item(1).Visible = False
			TAB_Curve.TabPages.Item(2).Visible = False
		Else
			TAB_Curve.Visible = False
		End If

		SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

		With TXT_Loss
			If .Enabled And .Visible Then .Focus()
		End With

		If HighlightOn = -1 Then Call ToggleHighlightTwice()
	End Sub
	''' <summary>
	''' Without a Handles clause, this runs only when called directly or attached with AddHandler.
	''' It sets a variable-K fit, shows the curve tabs and uses arrangement mode 1.
	''' </summary>
	Private Sub OPT_Loss_KVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

		If EXE_Mode Then On Error Resume Next
		If Not LoadFlag Then
			ChkCustomVal(CMB_CustomList)
		End If
		If Not LoadFlag Then
			FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
		End If

		TAB_Curve.Visible = True
		TAB_Curve_Graph.TabVisible = True
		TAB_ParametersAndConstants.TabVisible = True
		If IsAutomatedSizingUsedAny() Then
			TAB_Curve.SelectedIndex = 0 'APPdata is hidden when optimization is used.  So reset the tab_curve index to show Data Setup and Curve Setup tabs
		Else
			' Without automated sizing, the third curve tab page is selected.
			TAB_Curve.SelectedIndex = 2
		End If
		LossControlArrangement(Me, 1)
		DisplaySpecWinCurveData(Me, FormJctObj, 0)
		SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

		With BTN_Constants
            ' Focusing and flashing the constants button happens only after loading, so opening
            ' the form does not move focus.
            If .Visible And .Enabled And Not LoadFlag Then .Focus() : ButtonFlash(True)
        End With

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)

        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		If Not LoadFlag Then
			ChkCustomVal(CMB_CustomList)
		End If
		If Not LoadFlag Then
			' Outside loading, a curve fit type below polynomial or above XY interpolation is
			' reset to polynomial. A type already in that range is kept.
			If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If

		TAB_Curve.Visible = True
		TAB_Curve_Graph.TabVisible = True
		TAB_ParametersAndConstants.TabVisible = True
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0 'APPdata is hidden when optimization is used.  So reset the tab_curve index to show Data Setup and Curve Setup tabs
        Else
            TAB_Curve.SelectedIndex = 2
        End If
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            If .Visible And .Enabled And Not LoadFlag Then .Focus() : ButtonFlash(True)
        End With

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)

        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub

	Private Sub mEditGrid_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

	End Sub

	''' <summary>
	''' Double-clicking the graph redraws it only when the update button is enabled.
	''' </summary>
	Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
		If BTN_UpdateGraph.Enabled Then Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
	End Sub

	Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp 'this family gives more appropriate behavior
		' Stores the picked item's index in the form-level NewGridComboIndex.
		NewGridComboIndex = GRD_Constants.ComboIndex
	End Sub

End Class
