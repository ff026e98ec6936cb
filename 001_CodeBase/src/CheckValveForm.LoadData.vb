' Fills the check valve dialog from stored junction data when it opens. New_JctLoad is the entry
' point. It sets LoadFlag and either sets up the global-edit state (index 0) or copies the
' selected junction into FormJctObj. It then fills the unit combos through Load_Units, plus the
' custom, same-as and base-area lists, and then calls Load_CheckValveData. Load_CheckValveData
' pushes FormJctObj.JCheckValve values into text boxes, option buttons, the loss-multiplier grid,
' constraints, cost options and design alerts. The combos must be filled first, because each
' value's text is written only when selecting its stored unit succeeds.
Option Strict Off
Option Explicit On
Partial Friend Class CheckValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization
	
	Private Sub Load_CheckValveData()
		
		' In EXE_Mode any error is skipped so one bad field does not stop the rest of the load;
		' otherwise errors are raised.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		GRD_TransientData_OpeningTransient.Clear()
		GRD_TransientData_ClosingTransient.Clear()
		
		Call SetupJctName(Me)
		
		' Stays empty unless the junction has a custom name, in which case it holds the type data
		' built from the check valve as it is at load time.
		OriginalCustomData = ""
		
		If Not EmptyString(FormJctObj.CustomName) Then
			Call SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JCheckValve.BuildJctTypeData(True)
		End If
		
		Dim J As CJctCheckValve
		J = FormJctObj.JCheckValve
		
		' Index 0 is the global-edit or custom-review case set up by New_JctLoad, which has no
		' connected pipes to label.
		If CurrentJctIndex > 0 Then
			Call SetConnectedPipeLabels()
		End If
		
		Dim RawData As CRawDataSet
		Dim ChangeFlag1 As Boolean
		Dim myIndex As Integer
		Dim I As Integer
		
		' Every value box is blanked first, so a field whose source value is zero, missing or
		' without units shows empty rather than leftover text.
		TXT_Loss.Text = ""
		TXT_RestrictedArea.Text = ""
		TXT_DeltaPressure.Text = ""
		TXT_CloseVelocity.Text = ""
		TXT_xt.Text = ""
		TXT_FD.Text = ""
		TXT_FL.Text = ""
		TXT_ID.Text = ""
		
		TXT_DiskInertia.Text = ""
		TXT_LengthToCG.Text = ""
		TXT_DiskArea.Text = ""
		TXT_DiskWeight.Text = ""
		TXT_SpringConstant.Text = ""
		TXT_ValveClosedTorque.Text = ""
		
		TXT_FullyOpenAngle.Text = ""
		TXT_FullyClosedAngle.Text = ""
		
		TXT_FullyOpenAngle.Text = ""
		TXT_FullyClosedAngle.Text = ""
		
		Call ClearOptions(FRM_LossModel)
		
		' Cv (0) and Kv (7) show the user value only when positive, while K constant (1) also
		' shows zero. Type 2 selects Cv with no value, and type 3 calls the resistance-curve
		' handler directly so its dependent controls update. Any other value leaves every loss
		' option cleared.
		Select Case J.LossType
			
			Case 0
				OPT_Loss_Cv.Checked = True
				If J.LossValueUser > 0 Then
					TXT_Loss.Text = ToSTR(J.LossValueUser)
				End If
				
			Case 7
				OPT_Loss_KvConstant.Checked = True
				If J.LossValueUser > 0 Then
					TXT_Loss.Text = ToSTR(J.LossValueUser)
				End If
				
			Case 1
				OPT_Loss_KConstant.Checked = True
				If J.LossValueUser >= 0 Then
					TXT_Loss.Text = ToSTR(J.LossValueUser)
				End If
				
			Case 2
				OPT_Loss_Cv.Checked = True
				
			Case 3
				OPT_Loss_ResistanceCurve.Checked = True
				OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
				
		End Select
		
		' The value is shown only when its unit was selected, so a number never appears under the
		' wrong unit; the same pattern repeats below.
		ChangeFlag1 = Change_ComboBox_ListIndex(CMB_DeltaPressureUnits, J.DeltaPressureUnits, False, False, False)
		If ChangeFlag1 Then
			TXT_DeltaPressure.Text = ToSTR(J.DeltaPressure)
		End If
		
		' Only the traditional inertia model shows a close velocity, defaulting to "0" until a
		' unit is matched; other models leave the box blank.
		If J.ValveInertiaModel = CJctCheckValve.checkvalveInertiaType.Traditional Then
			TXT_CloseVelocity.Text = "0"
			
			
			If UnitsExist(J.CloseVelocityUnits) Then
				ChangeFlag1 = Change_ComboBox_ListIndex(CMB_CloseVelocityUnits, J.CloseVelocityUnits, False, False, False)
				
				If ChangeFlag1 Then
					TXT_CloseVelocity.Text = ToSTR(J.CloseVelocity)
				End If
			End If
		End If
		
		' For Cv and Kv, RestrictedArea is shown unitless in TXT_xt together with FD, FL and ID.
		' For every other loss type, the same RestrictedArea value goes to TXT_RestrictedArea with
		' units.
		If J.LossType = 0 Or J.LossType = 7 Then
			If J.RestrictedArea > 0 Then TXT_xt.Text = ToSTR(J.RestrictedArea)
			If J.FD > 0 Then TXT_FD.Text = ToSTR(J.FD)
			If J.FL > 0 Then TXT_FL.Text = ToSTR(J.FL)
			
			If UnitsExist(J.IDUnits) Then
				ChangeFlag1 = Change_ComboBox_ListIndex(CMB_IDUnits, J.IDUnits, False, False, False)
				
				If ChangeFlag1 Then
					TXT_ID.Text = ToSTR(J.ID)
				End If
			End If
		Else
			If UnitsExist(J.RestrictedAreaUnits) Then
				ChangeFlag1 = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, J.RestrictedAreaUnits, False, False, False)
				
				If ChangeFlag1 Then
					TXT_RestrictedArea.Text = ToSTR(J.RestrictedArea)
				End If
			End If
		End If
		
		RawData = FormJctObj.JCheckValve.LossMultipliers
		' Grid rows start at 1. Column 1 takes X, and columns 2 to 9 take Y groups 1 to 8. The
		' even columns 3, 5, 7 and 9 are written only with more than one Y group and enough grid
		' columns, and a value at or below GetSpecialOutputFlags(0, True) shows blank. For
		' example, with one Y group a row fills columns 1, 2, 4, 6 and 8 and leaves 3, 5, 7 and 9
		' untouched.
		For myIndex = 1 To RawData.NumDataPoints
			GRD_LossMultiplier.TextMatrix(myIndex, 1) = ToSTR(RawData.XValue(myIndex))
			
			If RawData.YValue(myIndex, 1) > GetSpecialOutputFlags(0, True) Then
				GRD_LossMultiplier.TextMatrix(myIndex, 2) = ToSTR(RawData.YValue(myIndex, 1))
			Else
				GRD_LossMultiplier.TextMatrix(myIndex, 2) = ""
			End If
			
			If RawData.NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
				If RawData.YValue(myIndex, 2) > GetSpecialOutputFlags(0, True) Then
					GRD_LossMultiplier.TextMatrix(myIndex, 3) = ToSTR(RawData.YValue(myIndex, 2))
				Else
					GRD_LossMultiplier.TextMatrix(myIndex, 3) = ""
				End If
			End If
			
			If RawData.YValue(myIndex, 3) > GetSpecialOutputFlags(0, True) Then
				GRD_LossMultiplier.TextMatrix(myIndex, 4) = ToSTR(RawData.YValue(myIndex, 3))
			Else
				GRD_LossMultiplier.TextMatrix(myIndex, 4) = ""
			End If
			
			If RawData.NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
				If RawData.YValue(myIndex, 4) > GetSpecialOutputFlags(0, True) Then
					GRD_LossMultiplier.TextMatrix(myIndex, 5) = ToSTR(RawData.YValue(myIndex, 4))
				Else
					GRD_LossMultiplier.TextMatrix(myIndex, 5) = ""
				End If
			End If
			
			If RawData.YValue(myIndex, 5) > GetSpecialOutputFlags(0, True) Then
				GRD_LossMultiplier.TextMatrix(myIndex, 6) = ToSTR(RawData.YValue(myIndex, 5))
			Else
				GRD_LossMultiplier.TextMatrix(myIndex, 6) = ""
			End If
			
			If RawData.NumYGroups > 1 And GRD_LossMultiplier.Cols > 7 Then
				If RawData.YValue(myIndex, 6) > GetSpecialOutputFlags(0, True) Then
					GRD_LossMultiplier.TextMatrix(myIndex, 7) = ToSTR(RawData.YValue(myIndex, 6))
				Else
					GRD_LossMultiplier.TextMatrix(myIndex, 7) = ""
				End If
			End If
			
			If RawData.YValue(myIndex, 7) > GetSpecialOutputFlags(0, True) Then
				GRD_LossMultiplier.TextMatrix(myIndex, 8) = ToSTR(RawData.YValue(myIndex, 7))
			Else
				GRD_LossMultiplier.TextMatrix(myIndex, 8) = ""
			End If
			
			If RawData.NumYGroups > 1 And GRD_LossMultiplier.Cols > 9 Then
				If RawData.YValue(myIndex, 8) > GetSpecialOutputFlags(0, True) Then
					GRD_LossMultiplier.TextMatrix(myIndex, 9) = ToSTR(RawData.YValue(myIndex, 8))
				Else
					GRD_LossMultiplier.TextMatrix(myIndex, 9) = ""
				End If
			End If
			
		Next myIndex
		ChangeFlag1 = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, RawData.XUnits, False, False, False)
		RawData = Nothing
		
		' AFTListGetIndex turns the stored base area type into its position in the list.
		CType(CMB_BaseAreaType, System.Windows.Forms.ComboBox).SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(J.BaseAreaType)
		
		' Only base area types 2 and above carry a user area, and its value is shown only when the
		' unit index resolved to 0 or more.
		If J.BaseAreaType >= 2 Then
			If UnitsExist(J.BaseAreaUnits) Then
				CType(CMB_UserBaseAreaUnits, System.Windows.Forms.ComboBox).SelectedIndex = CMB_UserBaseAreaUnits.AFTListGetIndex(J.BaseAreaUnits)
				
				If CType(CMB_UserBaseAreaUnits, System.Windows.Forms.ComboBox).SelectedIndex >= 0 Then
					TXT_UserBaseArea.Text = ToSTR(J.BaseAreaValue)
				End If
			End If
		End If
		
		'Load Constraint info (if applicable)
		If IsAutomatedSizingUsedAny() Then
			' Stored constraints are checked by name, and names not found in the list are skipped.
			' The select buttons are enabled only when the list has items.
			Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
			For I = 1 To J.NumConstraints
				myIndex = Find_ListBox_ListIndex(LST_Constraints, J.ConstraintName(I), False, False)
				If myIndex >= 0 Then LST_Constraints.SetItemChecked(myIndex, True)
			Next I
			BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
			BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
			BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
		End If
		
		Call ClearOptions(FRM_Sizing)
		
		' Flag 3 falls back to cost-report-only when automated sizing is not used; values other
		' than 0, 2 and 3 leave all sizing options cleared.
		Select Case J.OptimizeFlag
			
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
		J = Nothing
		Call LoadCommonJctData(Me)
		RawDataFileName = FormJctObj.RawDataFileName

		'save off design alert ids for cancel button
		With FormJctObj
			NumSaveDAIDs = .NumDesignAlerts
			' SaveDAIDs is used from index 1 to NumSaveDAIDs, and element 0 stays unused.
			ReDim SaveDAIDs(NumSaveDAIDs)
			For I = 1 To .NumDesignAlerts
				SaveDAIDs(I) = .DesignAlertSetID(I)
			Next I
			DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)
			For I = 1 To .NumDesignAlerts
				' Only alerts of version 2 or higher are checked, matched by their set ID stored
				' as item data rather than by text.
				If .DesignAlertVersion(I) >= 2 Then
					myIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
					If myIndex >= 0 Then LST_DesignAlerts.SetItemChecked(myIndex, True)
				End If
			Next I
		End With

		CheckOptionalDataOnTab()

		CheckDesignAlertsOnTab()  'Check for the existence of design alerts on the dialog.  If found, make the tab visible and bring it to the front.

	End Sub
	''' <summary>
	''' Adds six entries, codes 0 through 5, each with its code as item data, between BindStart and
	''' BindEnd.
	''' </summary>
	Private Sub LoadCheckValveDynamicPerfTypes()

		Dim I As Integer

		CMB_DynPerformance.BindStart()
		For I = 0 To 5
			CMB_DynPerformance.AFTListAdd(GetCheckValveDynamicPerformanceText(I), I)
		Next I
		CMB_DynPerformance.BindEnd()

	End Sub
	Private Sub New_JctLoad()
		
		Dim ParentArrayIndex As Integer
		Dim status As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		BTN_Cancel.Enabled = True
		
		LoadFlag = True
		
		' Custom junction review copies all of JctObj(0); plain global edit takes only its icon
		' index and rotation.
		If CurrentJctIndex = 0 Then
			Call SetGlblEdt()
			If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
				FormJctObj.CopyMeFrom(JctObj(0), 1)
			Else
				FormJctObj.IconIndex = JctObj(0).IconIndex
				FormJctObj.IconRotation = JctObj(0).IconRotation
			End If
		Else
			' SetConnectedPipes is called on the source junction before it is copied into
			' FormJctObj; the returned status is not checked.
			status = JctObj(CurrentJctIndex).SetConnectedPipes(True)
			FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
			
			TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
			
			FormJctObj.JctIndex = CurrentJctIndex
			
			' Stored as the negated index, so junction index 4 gives -4.
			FormJctObj.SpecificJunctionType.ParentJctIndex = 0 - CurrentJctIndex
			
		End If
		
		Call Load_Units()
		
		Call LoadCustomData(CMB_CustomList, 10)
		Call LoadJctsIntoCombo(CMB_SameAs, 10, False, FormJctObj.Number, False, False, True, False)
		Call LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)
		
		' When a parent array index above 0 exists, a "Parent Junction Data" entry carrying that
		' index is inserted at the top, and the selection is cleared so nothing is preselected.
		ParentArrayIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
		If ParentArrayIndex > 0 Then
			CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ParentArrayIndex)
			CType(CMB_SameAs, System.Windows.Forms.ComboBox).SelectedIndex = -1
		End If
		
		Call Load_CheckValveData()
		
		' Data review and custom review are always read-only. Otherwise a read-only scenario
		' forces read-only, and NormalNoJump only disables the Jump button.
		If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
			Call SetupReadOnly()
		Else
			If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
				Call SetupReadOnly()
			Else
				If FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
					BTN_Jump.Enabled = False
				End If
			End If
		End If
		
		' With no multiplier points and the graph tab visible, the second tab (index 1) opens;
		' otherwise the first.
		If FormJctObj.JCheckValve.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible Then
			TAB_Curve.SelectedIndex = 1
		Else
			TAB_Curve.SelectedIndex = 0
		End If
		
		HighlightOn = CheckHighlight()
		' The simulated F2 runs while LoadFlag is still true, and LoadFlag is cleared only after
		' it.
		CheckValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		
		LoadFlag = False
		
		' An elevation still empty after loading is filled from the last elevation data.
		If Len(TXT_Elevation.Text) = 0 Then
			SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	Private Sub SetConnectedPipeLabels()
		Call SetPipeLabels(Me, True)
	End Sub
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
	''' Sends F2 twice, so a toggle ends in the state it started from while its handler runs again;
	''' does nothing during loading.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		
		If Not LoadFlag Then
			CheckValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
			CheckValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		End If
		
	End Sub
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		' Passes the selected sizing option minus one, the option itself, and the count of checked
		' constraints.
		Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	Private Sub Load_Units()
		Dim I As Integer

		If EXE_Mode Then
			On Error Resume Next
		End If

		Call Load_Area_Units(CMB_RestrictedAreaUnits)
		Call Load_Temperature_Units(CMB_InitialTemperatureUnits)
		Call Load_Diameter_Units(CMB_MultiplierDiameterUnits)
		Call Load_Velocity_Units(CMB_CloseVelocityUnits)

		Call Load_Torque_Units(CMB_SpringConstantUnits)
		' Each torque unit name gets "/deg" appended, so a unit named X becomes "X/deg"; the valve
		' closed torque list reloads plain names.
		With CMB_SpringConstantUnits
			For I = 0 To .AFTList.Count - 1
				.AFTList.Item(I).Name = .AFTList.Item(I).Name & "/deg"
			Next I
		End With
		Call Load_Torque_Units(CMB_ValveClosedTorqueUnits)
		
		Call Load_Diameter_Units(CMB_IDUnits)
		Call Load_PressureDifferential_Units(CMB_DeltaPressureUnits)
		
	End Sub
End Class
