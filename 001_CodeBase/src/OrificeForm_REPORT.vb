' Copies orifice junction settings between the working junction FormJctObj and this form's
' controls, in both directions. New_JctLoad builds the working copy, fills the unit and selection
' lists through Load_Units, and then calls Load_OrificeData. LoadFlag stays True during that call
' so ToggleHighlightTwice does nothing. Transfer_Orifice_Data writes the controls back into
' FormJctObj.JOrifice, together with optimization, raw-data and design-alert settings, and
' UpdateStatusList calls it before listing undefined items. OriginalCustomData is captured at load
' and compared at transfer to decide whether the custom-library link is kept.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class OrificeForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
	Implements iSpecWinOptimization
	
	''' <summary>
	''' Units combos must already be filled, since each value is shown only when
	''' Change_ComboBox_ListIndex finds its stored unit; the text boxes are cleared first so an
	''' unmatched unit leaves the field blank.
	''' </summary>
	Private Sub Load_OrificeData()
		' In EXE_Mode a failing statement is skipped, so one bad control assignment does not stop
		' the rest of the load.
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim row As Integer
		Dim i As Integer
		Dim Found As Boolean
		
		Call SetupJctName(Me)
		
		TXT_Loss.Text = ""
		TXT_R_D.Text = ""
		TXT_FlowArea.Text = ""
		TXT_RestrictedArea.Text = ""
		OriginalCustomData = ""
		
		' The snapshot is taken only for a junction linked to a custom entry;
		' Transfer_Orifice_Data compares against it later.
		If Not EmptyString(FormJctObj.CustomName) Then
			Call SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JOrifice.BuildJctTypeData(True)
		End If
		
		With FormJctObj.JOrifice
			
			' With no stored units the Area option is chosen and the value stays blank;
			' FlowAreaType 0 is area, 1 is diameter, and any other value selects neither option.
			If UnitsExist(.FlowAreaUnits) Then
				Select Case .FlowAreaType
					Case 0
						OPT_FlowAreaType_Area.Checked = True
						Found = Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False)
						If Found Then
							TXT_FlowArea.Text = ToSTR(.FlowArea)
						End If
					Case 1
						OPT_FlowAreaType_Diameter.Checked = True
						Found = Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False)
						If Found Then
							TXT_FlowArea.Text = ToSTR(.FlowArea)
						End If
				End Select
			Else
				OPT_FlowAreaType_Area.Checked = True
			End If
			
			' ExitType -1 marks an exit orifice. The handler is called directly because setting
			' CheckState raises CheckStateChanged only when the state actually changes.
			If .ExitType = -1 Then
				CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			CHK_ExitOrifice_CheckStateChanged(CHK_ExitOrifice, New System.EventArgs())
			
			' Index 0 is the global-edit template, whose pipe labels SetGlblEdt has already set to
			' "None".
			If (CurrentJctIndex > 0) Then
				Call SetConnectedPipeLabels()
			End If
			
			Call FindAreaDimensions()
			
			Select Case .OrificeType
				Case 0
					OPT_OrificeType_Sharp.Checked = True
				Case 1
					OPT_OrificeType_Round.Checked = True
				Case 2
					OPT_OrificeType_User.Checked = True
			End Select
			
			' For Cd (0) the value is shown only when positive, and K constant (1) always shows
			' it. Type 2 also selects K constant but leaves the text blank, and the resistance
			' curve (3) has its handler called directly.
			Select Case .LossType
				Case 0
					OPT_Loss_Cd.Checked = True
					If .LossValueUser > 0 Then
						TXT_Loss.Text = FormatStandard(.LossValueUser, True)
					End If
				Case 1
					OPT_Loss_KConstant.Checked = True
					TXT_Loss.Text = FormatStandard(.LossValueUser, True)
				Case 2
					OPT_Loss_KConstant.Checked = True
				Case 3
					OPT_Loss_ResistanceCurve.Checked = True
					Call OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
			End Select
			
			' R/D is shown only for the round type (1); a negative value means unset, matching the
			' -1 that Transfer_Orifice_Data stores for a blank field.
			If .OrificeType = 1 Then
				If .R_D >= 0 Then
					TXT_R_D.Text = ToSTR(.R_D)
				End If
			End If
			
			' Grid column 1 holds X and columns 2 to 5 hold Y groups 1 to 4. A Y value at or below
			' GetSpecialOutputFlags(0, True) shows as blank. Groups 2 and 4 are written only when
			' there is more than one Y group and the grid has enough columns.
			With FormJctObj.JOrifice.LossMultipliers
				For row = 1 To .NumDataPoints
					GRD_LossMultiplier.set_TextMatrix(row, 1, ToSTR(.XValue(row)))
					If (.YValue(row, 1) > GetSpecialOutputFlags(0, True)) Then
						GRD_LossMultiplier.set_TextMatrix(row, 2, ToSTR(.YValue(row, 1)))
					Else
						GRD_LossMultiplier.set_TextMatrix(row, 2, "")
					End If
					If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
						If (.YValue(row, 2) > GetSpecialOutputFlags(0, True)) Then
							GRD_LossMultiplier.set_TextMatrix(row, 3, ToSTR(.YValue(row, 2)))
						Else
							GRD_LossMultiplier.set_TextMatrix(row, 3, "")
						End If
					End If
					If (.YValue(row, 3) > GetSpecialOutputFlags(0, True)) Then
						GRD_LossMultiplier.set_TextMatrix(row, 4, ToSTR(.YValue(row, 3)))
					Else
						GRD_LossMultiplier.set_TextMatrix(row, 4, "")
					End If
					If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
						If (.YValue(row, 4) > GetSpecialOutputFlags(0, True)) Then
							GRD_LossMultiplier.set_TextMatrix(row, 5, ToSTR(.YValue(row, 4)))
						Else
							GRD_LossMultiplier.set_TextMatrix(row, 5, "")
						End If
					End If
				Next 
				Found = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
			End With
			
			' A base area type of 2 or more carries its own value and units; only then is
			' UpdateLossValue called.
			CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
			If .BaseAreaType >= 2 Then
				If UnitsExist(.BaseAreaUnits) Then
					CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
					If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
						TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
					End If
					Call UpdateLossValue()
				End If
			End If
			
			If UnitsExist(.RestrictedAreaUnits) Then
				Found = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
				If Found Then
					TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
				End If
			End If
			
			' Back conditions are cleared for every junction and refilled only for an exit
			' orifice; back temperature also requires heat-transfer modeling.
			TXT_BackPressure.Text = ""
			TXT_BackTemperature.Text = ""
			
			If .ExitType = -1 Then
				Found = Change_ComboBox_ListIndex(CMB_BackPressureUnits, .BackPressureUnits, False, False, False)
				If Found Then
					TXT_BackPressure.Text = ToSTR(.BackPressure)
				End If
				
				If IsHeatTransferModeled() Then
					Found = Change_ComboBox_ListIndex(CMB_BackTemperatureUnits, .BackTemperatureUnits, False, False, False)
					If Found Then
						TXT_BackTemperature.Text = ToSTR(.BackTemperature)
					End If
				End If
			End If
			
			' Constraints are matched by the string form of each stored value; the All, None and
			' Invert buttons are enabled only when the list has entries.
			If IsAutomatedSizingUsedAny() Then
				Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
				For i = 1 To .NumConstraints
					row = Find_ListBox_ListIndex(LST_Constraints, CStr(.Constraint(i)), False, False)
					If row >= 0 Then
						Call LST_Constraints.SetItemChecked(row, True)
					End If
				Next 
				BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
				BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
				BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
			End If
			
			' OptimizeFlag 3 falls back to the cost-report-only option when automated sizing is
			' unused; a flag of 1 or any unlisted value leaves every option cleared.
			Call ClearOptions(FRM_Sizing)
			Select Case .OptimizeFlag
				Case 0
					OPT_IncludeCost_DoNotInclude.Checked = True
				Case 2
					OPT_IncludeCost_CostReportOnly.Checked = True
				Case 3
					If IsAutomatedSizingUsedAny() Then
						OPT_IncludeCost_All.Checked = True
					Else
						OPT_IncludeCost_CostReportOnly.Checked = True
					End If
			End Select
			
			Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End With
		
		With FormJctObj
			' SaveDAIDs is filled from index 1 through the junction's default indexer, so element
			' 0 of the ReDim'd array is unused.
			NumSaveDAIDs = .NumDesignAlerts
			ReDim SaveDAIDs(NumSaveDAIDs)
			For i = 1 To .NumDesignAlerts
				SaveDAIDs(i) = FormJctObj(i)
			Next
			Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
			' Only alerts with DesignAlertVersion 2 or higher are ticked, matching the version 2
			' that Transfer_Orifice_Data stores.
			For i = 1 To .NumDesignAlerts
				If .DesignAlertVersion(i) >= 2 Then
					row = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, FormJctObj(i))
					If row >= 0 Then
						Call LST_DesignAlerts.SetItemChecked(row, True)
					End If
				End If
			Next
		End With
		
		Call LoadCommonJctData(Me)
		
		RawDataFileName = FormJctObj.RawDataFileName
		
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()
	End Sub
	
	''' <summary>
	''' Refreshes the sizing tab indicator from the selected option and the number of checked
	''' constraints.
	''' </summary>
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	''' <summary>
	''' The transfer runs first so the undefined list reflects edits not yet saved.
	''' </summary>
	Private Sub UpdateStatusList()
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Call Transfer_Orifice_Data()
		
		Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
	End Sub
	
	''' <summary>
	''' Back temperature units load only under heat-transfer modeling, the same condition
	''' Load_OrificeData and Transfer_Orifice_Data use.
	''' </summary>
	Private Sub Load_Units()
		Call Load_Area_Units(CMB_RestrictedAreaUnits)
		Call Load_Area_Units(CMB_FlowAreaUnits)
		Call Load_Temperature_Units(CMB_InitialTemperatureUnits)
		Call Load_Diameter_Units(CMB_MultiplierDiameterUnits)
		If IsHeatTransferModeled() Then
			Call Load_Temperature_Units(CMB_BackTemperatureUnits)
		End If
	End Sub
	
	''' <summary>
	''' Prepares FormJctObj and then populates the form. LoadFlag is True until population and the
	''' F2 highlight call finish.
	''' </summary>
	Private Sub New_JctLoad()
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim RetVal As Integer
		Dim id As Integer
		
		BTN_Cancel.Enabled = True
		LoadFlag = True
		
		' For the global-edit template, custom review copies the whole template, while other
		' usages take only the icon and its rotation.
		If (CurrentJctIndex = 0) Then
			Call SetGlblEdt()
			
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				Call FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				FormJctObj.IconIndex = JctObj(0).IconIndex
				FormJctObj.IconRotation = JctObj(0).IconRotation
			End If
		Else
			' The stored junction's pipe links are refreshed before copying. ParentJctIndex is set
			' to the negative index.
			RetVal = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			Call FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			FormJctObj.JctIndex = CurrentJctIndex
			FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
		End If
		
		Call Load_Units()
		Call LoadCustomData(CMB_CustomList, 12)
		Call LoadJctsIntoCombo(CMB_SameAs, 12, False, FormJctObj.Number, False, False, True, False)
		Call LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)
		
		' When the scenario's parent has this junction, a "Parent Junction Data" entry is put
		' first in CMB_SameAs, with no selection made.
		id = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		If id > 0 Then
			Call CMB_SameAs.AFTListInsert(0, "Parent Junction Data", id)
			CMB_SameAs.SelectedIndex = -1
		End If
		
		Call Load_OrificeData()
		
		' Review usages and read-only scenarios lock the form; the no-jump usage only disables the
		' jump button.
		If (FormUsage = specwinUsageEnum.specwinUsageDataReview) Or (FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
			Call SetupReadOnly()
		ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then 
			Call SetupReadOnly()
		ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then 
			BTN_Jump.Enabled = False
		End If
		
		' Tab 1 is selected when there are no multiplier points and that tab is visible; otherwise
		' tab 0.
		If FormJctObj.JOrifice.LossMultipliers.NumDataPoints = 0 And TAB_Curve.TabPages.Item(1).Visible Then
			TAB_Curve.SelectedIndex = 1
		Else
			TAB_Curve.SelectedIndex = 0
		End If
		
		HighlightOn = CheckHighlight()
		
		OrificeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		
		LoadFlag = False
		
		' The last-used elevation is applied only when loading left the elevation blank.
		If Len(TXT_Elevation.Text) = 0 Then
			Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' The text is compared as a string, so "1.0" also sets image 4.
	''' </summary>
	Private Sub CheckOptionalDataOnTab()
		With TAB_Optional
			TAB_Optional.Text = Trim(TAB_Optional.Text)
			If TXT_DesignFactorJct.Text <> "1" Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	''' <summary>
	''' ChangingItem is handed to CheckedCountAfter along with the list, so a caller handling an
	''' item-check change can include that pending change in the count.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	''' <summary>
	''' An exit orifice has no downstream pipe, so that label shows "None" and is disabled.
	''' </summary>
	Private Sub SetConnectedPipeLabels()
		If EXE_Mode Then
			On Error Resume Next
		End If
		Call SetPipeLabels(Me, True)
		If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
			LBL_ConnectedPipe_Downstream.Text = "None"
			LBL_ConnectedPipe_Downstream.Enabled = False
			LBL_DownstreamPipe.Enabled = False
		Else
			LBL_ConnectedPipe_Downstream.Enabled = True
			LBL_DownstreamPipe.Enabled = True
		End If
	End Sub
	
	''' <summary>
	''' The global-edit template has no number or connected pipes, so these controls are blanked and
	''' disabled.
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
	''' Runs the F2 key handler twice in a row; it is skipped while LoadFlag is True, so it never
	''' runs inside New_JctLoad.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		If Not LoadFlag Then
			Call OrificeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
			Call OrificeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		End If
	End Sub
	
	''' <summary>
	''' Reads every control back into FormJctObj; text that fails to parse is absorbed by the
	''' EXE_Mode error skipping.
	''' </summary>
	Private Sub Transfer_Orifice_Data()
		Dim datasource As datasourceEnum
		Dim CurrentCustomData As String
		Dim SQL As String
		
		Dim row, col As Integer
		Dim K(5) As Single
		Dim Item As AFTListItem
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Call XferCommonJctData(Me)
		
		With FormJctObj.JOrifice
			' The first two branches do nothing. Pipes are re-linked only when an upstream pipe is
			' shown and the exit box is checked.
			If LBL_ConnectedPipe_Upstream.Text = "None" And CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
			ElseIf LBL_ConnectedPipe_Upstream.Text = "None" Or (LBL_ConnectedPipe_Downstream.Text = "None" And CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Unchecked) Then 
			Else
				If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
					Call FormJctObj.SetConnectedPipes(True)
				End If
			End If
			.OrificeType = GetOption(FRM_OrificeType, -1)
			
			.LossType = GetOption(FRM_LossModel, -1)
			' Loss types 2 and 3 store zero, while the others parse TXT_Loss.
			Select Case .LossType
				Case 2, 3
					.LossValueUser = 0
				Case Else
					.LossValueUser = CSingle(TXT_Loss.Text, False, False)
			End Select
			
			.FlowAreaType = GetOption(FRM_OrificeDimensions, -1)
			' A blank field stores 0 with units "None", which Load_OrificeData reads back as a
			' blank field; the same pattern is used for restricted area.
			If Len(TXT_FlowArea.Text) > 0 Then
				.FlowArea = CSingle(TXT_FlowArea.Text, False, False)
				.FlowAreaUnits = CMB_FlowAreaUnits.Text
			Else
				.FlowArea = 0
				.FlowAreaUnits = "None"
			End If
			
			If Len(TXT_R_D.Text) > 0 Then
				.R_D = CSingle(TXT_R_D.Text, False, False)
			Else
				.R_D = -1
			End If
			
			' When the back-pressure text is blank, only the units become "None" and the
			' BackPressure number keeps its prior value; the back temperature is handled the same
			' way.
			If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
				.ExitType = -1
				.BackPressureType = 1
				If Len(TXT_BackPressure.Text) > 0 Then
					.BackPressure = CSingle(TXT_BackPressure.Text, False, False)
					.BackPressureUnits = CMB_BackPressureUnits.Text
				Else
					.BackPressureUnits = "None"
				End If
				If IsHeatTransferModeled() Then
					If Len(TXT_BackTemperature.Text) > 0 Then
						.BackTemperature = CSingle(TXT_BackTemperature.Text, False, False)
						.BackTemperatureUnits = CMB_BackTemperatureUnits.Text
					Else
						.BackTemperatureUnits = "None"
					End If
				End If
			Else
				.ExitType = 0
				.BackPressureType = 1
				.BackPressure = 0
				.BackPressureUnits = "None"
				.BackTemperature = 0
				.BackTemperatureUnits = "None"
			End If
			
			.BaseAreaUnits = "None"
			.BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue()
			' No selection returns a negative value, which is stored as type 0.
			If .BaseAreaType < 0 Then .BaseAreaType = 0
			If .BaseAreaType >= 2 Then
				.BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
				.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
			Else
				.BaseAreaValue = 0
				.BaseAreaUnits = "None"
			End If
			
			If Len(TXT_RestrictedArea.Text) > 0 Then
				.RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
				.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
			Else
				.RestrictedArea = 0
				.RestrictedAreaUnits = "None"
			End If
			
			With GRD_LossMultiplier
				' The multipliers are rebuilt from scratch, and rows whose X cell is not numeric
				' are skipped. For a row of 2.5, 1.1, blank, 1.3 and blank, the call is
				' AddLossMultiplier_Arrow(2.5, 1.1, f, 1.3, f), where f is
				' GetSpecialOutputFlags(3, False). K is sized 0 to 5, and only 2 to 5 are used.
				Call FormJctObj.JOrifice.ClearAllLossMultipliers(False)
				FormJctObj.JOrifice.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
				For row = 1 To .Rows - 1
					If IsNumeric(.get_TextMatrix(row, 1)) Then
						For col = 2 To 5
							If IsNumeric(.get_TextMatrix(row, col)) Then
								K(col) = CSingle(.get_TextMatrix(row, col), False, False)
							Else
								K(col) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
							End If
						Next col
						Call FormJctObj.JOrifice.AddLossMultiplier_Arrow(CSingle(.get_TextMatrix(row, 1), False, False), K(2), K(3), K(4), K(5))
					End If
				Next
			End With
		End With
		
		Call TransferOptimizationData()
		
		' Pending raw data applies when the overwrite mode is positive. Mode 3 updates every
		' reference while FormJctObj.RawDataFileName still holds the old name, so the name is
		' replaced only afterward. A changed, non-empty name with nothing pending sets mode 4.
		If (TempRawDataObj IsNot Nothing) And (TempRawDataOverwrite > 0) Then
			Call SetRawData(TempRawDataObj, TempRawDataOverwrite)
			If TempRawDataOverwrite = 3 Then
				Call RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
			End If
			FormJctObj.RawDataFileName = TempRawDataObj.RefKey
		ElseIf (FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(FormJctObj.RawDataFileName) Then 
			TempRawDataOverwrite = 4
		End If
		
		' The edited data is compared with OriginalCustomData; outside custom-edit usage the
		' non-custom fields are removed first. If any field is not null, the custom link is
		' dropped by setting the name to "None".
		If Not EmptyString(FormJctObj.CustomName) Then
			CurrentCustomData = FormJctObj.JOrifice.BuildJctTypeData(True)
			SQL = FormJctObj.JOrifice.BuildJctTypeScenarioData(3, 2, CurrentCustomData, 0, 2, OriginalCustomData, 0, 0, datasource, "", -1, 0, 0, 0)
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				SQL = FormJctObj.JOrifice.RemoveNonCustomData(SQL)
			End If
			If Not AreAllFieldsNull(SQL, 1) Then
				FormJctObj.CustomName = "None"
			End If
		End If
		
		' Design alerts are replaced by the checked list items, each stored as version 2.
		With FormJctObj
			Call .ClearAllDesignAlerts()
			For Each Item In LST_DesignAlerts.CheckedItems
				Call .AddDesignAlert(Item.Value, 2, objtypesEnum.objtypeJct)
			Next Item
		End With
	End Sub
End Class
