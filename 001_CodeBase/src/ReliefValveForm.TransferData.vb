' Copies the relief valve specification window's controls into the junction being edited and lays
' out the window for this valve. Transfer_ReliefValve_Data reads text boxes, option frames, unit
' combos and the loss multiplier grid into FormJctObj.JReliefValve. It then calls
' TransferOptimizationData, reconciles pending raw data, checks custom data and rebuilds design
' alerts. UpdateStatusList runs that transfer before the junction refreshes its list of undefined
' items, and UpdateTransGraph rebuilds opening or closing transient tables from their grids and
' graphs them. ArrangeForm hides and repositions controls, and the two button handlers open
' dialogs and pull their results back into the form.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid.Classic
Imports System.Windows.Forms

Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinOptimization, JUNCTION.iSpecWinCurveData
	
	''' <summary>
	''' Writes through JRV, a local reference to FormJctObj.JReliefValve. Common junction data goes
	''' first, then valve fields, optimization, raw data, custom data and alerts. Most text fields
	''' follow one rule: a blank box stores 0 with units "None", and units are copied only when a
	''' value is present.
	''' </summary>
	Private Sub Transfer_ReliefValve_Data()
		Dim CurveNames As String
		Dim Prefix As String
		Dim JctType As datasourceEnum
		' Indexed 2 to 9 to match grid columns, so slots 0 and 1 are never filled.
		Dim LossData(9) As Single
		Dim Col As Integer
		Dim Row As Integer
		Dim ListItem As AFTListItem
		Dim JRV As CJctReliefValve
		
		' In EXE_Mode a failing step, such as a bad number conversion, is skipped, and the
		' remaining fields still transfer.
		If EXE_Mode Then On Error Resume Next
		
		'Xfer stuff from formlevel variables to FormJctObj or FormPropObj
		Call XferCommonJctData(Me)
		
		JRV = FormJctObj.JReliefValve
		
		JRV.ValveType = GetOption(_FRM_TabFolder_0, -1)
		
		'Xfer FormLevel vars to FormJctObj.JctType object
		JRV.LossType = GetOption(FRM_LossModel, -1)
		
		'Initialize some stuff to blank...
		JRV.FD = 0
		' FD, FL and ID are reset here so that loss types outside the 0/7/5/8 branch below leave
		' them at zero. Only that branch sets them again.
		JRV.FL = 0
		JRV.ID = 0
		JRV.IDUnits = "None"
		
		' Loss types 2, 3, 5 and 8 store 0 as the user loss value. Other types take TXT_Loss, and
		' a blank box stores -1; for example, type 1 with an empty box gives -1.
		Select Case JRV.LossType
			Case 2, 3, 5, 8
				JRV.LossValueUser = 0
			Case Else
				If Len(TXT_Loss.Text) > 0 Then
					JRV.LossValueUser = CSingle(TXT_Loss.Text, False, False)
				Else
					JRV.LossValueUser = -1
				End If
		End Select
		
		' Types 0, 7, 5 and 8 take the restricted area from TXT_xt and also fill FD, FL and ID.
		' Other types read TXT_RestrictedArea with its units instead.
		If JRV.LossType = 0 Or JRV.LossType = 7 Or JRV.LossType = 5 Or JRV.LossType = 8 Then
			' Each value is converted once to test and again to store. A zero or negative entry
			' such as -0.5 is stored as 0.
			If CSingle(TXT_xt.Text, False, False) > 0 Then
				JRV.RestrictedArea = CSingle(TXT_xt.Text, False, False)
			Else
				JRV.RestrictedArea = 0
			End If
			JRV.RestrictedAreaUnits = "None" ' used to be = "(ft^2)", but only put in for output display
			
			If CSingle(TXT_FD.Text, False, False) > 0 Then
				JRV.FD = CSingle(TXT_FD.Text, False, False)
			Else
				JRV.FD = 0
			End If
			
			If CSingle(TXT_FL.Text, False, False) > 0 Then
				JRV.FL = CSingle(TXT_FL.Text, False, False)
			Else
				JRV.FL = 0
			End If
			
			' ID units are recorded only for a positive ID, so a zero ID is always unitless.
			If CSingle(TXT_ID.Text, False, False) > 0 Then
				JRV.ID = CSingle(TXT_ID.Text, False, False)
				JRV.IDUnits = CMB_IDUnits.Text
			Else
				JRV.ID = 0
				JRV.IDUnits = "None"
			End If
		Else
			If Len(TXT_RestrictedArea.Text) > 0 Then
				JRV.RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
				JRV.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
			Else
				JRV.RestrictedArea = 0
				JRV.RestrictedAreaUnits = "None"
			End If
		End If
		
		JRV.CrackPressureType = 1
		If JRV.CrackPressureType < 0 Then JRV.CrackPressureType = ParameterData.PressureType
		
		' Crack pressure and back pressure each carry their own units combo, copied only when the
		' text box is not blank.
		If Len(TXT_Pressure.Text) > 0 Then
			JRV.CrackPressure = CSingle(TXT_Pressure.Text, False, False)
			JRV.CrackPressureUnits = CMB_PressureUnits.Text
		Else
			JRV.CrackPressure = 0
			JRV.CrackPressureUnits = "None"
		End If
		
		If Len(TXT_BackPressure.Text) > 0 Then
			JRV.BackPressure = CSingle(TXT_BackPressure.Text, False, False)
			JRV.BackPressureUnits = CMB_BackPressureUnits.Text
		Else
			JRV.BackPressure = 0
			JRV.BackPressureUnits = "None"
		End If
		
		JRV.OpeningType = GetOption(FRM_OpeningType, -1)
		JRV.ClosingType = GetOption(FRM_ClosingType, -1)
		
		JRV.Balanced = CHK_ConstantBackpressure.Checked
		
		' When the variable loss frame is enabled, its option sets the data type. Type 0 also
		' overwrites the LossValueUser chosen above with TXT_FullOpenLoss. Otherwise the
		' resistance curve option gives type 1, and anything else gives 0.
		If FRM_VariableLossData.Enabled = True Then
			JRV.VariableDataType = GetOption(FRM_VariableLossData, -1)
			Select Case JRV.VariableDataType
				Case 0
					JRV.LossValueUser = CSingle(TXT_FullOpenLoss.Text, False, False)
			End Select
		ElseIf OPT_Loss_ResistanceCurve.Checked = True Then 
			JRV.VariableDataType = 1
		Else
			JRV.VariableDataType = 0
		End If
		
		'BlowdownPressure
		JRV.BlowdownPressure = 0
		' Blowdown and overpressure are always stored as zero and unitless; ArrangeForm hides
		' their input controls.
		JRV.BlowdownPressureUnits = "None"
		
		'OverPressure
		JRV.OverPressure = 0
		JRV.OverPressureUnits = "None"
		
		JRV.PresetProfileType = LST_Profiles.AFTListSelectedValue
		
		JRV.UseRemoteSensing = CHK_RemoteSensing.Checked
		' A negative selection means no pipe is chosen and is stored as pipe number 0. Otherwise
		' the selected value indexes PipeObj, and that pipe's Number is stored.
		If CMB_RemotePipe.AFTListSelectedValue < 0 Then
			JRV.RemotePipeNumber = 0
		Else
			JRV.RemotePipeNumber = PipeObj(CMB_RemotePipe.AFTListSelectedValue).Number
		End If
		
		' If neither the inlet nor the outlet option is checked, RemoteLocationType keeps whatever
		' value it already had.
		If OPT_RemoteInlet.Checked = True Then
			JRV.RemoteLocationType = 1
		ElseIf OPT_RemoteOutlet.Checked = True Then
			JRV.RemoteLocationType = 2
		End If
		
		JRV.UseSurgeAnticipation = CHK_SurgeAnticipation.Checked
		
		If Len(TXT_RemoteSetpoint_High.Text) > 0 Then
			JRV.RemoteSetpointHigh = CSingle(TXT_RemoteSetpoint_High.Text, False, False)
			JRV.RemoteSetpointHighUnits = CMB_RemoteSetpointUnits_High.Text
		Else
			JRV.RemoteSetpointHigh = 0
			JRV.RemoteSetpointHighUnits = "None"
		End If
		
		If Len(TXT_RemoteSetpoint_Low.Text) > 0 Then
			JRV.RemoteSetpointLow = CSingle(TXT_RemoteSetpoint_Low.Text, False, False)
			JRV.RemoteSetpointLowUnits = CMB_RemoteSetpointUnits_Low.Text
		Else
			JRV.RemoteSetpointLow = 0
			JRV.RemoteSetpointLowUnits = "None"
		End If
		
		'Store special condition optimization constraint
		If FormJctObj.SpecialCondition = 0 Then
			' SpecialCondition 0 maps to ValveState 1; any other value maps to 0.
			JRV.ValveState = 1
		Else
			JRV.ValveState = 0
		End If
		
		JRV.BaseAreaUnits = "None"
		JRV.BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
		
		' A negative base area type is clamped to 0. Types 2 and above read a user-entered area
		' with its units, while 0 and 1 store 0 with "None".
		If JRV.BaseAreaType < 0 Then JRV.BaseAreaType = 0
		If JRV.BaseAreaType >= 2 Then
			JRV.BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
			JRV.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
		Else
			JRV.BaseAreaValue = 0
			JRV.BaseAreaUnits = "None"
		End If
		
		'Loss multipliers
		With GRD_LossMultiplier
			' The multiplier table is rebuilt from scratch: it is cleared, its X units are set
			' from the diameter units combo, and each grid row below header row 0 with a numeric
			' column 1 adds one entry.
			FormJctObj.JReliefValve.ClearAllLossMultipliers(False)
			FormJctObj.JReliefValve.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
			
			For Row = 1 To .Rows - 1
				If IsNumeric(.TextMatrix(Row, 1)) Then
					' Loss types 0 and 7 read eight values from columns 2 to 9. Other types read
					' columns 2 to 5 and pass 1, 1, 1, 0 for the last four. A non-numeric cell
					' takes the value produced by GetSpecialOutputFlags(3, False).
					If FormJctObj.JReliefValve.LossType = 0 Or FormJctObj.JReliefValve.LossType = 7 Then
						For Col = 2 To 9
							If IsNumeric(.TextMatrix(Row, Col)) Then
								LossData(Col) = CSingle(.TextMatrix(Row, Col), False, False)
							Else
								LossData(Col) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
							End If
						Next Col
						FormJctObj.JReliefValve.AddLossMultiplier_Arrow(CSingle(.TextMatrix(Row, 1), False, False), LossData(2), LossData(3), LossData(4), LossData(5), LossData(6), LossData(7), LossData(8), LossData(9))
					Else
						For Col = 2 To 5
							If IsNumeric(.TextMatrix(Row, Col)) Then
								LossData(Col) = CSingle(.TextMatrix(Row, Col), False, False)
							Else
								LossData(Col) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
							End If
						Next Col
						FormJctObj.JReliefValve.AddLossMultiplier_Arrow(CSingle(.TextMatrix(Row, 1), False, False), LossData(2), LossData(3), LossData(4), LossData(5), 1, 1, 1, 0)
					End If
				End If
			Next Row
		End With
		
		' Releases the local reference; the steps below address FormJctObj directly.
		JRV = Nothing
		
		' Optimization information
		TransferOptimizationData()
		
		'Transfer temp raw data (first determine if the raw data is to be changed in other forms)
		If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
			'Set the new data, if appropriate
			SetRawData(TempRawDataObj, TempRawDataOverwrite)
			
			'Update other forms under certain conditions
			If TempRawDataOverwrite = 3 Then
				' Overwrite mode 3 updates every other reference to the old raw data file name
				' before FormJctObj.RawDataFileName is replaced by the new key. The parentheses
				' pass the old name as a value.
				RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, (FormJctObj.RawDataFileName), TempRawDataObj.RefKey, 0)
			End If
			
			'Now set the RawDataFile
			FormJctObj.RawDataFileName = TempRawDataObj.RefKey
			
		ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And EmptyString(FormJctObj.RawDataFileName) = False Then 
			' With no pending raw data, a file name that differs from the stored junction's is
			' recorded as 4 when it is non-empty and -2 when it is empty.
			TempRawDataOverwrite = 4
		ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And EmptyString(FormJctObj.RawDataFileName) Then 
			TempRawDataOverwrite = -2
		End If
		
		'Update the custom data, if any
		If EmptyString(FormJctObj.CustomName) = False Then
			' Builds the curve names, then the scenario data against OriginalCustomData. Outside
			' custom junction editing, non-custom entries are stripped. If any field is left
			' non-null, the custom name is reset to "None".
			CurveNames = FormJctObj.JReliefValve.BuildJctTypeData(True)
			Prefix = FormJctObj.JReliefValve.BuildJctTypeScenarioData(3, 2, CurveNames, 0, 2, OriginalCustomData, 0, 0, JctType, "", -1, 0, 0, 0)
			
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				Prefix = FormJctObj.JReliefValve.RemoveNonCustomData(Prefix)
			End If
			
			If AreAllFieldsNull(Prefix, 1) = False Then FormJctObj.CustomName = "None"
		End If
		
		'JUNCTION DATA (other than number, name, etc.)
		With FormJctObj
			'Transfer alert messages
			.ClearAllDesignAlerts()
			' Alerts are cleared above and re-added here, one for each checked item in the list.
			For	Each ListItem In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(ListItem.Value, 2, objtypesEnum.objtypeJct)
			Next 
		End With
	End Sub
	
	
	''' <summary>
	''' Runs the full transfer first, so the undefined-item list reflects the form as it stands now.
	''' </summary>
	Private Sub UpdateStatusList()
		
		If EXE_Mode Then On Error Resume Next
		
		Transfer_ReliefValve_Data()
		
		'Check status of Junction Data
		FormJctObj.ShowSpecWindowStatus(LST_Undefined)
	End Sub
	
	''' <summary>
	''' Index 0 uses the opening grid and 1 the closing grid; other values do nothing. The transient
	''' table is rebuilt only from rows whose columns 1 and 2 are both numeric. Units come from
	''' header row 0, and a graph is shown only when at least one point was added.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)
		Dim Grid As C1FlexGridClassic
		Dim Row As Integer
		Dim RawData As CRawDataSet
		
		Select Case Index
			Case 0
				Grid = GRD_TransientData_OpeningTransient
				' The parentheses pass Index as a value, so the ByRef parameter cannot be changed
				' by this call.
				FormJctObj.JReliefValve.ClearAllTransientData((Index), False)
				
				For Row = 1 To Grid.Rows - 1
					If IsNumeric(Grid.TextMatrix(Row, 1)) = True Then
						If IsNumeric(Grid.TextMatrix(Row, 2)) = True Then
							FormJctObj.JReliefValve.AddTransientData(Index, CSingle(Grid.TextMatrix(Row, 1), False, False), CSingle(Grid.TextMatrix(Row, 2), False, False))
						End If
					End If
				Next Row
				
				Grid = Nothing
				
				RawData = FormJctObj.JReliefValve.TransientData(Index)
				
				If RawData.NumDataPoints > 0 Then
					RawData.XUnits = GRD_TransientData_OpeningTransient.TextMatrix(0, 1)
					RawData.YUnits(1) = GRD_TransientData_OpeningTransient.TextMatrix(0, 2)
					
					DisplayQuickGraphData(Me, FormJctObj.JReliefValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
				End If
				
				RawData = Nothing
				
			Case 1
				Grid = GRD_TransientData_ClosingTransient
				' Same steps as the opening case, applied to the closing grid and transient table.
				FormJctObj.JReliefValve.ClearAllTransientData((Index), False)
				
				For Row = 1 To Grid.Rows - 1
					If IsNumeric(Grid.TextMatrix(Row, 1)) = True Then
						If IsNumeric(Grid.TextMatrix(Row, 2)) = True Then
							FormJctObj.JReliefValve.AddTransientData(Index, CSingle(Grid.TextMatrix(Row, 1), False, False), CSingle(Grid.TextMatrix(Row, 2), False, False))
						End If
					End If
				Next Row
				
				Grid = Nothing
				
				RawData = FormJctObj.JReliefValve.TransientData(Index)
				
				If RawData.NumDataPoints > 0 Then
					RawData.XUnits = GRD_TransientData_ClosingTransient.TextMatrix(0, 1)
					RawData.YUnits(1) = GRD_TransientData_ClosingTransient.TextMatrix(0, 2)
					
					DisplayQuickGraphData(Me, FormJctObj.JReliefValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
				End If
				
				RawData = Nothing
		End Select
	End Sub
	
	''' <summary>
	''' Arranges the window: it hides unused controls, moves the remaining ones into the freed space
	''' and sizes each frame from the bottom of its last child.
	''' </summary>
	Private Sub ArrangeForm()
		Dim tmp As Integer
		
		'limit maximum rows in the grid spreadsheet for loss multiplier data
		SetGridMaxRows(GRD_LossMultiplier, 1)
		
		SetFormStyles(Me, 0)
		
		'Change
		TAB_Transient.TabVisible = False
		
		'Change
		LBL_ElevationIn.Visible = False
		LBL_ElevationOut.Visible = False
		TXT_ElevationOut.Visible = False
		CHK_ElevationSame.Visible = False
		
		TXT_Elevation.Left = 18
		CMB_ElevationUnits.Left = 85
		
		'Change
		FRM_Elevation.Height = ConvertToPixelsUserHeight(765, 8220, 548)
		
		'Change
		LBL_PressureControlType.Visible = False
		OPT_PressureControlType_Head.Visible = False
		OPT_PressureControlType_Pressure.Visible = False
		CHK_RemoteSensing.Visible = False
		FRM_RemoteSensing.Visible = False
		FRM_Profiles.Visible = False
		PIC_PressureIllustration.Visible = False
		LBL_PictureCv.Visible = False
		LBL_PicturePressure.Visible = False
		
		' The setpoint frame moves up into the hidden profiles frame's slot, and the exit pressure
		' frame takes the hidden label's position.
		FRM_ValveSetpoints.Top = FRM_Profiles.Top
		FRM_ExitPressure.Top = LBL_PressureControlType.Top
		
		'Change
		PIC_Overpressure.Visible = False
		LBL_OverPressure.Visible = False
		TXT_Overpressure.Visible = False
		CMB_OverpressureUnits.Visible = False
		
		' The set pressure row moves up to the hidden overpressure row.
		PIC_SetPressure.Top = PIC_Overpressure.Top
		LBL_PressureControl.Top = LBL_OverPressure.Top
		TXT_Pressure.Top = TXT_Overpressure.Top
		CMB_PressureUnits.Top = CMB_OverpressureUnits.Top
		
		'Change
		PIC_Blowdown.Visible = False
		LBL_BlowdownPressure.Visible = False
		TXT_BlowdownPressure.Visible = False
		CMB_BlowdownPressureUnits.Visible = False
		
		'Change
		FRM_CrackingPressures.Height = CMB_PressureUnits.Top + CMB_PressureUnits.Height + 8
		' Heights are chained, so this order matters: cracking pressures are sized first, then the
		' pressure frame that contains it, then the outer setpoints frame.
		FRM_Pressure.Top = FRM_ExitPressure.Top + FRM_ExitPressure.Height + 8
		FRM_Pressure.Height = FRM_CrackingPressures.Top + FRM_CrackingPressures.Height + 10
		FRM_ValveSetpoints.Height = FRM_Pressure.Top + FRM_Pressure.Height + 8
		FRM_ValveSetpoints.Width = FRM_Pressure.Width + 20
		
		'Change
		OPT_Loss_ResistanceCurve.Visible = True
		OPT_Loss_CvConstant.Text = "Cv (A&NSI/ISA)"
		OPT_Loss_CvVariable.Visible = False
		OPT_Loss_KvVariable.Visible = False
		FRM_VariableLossData.Visible = False
		
		' The loss model frame ends 5 pixels below the constants button. The base area, base area
		' text and restricted area controls then stack beneath it with 8-pixel gaps.
		FRM_LossModel.Height = BTN_ConstantsArrow.Top + BTN_ConstantsArrow.Height + 5
		BTN_ConstantsArrow.Visible = True
		FRM_BaseAreaType.Top = FRM_LossModel.Top + FRM_LossModel.Height + 8
		TXT_BaseArea.Top = FRM_BaseAreaType.Top + FRM_BaseAreaType.Height + 8
		FRM_RestrictedArea.Top = TXT_BaseArea.Top + TXT_BaseArea.Height + 8
		
		FRM_LossModel.Text = "Subsonic Loss Model"
		FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - Optional)"
		
		'Change
		FRM_RateLimits.Visible = False
		OPT_InitialPressure_Head.Visible = False
		OPT_InitialPressure_Pressure.Visible = False
		
		'Change
		OPT_SpecialCondition_Ignore.Visible = False
		FRM_Display.Height = 72
		FRM_SpecialCondition.Height = FRM_Display.Height
		
		'Change
		TAB_Transient.TabVisible = False
		
		'Change
		If IsAutomatedSizingUsedAny() = False Then
			' Without automated sizing, the sizing tab becomes a cost-only tab in full-cost mode
			' and is hidden otherwise. Constraint controls and the loss multiplier tab are hidden
			' in both cases.
			If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
				TAB_Sizing.Text = "Cost"
				OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
				OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
				OPT_IncludeCost_All.Visible = False
				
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
			BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
			
			TAB_Curve_LossMultipliers.TabVisible = False
		End If
		
		tmp = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})
		
		SetDefaultGraphStyle(GRA_Curve)
		
		' A complexity level of 100 or more hides further tabs and fields and pulls the icon frame
		' up under the initial pressure frame.
		If ComplexityLevel >= 100 Then
			
			CHK_RemoteSensing.Visible = False
			FRM_RemoteSensing.Visible = False
			TAB_DesignAlerts.TabVisible = False
			TAB_Sizing.TabVisible = False
			
			LBL_InitialTemperature.Visible = False
			TXT_InitialTemperature.Visible = False
			CMB_InitialTemperatureUnits.Visible = False
			TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
			CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
			
			FRM_InitialPressure.Height = FRM_Display.Height
			
			FRM_Design.Visible = False
			FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
			
		End If
		
		' Always opens on the first tab.
		TAB_Specs.SelectedIndex = 0
		
	End Sub
	
	Private Sub TransferOptimizationData()
		' Transfers optimization data from the form to FormJctObj
		
		Dim ListItem As AFTListItem
		' Optimization information
		
		If EXE_Mode Then On Error Resume Next
		
		' Constraints are rebuilt from the checked list items only when automated sizing is used.
		' Sizing options 0, 1 and 2 map to OptimizeFlag 0, 2 and 3; any other result leaves the
		' flag unchanged.
		With FormJctObj.JReliefValve
			If IsAutomatedSizingUsedAny() = True Then
				.ClearConstraints()
				For	Each ListItem In LST_Constraints.CheckedItems
					.AddConstraint(ListItem.Name)
				Next 
			End If
			
			Select Case GetOption(FRM_Sizing, -1)
				Case 0
					.OptimizeFlag = 0
				Case 1
					.OptimizeFlag = 2
				Case 2
					.OptimizeFlag = 3
			End Select
		End With
	End Sub
	
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		' Counts the items as they will be after the pending ItemCheck change, because that event
		' fires before the checked state updates.
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				' Image 3 marks the tab when any alert is checked; -1 removes the image.
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' The constraint dialog can change the available list, so the checked names are saved before
	''' the reload and re-checked afterwards when they still exist.
	''' </summary>
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
		Dim Frm As GeneralJunctionOptimizationForm
		Dim idx, CurrentCount As Integer
		Dim SaveIt(1) As String
		
		If EXE_Mode Then On Error Resume Next
		
		Frm = New GeneralJunctionOptimizationForm
		Frm.ShowDialog(Me)
		Frm.Dispose()
		
		CurrentCount = 0
		With LST_Constraints
			For idx = 0 To .AFTList.Count - 1
				If .GetItemChecked(idx) = True Then
					CurrentCount = CurrentCount + 1
					' SaveIt grows by one for each checked item and is used from index 1, so slot
					' 0 stays unused.
					ReDim Preserve SaveIt(CurrentCount)
					SaveIt(CurrentCount) = LST_Constraints.AFTList(idx).Name
				End If
			Next idx
		End With
		
		Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
		' The select buttons are enabled only when the reloaded list has items.
		BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
		BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
		BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
		
		If CurrentCount > 0 Then
			For idx = 1 To CurrentCount
				If ItemIsInList(LST_Constraints, SaveIt(idx)) = True Then SelectItemInList(LST_Constraints, SaveIt(idx), 0, True)
			Next idx
		End If
		
	End Sub
	
	Private Sub BTN_CVGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVGuide.Click
		Dim Frm As ValveCVDataForm
		
		If EXE_Mode Then On Error Resume Next
		
		Frm = New ValveCVDataForm
		Frm.ShowDialog(Me)
		
		' Cancel leaves the three coefficient boxes untouched.
		If Frm.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
			Frm.Dispose()
			Exit Sub
		End If
		
		' The boxes are cleared and then refilled only with positive results. A zero leaves a box
		' blank, which Transfer_ReliefValve_Data then stores as 0.
		TXT_FD.Text = ""
		TXT_xt.Text = ""
		TXT_FL.Text = ""
		
		If Frm.FD > 0 Then TXT_FD.Text = ToSTR(Frm.FD)
		If Frm.FL > 0 Then TXT_FL.Text = ToSTR(Frm.FL)
		If Frm.XT > 0 Then TXT_xt.Text = ToSTR(Frm.XT)
		Frm.Dispose()
		
	End Sub
End Class
